<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PagerForm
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
		Me.TbMessage = New System.Windows.Forms.TextBox()
		Me.BtnSendMessage = New System.Windows.Forms.Button()
		Me.LbConversation = New System.Windows.Forms.ListBox()
		Me.TbDestinationURI = New System.Windows.Forms.TextBox()
		Me.LblDestinationURI = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		'
		'TbMessage
		'
		Me.TbMessage.Location = New System.Drawing.Point(12, 165)
		Me.TbMessage.Multiline = True
		Me.TbMessage.Name = "TbMessage"
		Me.TbMessage.Size = New System.Drawing.Size(374, 84)
		Me.TbMessage.TabIndex = 1
		'
		'BtnSendMessage
		'
		Me.BtnSendMessage.Location = New System.Drawing.Point(311, 255)
		Me.BtnSendMessage.Name = "BtnSendMessage"
		Me.BtnSendMessage.Size = New System.Drawing.Size(75, 23)
		Me.BtnSendMessage.TabIndex = 2
		Me.BtnSendMessage.Text = "Send"
		Me.BtnSendMessage.UseVisualStyleBackColor = True
		'
		'LbConversation
		'
		Me.LbConversation.FormattingEnabled = True
		Me.LbConversation.Location = New System.Drawing.Point(12, 12)
		Me.LbConversation.Name = "LbConversation"
		Me.LbConversation.Size = New System.Drawing.Size(374, 121)
		Me.LbConversation.TabIndex = 3
		'
		'TbDestinationURI
		'
		Me.TbDestinationURI.Enabled = False
		Me.TbDestinationURI.Location = New System.Drawing.Point(103, 139)
		Me.TbDestinationURI.Name = "TbDestinationURI"
		Me.TbDestinationURI.Size = New System.Drawing.Size(283, 20)
		Me.TbDestinationURI.TabIndex = 4
		'
		'LblDestinationURI
		'
		Me.LblDestinationURI.AutoSize = True
		Me.LblDestinationURI.Location = New System.Drawing.Point(12, 142)
		Me.LblDestinationURI.Name = "LblDestinationURI"
		Me.LblDestinationURI.Size = New System.Drawing.Size(85, 13)
		Me.LblDestinationURI.TabIndex = 5
		Me.LblDestinationURI.Text = "Destination URI:"
		'
		'PagerForm
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(398, 285)
		Me.Controls.Add(Me.LblDestinationURI)
		Me.Controls.Add(Me.TbDestinationURI)
		Me.Controls.Add(Me.LbConversation)
		Me.Controls.Add(Me.BtnSendMessage)
		Me.Controls.Add(Me.TbMessage)
		Me.DoubleBuffered = True
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.Name = "PagerForm"
		Me.ShowIcon = False
		Me.Text = "Pager"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents TbMessage As System.Windows.Forms.TextBox
	Friend WithEvents BtnSendMessage As System.Windows.Forms.Button
	Friend WithEvents LbConversation As System.Windows.Forms.ListBox
	Friend WithEvents TbDestinationURI As System.Windows.Forms.TextBox
	Friend WithEvents LblDestinationURI As System.Windows.Forms.Label

End Class
