''' <summary>
''' Edits the SIP account and NAT traversal options held in My.Settings and pushes the NAT choice to
''' the main form's SIP control. The constructor copies the stored values into the controls, and
''' BtnOK_Click writes them back and then calls the shared ApplyNATSettings. ApplyNATSettings reads
''' only My.Settings, so the values must be saved before it runs. Account and transport fields are
''' locked once the SIP control is initialized, while the NAT fields stay editable because they can
''' be reapplied at any time.
''' </summary>
Public Class AccountSettingsForm

    ''' <summary>
    ''' Shared, so it runs without an instance of this form and takes the target form as a
    ''' parameter. NatType 0 selects STUN and any other value selects TURN. In both branches an
    ''' empty server string switches that mode off instead of enabling it.
    ''' </summary>
    Friend Shared Sub ApplyNATSettings(ByVal mainForm As MainForm)
        If (My.Settings.NatType = 0) Then
            ' An empty NatPort string falls back to 3478, so "" gives 3478 while "5349" gives
            ' 5349. A non-numeric string makes CInt throw, and the exception propagates to the
            ' caller.
            Dim natPort As Integer = 3478
            If (My.Settings.NatPort.Length > 0) Then
                natPort = CInt(My.Settings.NatPort)
            End If
            Dim server As String = My.Settings.NatServer
            If (server.Length > 0) Then
                mainForm.AxSIPClientCtl.EnableSTUN(server, natPort)
                mainForm.SetStatus("Obtaining STUN binding...", server)
            Else
                mainForm.AxSIPClientCtl.DisableSTUN()
                mainForm.SetStatus("STUN disabled")
            End If
        Else
            Dim natPort As Integer = 3478
            If (My.Settings.NatPort.Length > 0) Then
                natPort = CInt(My.Settings.NatPort)
            End If
            Dim server As String = My.Settings.NatServer
            If (server.Length > 0) Then
                ' TURN also passes the stored username and password, which the STUN branch does
                ' not use.
                mainForm.AxSIPClientCtl.EnableTURN( _
                    server, _
                    natPort, _
                    My.Settings.NatUsername, _
                    My.Settings.NatPassword)
                mainForm.SetStatus("TURN enabled", server)
            Else
                mainForm.AxSIPClientCtl.DisableTURN()
                mainForm.SetStatus("TURN disabled")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Kept so UpdateControls can query the SIP control and BtnOK_Click can apply NAT settings and
    ''' report errors through the main form.
    ''' </summary>
    Private MainForm As MainForm

    Friend Sub New(ByVal mainForm As MainForm)
        InitializeComponent()

        Me.MainForm = mainForm
        ' Runs before the fields are filled, but it only sets Enabled, so its position relative to
        ' the value copies does not change the result.
        UpdateControls()

        Me.TbUserID.Text = My.Settings.UserID
        Me.TbLoginID.Text = My.Settings.LoginID
        Me.TbPassword.Text = My.Settings.Password
        Me.TbSIPProxy.Text = My.Settings.SIPProxy
        Me.TbDisplayName.Text = My.Settings.DisplayName
        Me.TbOutboundProxy.Text = My.Settings.OutboundProxy
        Me.TbRealm.Text = My.Settings.Realm
        Me.TbListenIP.Text = My.Settings.ListenIP
        Me.TbListenPort.Text = My.Settings.ListenPort
        Me.CbTransportType.SelectedIndex = My.Settings.TransportType
        Me.ChkAutoRegister.Checked = My.Settings.AutoRegister
        Me.TbNatServer.Text = My.Settings.NatServer
        Me.TbNatPort.Text = My.Settings.NatPort
        Me.TbNatUsername.Text = My.Settings.NatUsername
        Me.TbNatPassword.Text = My.Settings.NatPassword
        ' Setting SelectedIndex raises CbNatType_SelectedIndexChanged when the index changes,
        ' which sets the credential boxes' enabled state for the stored NAT type.
        Me.CbNatType.SelectedIndex = My.Settings.NatType
        Me.ChkICE.Checked = My.Settings.ICE
    End Sub

    Private Sub UpdateControls()
        ' Once the SIP control is initialized, these account and transport fields become
        ' read-only. The NAT and ICE fields are not touched here and stay editable.
        Dim isInitialized As Boolean = MainForm.AxSIPClientCtl.IsInitialized

        Me.TbUserID.Enabled = Not isInitialized
        Me.TbLoginID.Enabled = Not isInitialized
        Me.TbPassword.Enabled = Not isInitialized
        Me.TbSIPProxy.Enabled = Not isInitialized
        Me.TbOutboundProxy.Enabled = Not isInitialized
        Me.TbRealm.Enabled = Not isInitialized
        Me.TbDisplayName.Enabled = Not isInitialized
        Me.TbListenIP.Enabled = Not isInitialized
        Me.TbListenPort.Enabled = Not isInitialized
        Me.CbTransportType.Enabled = Not isInitialized
        Me.ChkAutoRegister.Enabled = Not isInitialized
    End Sub

    Private Sub CbNatType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbNatType.SelectedIndexChanged
        ' Compares the item text, not the index, so the credential boxes are disabled only when
        ' the selected item reads exactly STUN.
        If (CbNatType.SelectedItem.ToString() = "STUN") Then
            TbNatUsername.Enabled = False
            TbNatPassword.Enabled = False
        Else
            TbNatUsername.Enabled = True
            TbNatPassword.Enabled = True
        End If
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Try
            My.Settings.NatServer = Me.TbNatServer.Text
            My.Settings.NatPort = Me.TbNatPort.Text
            My.Settings.NatUsername = Me.TbNatUsername.Text
            My.Settings.NatPassword = Me.TbNatPassword.Text
            My.Settings.NatType = Me.CbNatType.SelectedIndex
            My.Settings.ICE = Me.ChkICE.Checked

            My.Settings.LoginID = Me.TbLoginID.Text
            My.Settings.UserID = Me.TbUserID.Text
            My.Settings.Password = Me.TbPassword.Text
            My.Settings.SIPProxy = Me.TbSIPProxy.Text
            My.Settings.OutboundProxy = Me.TbOutboundProxy.Text
            My.Settings.DisplayName = Me.TbDisplayName.Text
            My.Settings.ListenIP = Me.TbListenIP.Text
            My.Settings.ListenPort = Me.TbListenPort.Text
            My.Settings.TransportType = Me.CbTransportType.SelectedIndex
            My.Settings.AutoRegister = Me.ChkAutoRegister.Checked
            ' NAT settings are applied once every field is stored, so an error such as a
            ' non-numeric port loses none of them.
            ApplyNATSettings(Me.MainForm)
        Catch ex As Exception
            ' Any exception from saving or applying, such as a non-numeric port string, is handed
            ' to the main form's ReportError instead of propagating out of the click handler.
            Me.MainForm.ReportError(ex)
        End Try
    End Sub
End Class
