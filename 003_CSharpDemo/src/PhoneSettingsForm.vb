''' <summary>
''' Edits and applies phone options: ringtone, do-not-disturb, call forwarding, keep-alive, logging
''' and DNS SRV. The dialog is filled from settings in the constructor, and OK stores the dialog
''' back into settings. OK then calls ApplySettings, which reads those settings and pushes them onto
''' the shared control. UpdateControls enables the same split that ApplySettings uses. Fields that
''' only take effect once the control is initialized are editable only then. Logging is editable
''' only before initialization.
''' </summary>
Public Class PhoneSettingsForm
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Ringtone, DND, forwarding and keep-alive go to the control only once it is initialized, and
   ''' logging only before that. Any exception, such as a non-numeric keep-alive interval, ends the
   ''' remaining assignments and is reported.
   ''' </summary>
   Friend Shared Sub ApplySettings(ByVal mainForm As MainForm)
      Try
         If CSharpDemo.MainForm.AxSIPClientCtl.IsInitialized Then
            CSharpDemo.MainForm.AxSIPClientCtl.PlayRingtone = My.Settings.PlayRingtone
            CSharpDemo.MainForm.AxSIPClientCtl.RingtoneFile = My.Settings.RingtoneFile
            CSharpDemo.MainForm.AxSIPClientCtl.DndEnabled = My.Settings.DND
            CSharpDemo.MainForm.AxSIPClientCtl.ForwardURI = My.Settings.ForwardURI

            ' An empty interval string turns keep-alive off. Any other text must parse as an
            ' Int32, or the exception is reported.
            If String.IsNullOrEmpty(My.Settings.KeepaliveInterval) Then
               CSharpDemo.MainForm.AxSIPClientCtl.DisableKeepAlive()
            Else
               CSharpDemo.MainForm.AxSIPClientCtl.EnableKeepAlive(Convert.ToInt32(My.Settings.KeepaliveInterval))
            End If
         Else
            CSharpDemo.MainForm.AxSIPClientCtl.LogEnabled = My.Settings.EnableLogging
         End If

         ' DNS SRV is applied whether or not the control is initialized.
         CSharpDemo.MainForm.AxSIPClientCtl.DnsSrvEnabled = My.Settings.EnableDnsSrv
      Catch ex As Exception
         mainForm.ReportError(ex)
      End Try
   End Sub


#Region " Windows Form Designer generated code "

   Friend Sub New(ByVal mainForm As MainForm)
      MyBase.New()

      'This call is required by the Windows Form Designer.
      InitializeComponent()

      'Add any initialization after the InitializeComponent() call

      Me.m_MainForm = mainForm

      Me.ChkPlayRingtone.Checked = My.Settings.PlayRingtone
      Me.TbRingtoneFile.Text = My.Settings.RingtoneFile
      Me.ChkDND.Checked = My.Settings.DND
      Me.TbForwardURI.Text = My.Settings.ForwardURI
      Me.TbKeepaliveInterval.Text = My.Settings.KeepaliveInterval
      Me.ChkEnableLogging.Checked = My.Settings.EnableLogging
      ' The DNS SRV setting is refreshed from the control's current state here, not copied from
      ' settings into the dialog.
      My.Settings.EnableDnsSrv = CSharpDemo.MainForm.AxSIPClientCtl.DnsSrvEnabled

      UpdateControls()
   End Sub

   ''' <summary>
   ''' The enabled state is read once, when the constructor runs. It is not refreshed if the control
   ''' initializes while the dialog is open.
   ''' </summary>
   Private Sub UpdateControls()
      Dim initialized As Boolean = CSharpDemo.MainForm.AxSIPClientCtl.IsInitialized

      ChkPlayRingtone.Enabled = initialized
      TbRingtoneFile.Enabled = initialized
      ChkDND.Enabled = initialized
      TbForwardURI.Enabled = initialized
      TbKeepaliveInterval.Enabled = initialized

      ChkEnableLogging.Enabled = Not initialized
   End Sub

#End Region

   Private m_MainForm As CSharpDemo.MainForm

   Public Sub BtnRingtoneBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRingtoneBrowse.Click
      Dim dlgResult As DialogResult = Me.OfdOpenRingtoneFile.ShowDialog()
      ' On cancel the existing ringtone path is kept.
      If dlgResult = DialogResult.OK Then
         Me.TbRingtoneFile.Text = Me.OfdOpenRingtoneFile.FileName
      End If
   End Sub

   Public Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
      My.Settings.PlayRingtone = Me.ChkPlayRingtone.Checked
      My.Settings.RingtoneFile = Me.TbRingtoneFile.Text
      My.Settings.DND = Me.ChkDND.Checked
      ' The forward URI is passed through FormatSipUri before it is stored, so the control
      ' receives that formatted form.
      My.Settings.ForwardURI = CSharpDemo.MainForm.FormatSipUri(Me.TbForwardURI.Text)
      My.Settings.KeepaliveInterval = Me.TbKeepaliveInterval.Text
      My.Settings.EnableDnsSrv = Me.ChkEnableDnsSrv.Checked
      My.Settings.EnableLogging = Me.ChkEnableLogging.Checked

      ' Settings must be written before this call, because ApplySettings reads its values from
      ' My.Settings, not from the dialog.
      PhoneSettingsForm.ApplySettings(Me.m_MainForm)
   End Sub

End Class
