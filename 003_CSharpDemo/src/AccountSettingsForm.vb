''' <summary>
''' Lets the user view and edit the SIP account, listen, transport and NAT settings kept in
''' My.Settings, and pushes the NAT part to the SIP client control. The constructor fills every
''' field from My.Settings and locks the account and transport fields if the control on the default
''' MainForm instance is already initialized. On OK, BtnOK_Click writes all fields back to
''' My.Settings and then calls the shared ApplyNATSettings, which needs no form instance and reports
''' progress through the MainForm it is given.
''' </summary>
Public Class AccountSettingsForm
    ''' <summary>
    ''' Used for status messages passed to ApplyNATSettings and for error reporting in BtnOK_Click.
    ''' </summary>
    Private _mainForm As MainForm

    Friend Sub New(ByVal mainForm As MainForm)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me._mainForm = mainForm

        UpdateControls()

        TbUserID.Text = My.Settings.UserID
        TbLoginID.Text = My.Settings.LoginID
        TbPassword.Text = My.Settings.Password
        TbSIPProxy.Text = My.Settings.SIPProxy
        TbDisplayName.Text = My.Settings.DisplayName
        TbOutboundProxy.Text = My.Settings.OutboundProxy
        TbRealm.Text = My.Settings.Realm
        TbListenIP.Text = My.Settings.ListenIP
        TbListenPort.Text = My.Settings.ListenPort
        ' The stored transport and NAT type values are list indexes, so they must fall within the
        ' combo box items or setting SelectedIndex throws.
        CbTransportType.SelectedIndex = My.Settings.TransportType
        ChkAutoRegister.Checked = My.Settings.AutoRegister
        TbNatServer.Text = My.Settings.NatServer
        TbNatPort.Text = My.Settings.NatPort
        TbNatUsername.Text = My.Settings.NatUsername
        TbNatPassword.Text = My.Settings.NatPassword
        CbNatType.SelectedIndex = My.Settings.NatType
        ChkICE.Checked = My.Settings.ICE
    End Sub

    ''' <summary>
    ''' Only account, listen and transport fields are locked once the control is initialized; NAT
    ''' and ICE fields stay editable because ApplyNATSettings can reconfigure an initialized
    ''' control.
    ''' </summary>
    Private Sub UpdateControls()
        Dim isInitialized As Boolean = CSharpDemo.MainForm.Default.AxSIPClientCtl.IsInitialized

        TbUserID.Enabled = Not isInitialized
        TbLoginID.Enabled = Not isInitialized
        TbPassword.Enabled = Not isInitialized
        TbSIPProxy.Enabled = Not isInitialized
        TbOutboundProxy.Enabled = Not isInitialized
        TbRealm.Enabled = Not isInitialized
        TbDisplayName.Enabled = Not isInitialized
        TbListenIP.Enabled = Not isInitialized
        TbListenPort.Enabled = Not isInitialized
        CbTransportType.Enabled = Not isInitialized
        ChkAutoRegister.Enabled = Not isInitialized
    End Sub

    Friend Shared Sub ApplyNATSettings(ByVal mainForm As MainForm)
        ' NAT type index 0 selects STUN; any other index selects TURN, which also passes the
        ' stored username and password.
        If My.Settings.NatType = 0 Then

            ' An empty NatPort falls back to 3478, while "5349" gives 5349; a non-numeric or
            ' out-of-range port makes Convert.ToInt32 throw to the caller.
            Dim natPort As Integer = 3478
            If My.Settings.NatPort.Length > 0 Then
                natPort = Convert.ToInt32(My.Settings.NatPort)
            End If

            Dim natServer As String = My.Settings.NatServer
            ' An empty server turns STUN off instead of enabling it without a host.
            If natServer.Length > 0 Then
                CSharpDemo.MainForm.Default.AxSIPClientCtl.EnableSTUN(natServer, natPort)
                mainForm.SetStatus("Obtaining STUN binding...", natServer)
            Else
                CSharpDemo.MainForm.Default.AxSIPClientCtl.DisableSTUN()
                mainForm.SetStatus("STUN disabled")
            End If
        Else

            Dim natPort As Integer = 3478
            If My.Settings.NatPort.Length > 0 Then
                natPort = Convert.ToInt32(My.Settings.NatPort)
            End If

            Dim turnIP As String = My.Settings.NatServer
            ' As with STUN, an empty server disables TURN, and the credentials are sent only when
            ' a server is set.
            If turnIP.Length > 0 Then
                CSharpDemo.MainForm.Default.AxSIPClientCtl.EnableTURN(turnIP, natPort, My.Settings.NatUsername, My.Settings.NatPassword)
                mainForm.SetStatus("TURN enabled", turnIP)
            Else
                CSharpDemo.MainForm.Default.AxSIPClientCtl.DisableTURN()
                mainForm.SetStatus("TURN disabled")
            End If
        End If
    End Sub


    Public Sub CbNatType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Username and password matter only to the TURN branch of ApplyNATSettings, so they are
        ' disabled while STUN is shown.
        If CbNatType.SelectedItem.ToString() = "STUN" Then
            TbNatUsername.Enabled = False
            TbNatPassword.Enabled = False
        Else
            TbNatUsername.Enabled = True
            TbNatPassword.Enabled = True
        End If
    End Sub

    Public Sub BtnOK_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Save changes
            My.Settings.NatServer = TbNatServer.Text
            My.Settings.NatPort = TbNatPort.Text
            My.Settings.NatUsername = TbNatUsername.Text
            My.Settings.NatPassword = TbNatPassword.Text
            ' This index is what ApplyNATSettings compares against 0 to choose STUN or TURN.
            My.Settings.NatType = CbNatType.SelectedIndex
            My.Settings.ICE = ChkICE.Checked

            ' No reason to do this since it does not get applied until the control is initialized.
            My.Settings.LoginID = TbLoginID.Text
            My.Settings.UserID = TbUserID.Text
            My.Settings.Password = TbPassword.Text
            My.Settings.SIPProxy = TbSIPProxy.Text
            My.Settings.OutboundProxy = TbOutboundProxy.Text
            My.Settings.DisplayName = TbDisplayName.Text

            My.Settings.ListenIP = TbListenIP.Text
            My.Settings.ListenPort = TbListenPort.Text
            My.Settings.TransportType = CbTransportType.SelectedIndex
            My.Settings.AutoRegister = ChkAutoRegister.Checked

            ' The NAT values must be stored before this call, because ApplyNATSettings reads
            ' My.Settings, not the text boxes. It comes last, so an error such as a non-numeric
            ' port leaves every field saved; the dialog still closes with OK.
            ApplyNATSettings(Me._mainForm)
        Catch ex As Exception
            ' Any failure while saving or applying is passed to the main form instead of being
            ' raised from the click handler.
            Me._mainForm.ReportError(ex)
        End Try
    End Sub


End Class
