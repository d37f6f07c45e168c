<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AudioSettingsForm
   Inherits System.Windows.Forms.Form

   'Form overrides dispose to clean up the component list.
   <System.Diagnostics.DebuggerNonUserCode()> _
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      Try
         If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
         End If
      Finally
         MyBase.Dispose(disposing)
      End Try
   End Sub

   'Required by the Windows Form Designer
   Private components As System.ComponentModel.Container = Nothing

   'NOTE: The following procedure is required by the Windows Form Designer
   'It can be modified using the Windows Form Designer.  
   'Do not modify it using the code editor.
   <System.Diagnostics.DebuggerStepThrough()> _
   Private Sub InitializeComponent()
      Me.GbDSP = New System.Windows.Forms.GroupBox
      Me.ChkNoiseReduction = New System.Windows.Forms.CheckBox
      Me.ChkAEC = New System.Windows.Forms.CheckBox
      Me.ChkAGC = New System.Windows.Forms.CheckBox
      Me.GbJitterBuffer = New System.Windows.Forms.GroupBox
      Me.NudMaxPrefetch = New System.Windows.Forms.NumericUpDown
      Me.LblMaxPrefetch = New System.Windows.Forms.Label
      Me.NudMinPrefetch = New System.Windows.Forms.NumericUpDown
      Me.LblMinPrefetch = New System.Windows.Forms.Label
      Me.BtnCancel = New System.Windows.Forms.Button
      Me.BtnOk = New System.Windows.Forms.Button
      Me.GbDSP.SuspendLayout()
      Me.GbJitterBuffer.SuspendLayout()
      CType(Me.NudMaxPrefetch, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.NudMinPrefetch, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'GbDSP
      '
      Me.GbDSP.Controls.Add(Me.ChkNoiseReduction)
      Me.GbDSP.Controls.Add(Me.ChkAEC)
      Me.GbDSP.Controls.Add(Me.ChkAGC)
      Me.GbDSP.Location = New System.Drawing.Point(12, 12)
      Me.GbDSP.Name = "GbDSP"
      Me.GbDSP.Size = New System.Drawing.Size(311, 70)
      Me.GbDSP.TabIndex = 9
      Me.GbDSP.TabStop = False
      Me.GbDSP.Text = "DSP"
      '
      'ChkNoiseReduction
      '
      Me.ChkNoiseReduction.AutoSize = True
      Me.ChkNoiseReduction.Checked = Global.CSharpDemo.My.MySettings.Default.NoiseReduction
      Me.ChkNoiseReduction.CheckState = System.Windows.Forms.CheckState.Checked
      Me.ChkNoiseReduction.Location = New System.Drawing.Point(198, 19)
      Me.ChkNoiseReduction.Name = "ChkNoiseReduction"
      Me.ChkNoiseReduction.Size = New System.Drawing.Size(105, 17)
      Me.ChkNoiseReduction.TabIndex = 2
      Me.ChkNoiseReduction.Text = "Noise Reduction"
      Me.ChkNoiseReduction.UseVisualStyleBackColor = True
      '
      'ChkAEC
      '
      Me.ChkAEC.AutoSize = True
      Me.ChkAEC.Checked = Global.CSharpDemo.My.MySettings.Default.AEC
      Me.ChkAEC.CheckState = System.Windows.Forms.CheckState.Checked
      Me.ChkAEC.Location = New System.Drawing.Point(6, 19)
      Me.ChkAEC.Name = "ChkAEC"
      Me.ChkAEC.Size = New System.Drawing.Size(186, 17)
      Me.ChkAEC.TabIndex = 1
      Me.ChkAEC.Text = "Acoustic Echo Cancellation (AEC)"
      Me.ChkAEC.UseVisualStyleBackColor = True
      '
      'ChkAGC
      '
      Me.ChkAGC.AutoSize = True
      Me.ChkAGC.Checked = Global.CSharpDemo.My.MySettings.Default.AGC
      Me.ChkAGC.Location = New System.Drawing.Point(6, 42)
      Me.ChkAGC.Name = "ChkAGC"
      Me.ChkAGC.Size = New System.Drawing.Size(162, 17)
      Me.ChkAGC.TabIndex = 0
      Me.ChkAGC.Text = "Automatic gain control (AGC)"
      Me.ChkAGC.UseVisualStyleBackColor = True
      '
      'GbJitterBuffer
      '
      Me.GbJitterBuffer.Controls.Add(Me.NudMaxPrefetch)
      Me.GbJitterBuffer.Controls.Add(Me.LblMaxPrefetch)
      Me.GbJitterBuffer.Controls.Add(Me.NudMinPrefetch)
      Me.GbJitterBuffer.Controls.Add(Me.LblMinPrefetch)
      Me.GbJitterBuffer.Location = New System.Drawing.Point(12, 88)
      Me.GbJitterBuffer.Name = "GbJitterBuffer"
      Me.GbJitterBuffer.Size = New System.Drawing.Size(311, 48)
      Me.GbJitterBuffer.TabIndex = 13
      Me.GbJitterBuffer.TabStop = False
      Me.GbJitterBuffer.Text = "Jitter Buffer"
      '
      'NudMaxPrefetch
      '
      Me.NudMaxPrefetch.Increment = New Decimal(New Integer() {20, 0, 0, 0})
      Me.NudMaxPrefetch.Location = New System.Drawing.Point(257, 14)
      Me.NudMaxPrefetch.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
      Me.NudMaxPrefetch.Name = "NudMaxPrefetch"
      Me.NudMaxPrefetch.Size = New System.Drawing.Size(46, 20)
      Me.NudMaxPrefetch.TabIndex = 3
      Me.NudMaxPrefetch.Value = Global.CSharpDemo.My.MySettings.Default.MaxPrefetch
      '
      'LblMaxPrefetch
      '
      Me.LblMaxPrefetch.AutoSize = True
      Me.LblMaxPrefetch.Location = New System.Drawing.Point(157, 16)
      Me.LblMaxPrefetch.Name = "LblMaxPrefetch"
      Me.LblMaxPrefetch.Size = New System.Drawing.Size(94, 13)
      Me.LblMaxPrefetch.TabIndex = 2
      Me.LblMaxPrefetch.Text = "Max prefetch (ms):"
      '
      'NudMinPrefetch
      '
      Me.NudMinPrefetch.Increment = New Decimal(New Integer() {20, 0, 0, 0})
      Me.NudMinPrefetch.Location = New System.Drawing.Point(100, 14)
      Me.NudMinPrefetch.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
      Me.NudMinPrefetch.Name = "NudMinPrefetch"
      Me.NudMinPrefetch.Size = New System.Drawing.Size(46, 20)
      Me.NudMinPrefetch.TabIndex = 1
      Me.NudMinPrefetch.Value = Global.CSharpDemo.My.MySettings.Default.MinPrefetch
      '
      'LblMinPrefetch
      '
      Me.LblMinPrefetch.AutoSize = True
      Me.LblMinPrefetch.Location = New System.Drawing.Point(6, 16)
      Me.LblMinPrefetch.Name = "LblMinPrefetch"
      Me.LblMinPrefetch.Size = New System.Drawing.Size(91, 13)
      Me.LblMinPrefetch.TabIndex = 0
      Me.LblMinPrefetch.Text = "Min prefetch (ms):"
      '
      'BtnCancel
      '
      Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.BtnCancel.Location = New System.Drawing.Point(248, 142)
      Me.BtnCancel.Name = "BtnCancel"
      Me.BtnCancel.Size = New System.Drawing.Size(75, 23)
      Me.BtnCancel.TabIndex = 15
      Me.BtnCancel.Text = "Cancel"
      Me.BtnCancel.UseVisualStyleBackColor = True
      '
      'BtnOk
      '
      Me.BtnOk.DialogResult = System.Windows.Forms.DialogResult.OK
      Me.BtnOk.Location = New System.Drawing.Point(167, 142)
      Me.BtnOk.Name = "BtnOk"
      Me.BtnOk.Size = New System.Drawing.Size(75, 23)
      Me.BtnOk.TabIndex = 14
      Me.BtnOk.Text = "OK"
      Me.BtnOk.UseVisualStyleBackColor = True
      '
      'AudioSettingsForm
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.ClientSize = New System.Drawing.Size(336, 173)
      Me.Controls.Add(Me.BtnCancel)
      Me.Controls.Add(Me.BtnOk)
      Me.Controls.Add(Me.GbJitterBuffer)
      Me.Controls.Add(Me.GbDSP)
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
      Me.MaximizeBox = False
      Me.MinimizeBox = False
      Me.Name = "AudioSettingsForm"
      Me.ShowIcon = False
      Me.ShowInTaskbar = False
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
      Me.Text = "Audio Settings"
      Me.GbDSP.ResumeLayout(False)
      Me.GbDSP.PerformLayout()
      Me.GbJitterBuffer.ResumeLayout(False)
      Me.GbJitterBuffer.PerformLayout()
      CType(Me.NudMaxPrefetch, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.NudMinPrefetch, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)

   End Sub
   Friend WithEvents GbDSP As System.Windows.Forms.GroupBox
   Friend WithEvents ChkNoiseReduction As System.Windows.Forms.CheckBox
   Friend WithEvents ChkAEC As System.Windows.Forms.CheckBox
   Friend WithEvents ChkAGC As System.Windows.Forms.CheckBox
   Friend WithEvents GbJitterBuffer As System.Windows.Forms.GroupBox
   Friend WithEvents NudMaxPrefetch As System.Windows.Forms.NumericUpDown
   Friend WithEvents LblMaxPrefetch As System.Windows.Forms.Label
   Friend WithEvents NudMinPrefetch As System.Windows.Forms.NumericUpDown
   Friend WithEvents LblMinPrefetch As System.Windows.Forms.Label
   Friend WithEvents BtnCancel As System.Windows.Forms.Button
   Friend WithEvents BtnOk As System.Windows.Forms.Button

End Class
