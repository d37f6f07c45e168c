''' <summary>
''' Keeps the SIP client control's prefetch counts and its AEC, noise reduction and AGC flags in
''' application settings. ApplySettings pushes saved settings onto the control. The constructor
''' fills the dialog from settings, or from the control when nothing is saved. The OK handler writes
''' the dialog to the control and then copies the control's values back into settings. Prefetch
''' values are stored and shown as ten times the control's count.
''' </summary>
Public Class AudioSettingsForm
   Inherits System.Windows.Forms.Form

   Friend Shared Sub ApplySettings(ByVal mainForm As MainForm)
      ' Settings hold ten times the prefetch count, so a stored 150 gives the control a count of
      ' 15.
      CSharpDemo.MainForm.AxSIPClientCtl.MinPrefetchCount = My.Settings.MinPrefetch / 10
      CSharpDemo.MainForm.AxSIPClientCtl.MaxPrefetchCount = My.Settings.MaxPrefetch / 10
      CSharpDemo.MainForm.AxSIPClientCtl.AEC = My.Settings.AEC
      CSharpDemo.MainForm.AxSIPClientCtl.NoiseReduction = My.Settings.NoiseReduction
      CSharpDemo.MainForm.AxSIPClientCtl.AGC = My.Settings.AGC
   End Sub


#Region " Windows Form Designer generated code "

   Friend Sub New(ByVal mainForm As MainForm)
      MyBase.New()

      'This call is required by the Windows Form Designer.
      InitializeComponent()

      'Add any initialization after the InitializeComponent() call

      Me.m_MainForm = mainForm

      Me.ChkAEC.Checked = My.Settings.AEC
      Me.ChkNoiseReduction.Checked = My.Settings.NoiseReduction
      Me.ChkAGC.Checked = My.Settings.AGC

      ' A zero or negative setting means nothing was saved, so the dialog shows the control's
      ' current count times ten; a count of 4 shows 40.
      If My.Settings.MinPrefetch <= 0 Then
         Me.NudMinPrefetch.Value = CSharpDemo.MainForm.AxSIPClientCtl.MinPrefetchCount * 10
      Else
         Me.NudMinPrefetch.Value = My.Settings.MinPrefetch
      End If

      If My.Settings.MaxPrefetch <= 0 Then
         Me.NudMaxPrefetch.Value = CSharpDemo.MainForm.AxSIPClientCtl.MaxPrefetchCount * 10
      Else
         Me.NudMaxPrefetch.Value = My.Settings.MaxPrefetch
      End If

   End Sub

#End Region

   Private m_MainForm As CSharpDemo.MainForm

   Public Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
      Try
         CSharpDemo.MainForm.AxSIPClientCtl.MinPrefetchCount = CInt(Fix(Me.NudMinPrefetch.Value / 10))
         CSharpDemo.MainForm.AxSIPClientCtl.MaxPrefetchCount = CInt(Fix(Me.NudMaxPrefetch.Value / 10))
         CSharpDemo.MainForm.AxSIPClientCtl.AEC = Me.ChkAEC.Checked
         CSharpDemo.MainForm.AxSIPClientCtl.NoiseReduction = Me.ChkNoiseReduction.Checked
         CSharpDemo.MainForm.AxSIPClientCtl.AGC = Me.ChkAGC.Checked

         My.Settings.MinPrefetch = CSharpDemo.MainForm.AxSIPClientCtl.MinPrefetchCount * 10
         My.Settings.MaxPrefetch = CSharpDemo.MainForm.AxSIPClientCtl.MaxPrefetchCount * 10
         My.Settings.AEC = Me.ChkAEC.Checked
         My.Settings.NoiseReduction = Me.ChkNoiseReduction.Checked
         My.Settings.AGC = Me.ChkAGC.Checked
      Catch ex As Exception
         ' If a control assignment fails, the assignments after it are skipped, and so are all the
         ' settings writes.
         m_MainForm.ReportError(ex)
      End Try
   End Sub

End Class
