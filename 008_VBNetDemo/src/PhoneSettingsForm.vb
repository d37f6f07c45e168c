''' <summary>
''' Lets the user edit phone options kept in My.Settings and applies them to the SIP control of the
''' owning MainForm. The constructor fills the inputs from settings, and UpdateControls enables them
''' according to whether the control is initialized. The OK handler saves the inputs back to
''' settings and then calls the shared ApplySettings. ApplySettings can also be called without the
''' form, since it reads only from My.Settings.
''' </summary>
Public Class PhoneSettingsForm
    Friend Shared Sub ApplySettings(ByVal mainForm As MainForm)
        Try
            ' Call options reach the control only once it is initialized; before that, only
            ' logging is set, and UpdateControls enables the inputs to match these two branches.
            If mainForm.AxSIPClientCtl.IsInitialized Then
                mainForm.AxSIPClientCtl.PlayRingtone = My.Settings.PlayRingtone
                mainForm.AxSIPClientCtl.RingtoneFile = My.Settings.RingtoneFile
                mainForm.AxSIPClientCtl.DndEnabled = My.Settings.DND
                mainForm.AxSIPClientCtl.ForwardURI = My.Settings.ForwardURI
                ' An empty interval turns keepalive off. A non-numeric interval makes CInt throw,
                ' and the Catch reports it after the earlier properties have already been set.
                If String.IsNullOrEmpty(My.Settings.KeepaliveInterval) Then
                    mainForm.AxSIPClientCtl.DisableKeepAlive()
                Else
                    mainForm.AxSIPClientCtl.EnableKeepAlive(CInt(My.Settings.KeepaliveInterval))
                End If
            Else
                mainForm.AxSIPClientCtl.LogEnabled = My.Settings.EnableLogging
            End If
            mainForm.AxSIPClientCtl.DnsSrvEnabled = My.Settings.EnableDnsSrv
        Catch ex As Exception
            mainForm.ReportError(ex)
        End Try
    End Sub
    Private OwnerMainForm As MainForm
    Friend Sub New(ByVal mainForm As MainForm)
        ' This call is required by the designer.
        InitializeComponent()

        Me.OwnerMainForm = mainForm
        ChkPlayRingtone.Checked = My.Settings.PlayRingtone
        TbRingtoneFile.Text = My.Settings.RingtoneFile
        ChkDND.Checked = My.Settings.DND
        TbForwardURI.Text = My.Settings.ForwardURI
        TbKeepaliveInterval.Text = My.Settings.KeepaliveInterval
        ChkEnableLogging.Checked = My.Settings.EnableLogging
        ' This line runs the opposite way from the others: it copies the control's current DNS SRV
        ' state into settings.
        My.Settings.EnableDnsSrv = mainForm.AxSIPClientCtl.DnsSrvEnabled

        ' Add any initialization after the InitializeComponent() call.
        UpdateControls()
    End Sub
    Private Sub UpdateControls()
        Dim initialized As Boolean = Me.OwnerMainForm.AxSIPClientCtl.IsInitialized
        ChkPlayRingtone.Enabled = initialized
        TbRingtoneFile.Enabled = initialized
        ChkDND.Enabled = initialized
        TbForwardURI.Enabled = initialized
        TbKeepaliveInterval.Enabled = initialized
        ChkEnableLogging.Enabled = Not initialized
    End Sub
    Private Sub BtnRingtoneBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRingtoneBrowse.Click
        Dim DialogResult As DialogResult = OfdOpenRingtoneFile.ShowDialog
        ' Cancelling the dialog leaves the current path unchanged.
        If DialogResult = System.Windows.Forms.DialogResult.OK Then
            TbRingtoneFile.Text = OfdOpenRingtoneFile.FileName
        End If
    End Sub
    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        My.Settings.PlayRingtone = ChkPlayRingtone.Checked
        My.Settings.RingtoneFile = TbRingtoneFile.Text
        My.Settings.DND = ChkDND.Checked
        ' MainForm.FormatSipUri normalizes the forward address before it is saved.
        My.Settings.ForwardURI = MainForm.FormatSipUri(TbForwardURI.Text)
        My.Settings.KeepaliveInterval = TbKeepaliveInterval.Text
        My.Settings.EnableDnsSrv = ChkEnableDnsSrv.Checked
        My.Settings.EnableLogging = ChkEnableLogging.Checked
        ApplySettings(Me.OwnerMainForm)
    End Sub
End Class
