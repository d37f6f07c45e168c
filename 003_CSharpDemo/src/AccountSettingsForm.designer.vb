<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AccountSettingsForm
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
        Me.GbSipAccountSettings = New System.Windows.Forms.GroupBox()
        Me.TbRealm = New System.Windows.Forms.TextBox()
        Me.LblRealm = New System.Windows.Forms.Label()
        Me.TbLoginID = New System.Windows.Forms.TextBox()
        Me.LblLoginID = New System.Windows.Forms.Label()
        Me.TbDisplayName = New System.Windows.Forms.TextBox()
        Me.LblDisplayName = New System.Windows.Forms.Label()
        Me.TbRegisterExpiration = New System.Windows.Forms.TextBox()
        Me.LblRegisterExpiration = New System.Windows.Forms.Label()
        Me.CbTransportType = New System.Windows.Forms.ComboBox()
        Me.LblTransportType = New System.Windows.Forms.Label()
        Me.TbOutboundProxy = New System.Windows.Forms.TextBox()
        Me.LblOutboundProxy = New System.Windows.Forms.Label()
        Me.TbListenPort = New System.Windows.Forms.TextBox()
        Me.LblListenPort = New System.Windows.Forms.Label()
        Me.TbListenIP = New System.Windows.Forms.TextBox()
        Me.LblListenIP = New System.Windows.Forms.Label()
        Me.TbSIPProxy = New System.Windows.Forms.TextBox()
        Me.LblSIPProxy = New System.Windows.Forms.Label()
        Me.TbPassword = New System.Windows.Forms.TextBox()
        Me.LblPassword = New System.Windows.Forms.Label()
        Me.TbUserID = New System.Windows.Forms.TextBox()
        Me.LblUserID = New System.Windows.Forms.Label()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.BtnOK = New System.Windows.Forms.Button()
        AddHandler Me.BtnOK.Click, AddressOf Me.BtnOK_Click
        Me.GbNATSettings = New System.Windows.Forms.GroupBox()
        Me.CbNatType = New System.Windows.Forms.ComboBox()
        AddHandler Me.CbNatType.SelectedIndexChanged, AddressOf Me.CbNatType_SelectedIndexChanged
        Me.LblNatType = New System.Windows.Forms.Label()
        Me.TbNatPassword = New System.Windows.Forms.TextBox()
        Me.LblNatPassword = New System.Windows.Forms.Label()
        Me.TbNatUsername = New System.Windows.Forms.TextBox()
        Me.LblNatUsername = New System.Windows.Forms.Label()
        Me.ChkICE = New System.Windows.Forms.CheckBox()
        Me.TbNatPort = New System.Windows.Forms.TextBox()
        Me.LblNatPort = New System.Windows.Forms.Label()
        Me.TbNatServer = New System.Windows.Forms.TextBox()
        Me.LblNatServer = New System.Windows.Forms.Label()
        Me.ChkAutoRegister = New System.Windows.Forms.CheckBox()
        Me.GbSipAccountSettings.SuspendLayout()
        Me.GbNATSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'GbSipAccountSettings
        '
        Me.GbSipAccountSettings.Controls.Add(Me.TbRealm)
        Me.GbSipAccountSettings.Controls.Add(Me.LblRealm)
        Me.GbSipAccountSettings.Controls.Add(Me.TbLoginID)
        Me.GbSipAccountSettings.Controls.Add(Me.LblLoginID)
        Me.GbSipAccountSettings.Controls.Add(Me.TbDisplayName)
        Me.GbSipAccountSettings.Controls.Add(Me.LblDisplayName)
        Me.GbSipAccountSettings.Controls.Add(Me.TbRegisterExpiration)
        Me.GbSipAccountSettings.Controls.Add(Me.LblRegisterExpiration)
        Me.GbSipAccountSettings.Controls.Add(Me.CbTransportType)
        Me.GbSipAccountSettings.Controls.Add(Me.LblTransportType)
        Me.GbSipAccountSettings.Controls.Add(Me.TbOutboundProxy)
        Me.GbSipAccountSettings.Controls.Add(Me.LblOutboundProxy)
        Me.GbSipAccountSettings.Controls.Add(Me.TbListenPort)
        Me.GbSipAccountSettings.Controls.Add(Me.LblListenPort)
        Me.GbSipAccountSettings.Controls.Add(Me.TbListenIP)
        Me.GbSipAccountSettings.Controls.Add(Me.LblListenIP)
        Me.GbSipAccountSettings.Controls.Add(Me.TbSIPProxy)
        Me.GbSipAccountSettings.Controls.Add(Me.LblSIPProxy)
        Me.GbSipAccountSettings.Controls.Add(Me.TbPassword)
        Me.GbSipAccountSettings.Controls.Add(Me.LblPassword)
        Me.GbSipAccountSettings.Controls.Add(Me.TbUserID)
        Me.GbSipAccountSettings.Controls.Add(Me.LblUserID)
        Me.GbSipAccountSettings.Location = New System.Drawing.Point(12, 12)
        Me.GbSipAccountSettings.Name = "GbSipAccountSettings"
        Me.GbSipAccountSettings.Size = New System.Drawing.Size(378, 176)
        Me.GbSipAccountSettings.TabIndex = 0
        Me.GbSipAccountSettings.TabStop = False
        Me.GbSipAccountSettings.Text = "SIP Account Settings"
        '
        'TbRealm
        '
        Me.TbRealm.DataBindings.Add(New System.Windows.Forms.Binding("Text", Global.CSharpDemo.My.MySettings.Default, "Realm", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TbRealm.Location = New System.Drawing.Point(78, 123)
        Me.TbRealm.Name = "TbRealm"
        Me.TbRealm.Size = New System.Drawing.Size(100, 20)
        Me.TbRealm.TabIndex = 17
        Me.TbRealm.Text = Global.CSharpDemo.My.MySettings.Default.Realm
        '
        'LblRealm
        '
        Me.LblRealm.AutoSize = True
        Me.LblRealm.Location = New System.Drawing.Point(6, 126)
        Me.LblRealm.Name = "LblRealm"
        Me.LblRealm.Size = New System.Drawing.Size(40, 13)
        Me.LblRealm.TabIndex = 16
        Me.LblRealm.Text = "Realm:"
        '
        'TbLoginID
        '
        Me.TbLoginID.DataBindings.Add(New System.Windows.Forms.Binding("Text", Global.CSharpDemo.My.MySettings.Default, "LoginID", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TbLoginID.Location = New System.Drawing.Point(78, 97)
        Me.TbLoginID.Name = "TbLoginID"
        Me.TbLoginID.Size = New System.Drawing.Size(100, 20)
        Me.TbLoginID.TabIndex = 13
        Me.TbLoginID.Text = Global.CSharpDemo.My.MySettings.Default.LoginID
        '
        'LblLoginID
        '
        Me.LblLoginID.AutoSize = True
        Me.LblLoginID.Location = New System.Drawing.Point(6, 100)
        Me.LblLoginID.Name = "LblLoginID"
        Me.LblLoginID.Size = New System.Drawing.Size(50, 13)
        Me.LblLoginID.TabIndex = 12
        Me.LblLoginID.Text = "Login ID:"
        '
        'TbDisplayName
        '
        Me.TbDisplayName.DataBindings.Add(New System.Windows.Forms.Binding("Text", Global.CSharpDemo.My.MySettings.Default, "DisplayName", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TbDisplayName.Location = New System.Drawing.Point(269, 97)
        Me.TbDisplayName.Name = "TbDisplayName"
        Me.TbDisplayName.Size = New System.Drawing.Size(100, 20)
        Me.TbDisplayName.TabIndex = 15
        Me.TbDisplayName.Text = Global.CSharpDemo.My.MySettings.Default.DisplayName
        '
        'LblDisplayName
        '
        Me.LblDisplayName.AutoSize = True
        Me.LblDisplayName.Location = New System.Drawing.Point(184, 100)
        Me.LblDisplayName.Name = "LblDisplayName"
        Me.LblDisplayName.Size = New System.Drawing.Size(75, 13)
        Me.LblDisplayName.TabIndex = 14
        Me.LblDisplayName.Text = "Display Name:"
        '
        'TbRegisterExpiration
        '
        Me.TbRegisterExpiration.DataBindings.Add(New System.Windows.Forms.Binding("Text", Global.CSharpDemo.My.MySettings.Default, "RegisterExpiration", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TbRegisterExpiration.Location = New System.Drawing.Point(269, 123)
        Me.TbRegisterExpiration.Name = "TbRegisterExpiration"
        Me.TbRegisterExpiration.Size = New System.Drawing.Size(100, 20)
        Me.TbRegisterExpiration.TabIndex = 19
        Me.TbRegisterExpiration.Text = Global.CSharpDemo.My.MySettings.Default.RegisterExpiration
        '
        'LblRegisterExpiration
        '
        Me.LblRegisterExpiration.AutoSize = True
        Me.LblRegisterExpiration.Location = New System.Drawing.Point(184, 126)
        Me.LblRegisterExpiration.Name = "LblRegisterExpiration"
        Me.LblRegisterExpiration.Size = New System.Drawing.Size(39, 13)
        Me.LblRegisterExpiration.TabIndex = 18
        Me.LblRegisterExpiration.Text = "Expire:"
        '
        'CbTransportType
        '
        Me.CbTransportType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CbTransportType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbTransportType.FormattingEnabled = True
        Me.CbTransportType.Items.AddRange(New Object() {"UDP", "TCP"})
        Me.CbTransportType.Location = New System.Drawing.Point(269, 149)
        Me.CbTransportType.Name = "CbTransportType"
        Me.CbTransportType.Size = New System.Drawing.Size(100, 21)
        Me.CbTransportType.TabIndex = 21
        '
        'LblTransportType
        '
        Me.LblTransportType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblTransportType.AutoSize = True
        Me.LblTransportType.Location = New System.Drawing.Point(184, 152)
        Me.LblTransportType.Name = "LblTransportType"
        Me.LblTransportType.Size = New System.Drawing.Size(55, 13)
        Me.LblTransportType.TabIndex = 20
        Me.LblTransportType.Text = "Transport:"
        '
        'TbOutboundProxy
        '
        Me.TbOutboundProxy.Location = New System.Drawing.Point(269, 45)
        Me.TbOutboundProxy.Name = "TbOutboundProxy"
        Me.TbOutboundProxy.Size = New System.Drawing.Size(100, 20)
        Me.TbOutboundProxy.TabIndex = 7
        Me.TbOutboundProxy.Text = Global.CSharpDemo.My.MySettings.Default.OutboundProxy
        '
        'LblOutboundProxy
        '
        Me.LblOutboundProxy.AutoSize = True
        Me.LblOutboundProxy.Location = New System.Drawing.Point(184, 48)
        Me.LblOutboundProxy.Name = "LblOutboundProxy"
        Me.LblOutboundProxy.Size = New System.Drawing.Size(86, 13)
        Me.LblOutboundProxy.TabIndex = 6
        Me.LblOutboundProxy.Text = "Outbound Proxy:"
        '
        'TbListenPort
        '
        Me.TbListenPort.Location = New System.Drawing.Point(269, 71)
        Me.TbListenPort.Name = "TbListenPort"
        Me.TbListenPort.Size = New System.Drawing.Size(100, 20)
        Me.TbListenPort.TabIndex = 11
        Me.TbListenPort.Text = Global.CSharpDemo.My.MySettings.Default.ListenPort
        '
        'LblListenPort
        '
        Me.LblListenPort.AutoSize = True
        Me.LblListenPort.Location = New System.Drawing.Point(184, 74)
        Me.LblListenPort.Name = "LblListenPort"
        Me.LblListenPort.Size = New System.Drawing.Size(60, 13)
        Me.LblListenPort.TabIndex = 10
        Me.LblListenPort.Text = "Listen Port:"
        '
        'TbListenIP
        '
        Me.TbListenIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TbListenIP.Location = New System.Drawing.Point(78, 71)
        Me.TbListenIP.Name = "TbListenIP"
        Me.TbListenIP.Size = New System.Drawing.Size(100, 20)
        Me.TbListenIP.TabIndex = 9
        Me.TbListenIP.Text = Global.CSharpDemo.My.MySettings.Default.ListenIP
        '
        'LblListenIP
        '
        Me.LblListenIP.AutoSize = True
        Me.LblListenIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LblListenIP.Location = New System.Drawing.Point(6, 74)
        Me.LblListenIP.Name = "LblListenIP"
        Me.LblListenIP.Size = New System.Drawing.Size(51, 13)
        Me.LblListenIP.TabIndex = 8
        Me.LblListenIP.Text = "Listen IP:"
        '
        'TbSIPProxy
        '
        Me.TbSIPProxy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TbSIPProxy.Location = New System.Drawing.Point(269, 19)
        Me.TbSIPProxy.Name = "TbSIPProxy"
        Me.TbSIPProxy.Size = New System.Drawing.Size(100, 20)
        Me.TbSIPProxy.TabIndex = 3
        Me.TbSIPProxy.Text = Global.CSharpDemo.My.MySettings.Default.SIPProxy
        '
        'LblSIPProxy
        '
        Me.LblSIPProxy.AutoSize = True
        Me.LblSIPProxy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LblSIPProxy.Location = New System.Drawing.Point(184, 22)
        Me.LblSIPProxy.Name = "LblSIPProxy"
        Me.LblSIPProxy.Size = New System.Drawing.Size(66, 13)
        Me.LblSIPProxy.TabIndex = 2
        Me.LblSIPProxy.Text = "SIP Proxy:"
        '
        'TbPassword
        '
        Me.TbPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TbPassword.Location = New System.Drawing.Point(78, 45)
        Me.TbPassword.Name = "TbPassword"
        Me.TbPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TbPassword.Size = New System.Drawing.Size(100, 20)
        Me.TbPassword.TabIndex = 5
        Me.TbPassword.Text = Global.CSharpDemo.My.MySettings.Default.Password
        '
        'LblPassword
        '
        Me.LblPassword.AutoSize = True
        Me.LblPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LblPassword.Location = New System.Drawing.Point(6, 48)
        Me.LblPassword.Name = "LblPassword"
        Me.LblPassword.Size = New System.Drawing.Size(56, 13)
        Me.LblPassword.TabIndex = 4
        Me.LblPassword.Text = "Password:"
        '
        'TbUserID
        '
        Me.TbUserID.DataBindings.Add(New System.Windows.Forms.Binding("Text", Global.CSharpDemo.My.MySettings.Default, "UserID", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TbUserID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TbUserID.Location = New System.Drawing.Point(78, 19)
        Me.TbUserID.Name = "TbUserID"
        Me.TbUserID.Size = New System.Drawing.Size(100, 20)
        Me.TbUserID.TabIndex = 1
        Me.TbUserID.Text = Global.CSharpDemo.My.MySettings.Default.UserID
        '
        'LblUserID
        '
        Me.LblUserID.AutoSize = True
        Me.LblUserID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LblUserID.Location = New System.Drawing.Point(6, 22)
        Me.LblUserID.Name = "LblUserID"
        Me.LblUserID.Size = New System.Drawing.Size(54, 13)
        Me.LblUserID.TabIndex = 0
        Me.LblUserID.Text = "User ID:"
        '
        'BtnCancel
        '
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.Location = New System.Drawing.Point(315, 304)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(75, 23)
        Me.BtnCancel.TabIndex = 4
        Me.BtnCancel.Text = "Cancel"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'BtnOK
        '
        Me.BtnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BtnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnOK.Location = New System.Drawing.Point(234, 304)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(75, 23)
        Me.BtnOK.TabIndex = 3
        Me.BtnOK.Text = "OK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'GbNATSettings
        '
        Me.GbNATSettings.Controls.Add(Me.CbNatType)
        Me.GbNATSettings.Controls.Add(Me.LblNatType)
        Me.GbNATSettings.Controls.Add(Me.TbNatPassword)
        Me.GbNATSettings.Controls.Add(Me.LblNatPassword)
        Me.GbNATSettings.Controls.Add(Me.TbNatUsername)
        Me.GbNATSettings.Controls.Add(Me.LblNatUsername)
        Me.GbNATSettings.Controls.Add(Me.ChkICE)
        Me.GbNATSettings.Controls.Add(Me.TbNatPort)
        Me.GbNATSettings.Controls.Add(Me.LblNatPort)
        Me.GbNATSettings.Controls.Add(Me.TbNatServer)
        Me.GbNATSettings.Controls.Add(Me.LblNatServer)
        Me.GbNATSettings.Location = New System.Drawing.Point(12, 194)
        Me.GbNATSettings.Name = "GbNATSettings"
        Me.GbNATSettings.Size = New System.Drawing.Size(378, 104)
        Me.GbNATSettings.TabIndex = 1
        Me.GbNATSettings.TabStop = False
        Me.GbNATSettings.Text = "NAT Settings"
        '
        'CbNatType
        '
        Me.CbNatType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbNatType.FormattingEnabled = True
        Me.CbNatType.Items.AddRange(New Object() {"STUN", "TURN"})
        Me.CbNatType.Location = New System.Drawing.Point(269, 77)
        Me.CbNatType.Name = "CbNatType"
        Me.CbNatType.Size = New System.Drawing.Size(100, 21)
        Me.CbNatType.TabIndex = 10
        '
        'LblNatType
        '
        Me.LblNatType.AutoSize = True
        Me.LblNatType.Location = New System.Drawing.Point(184, 80)
        Me.LblNatType.Name = "LblNatType"
        Me.LblNatType.Size = New System.Drawing.Size(34, 13)
        Me.LblNatType.TabIndex = 9
        Me.LblNatType.Text = "Type:"
        '
        'TbNatPassword
        '
        Me.TbNatPassword.Location = New System.Drawing.Point(269, 51)
        Me.TbNatPassword.Name = "TbNatPassword"
        Me.TbNatPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TbNatPassword.Size = New System.Drawing.Size(100, 20)
        Me.TbNatPassword.TabIndex = 7
        Me.TbNatPassword.Text = Global.CSharpDemo.My.MySettings.Default.NatPassword
        '
        'LblNatPassword
        '
        Me.LblNatPassword.AutoSize = True
        Me.LblNatPassword.Location = New System.Drawing.Point(184, 54)
        Me.LblNatPassword.Name = "LblNatPassword"
        Me.LblNatPassword.Size = New System.Drawing.Size(56, 13)
        Me.LblNatPassword.TabIndex = 6
        Me.LblNatPassword.Text = "Password:"
        '
        'TbNatUsername
        '
        Me.TbNatUsername.Location = New System.Drawing.Point(78, 51)
        Me.TbNatUsername.Name = "TbNatUsername"
        Me.TbNatUsername.Size = New System.Drawing.Size(100, 20)
        Me.TbNatUsername.TabIndex = 5
        Me.TbNatUsername.Text = Global.CSharpDemo.My.MySettings.Default.NatUsername
        '
        'LblNatUsername
        '
        Me.LblNatUsername.AutoSize = True
        Me.LblNatUsername.Location = New System.Drawing.Point(6, 54)
        Me.LblNatUsername.Name = "LblNatUsername"
        Me.LblNatUsername.Size = New System.Drawing.Size(58, 13)
        Me.LblNatUsername.TabIndex = 4
        Me.LblNatUsername.Text = "Username:"
        '
        'ChkICE
        '
        Me.ChkICE.AutoSize = True
        Me.ChkICE.Checked = Global.CSharpDemo.My.MySettings.Default.ICE
        Me.ChkICE.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkICE.Location = New System.Drawing.Point(78, 79)
        Me.ChkICE.Name = "ChkICE"
        Me.ChkICE.Size = New System.Drawing.Size(43, 17)
        Me.ChkICE.TabIndex = 8
        Me.ChkICE.Text = "ICE"
        Me.ChkICE.UseVisualStyleBackColor = True
        '
        'TbNatPort
        '
        Me.TbNatPort.Location = New System.Drawing.Point(269, 19)
        Me.TbNatPort.Name = "TbNatPort"
        Me.TbNatPort.Size = New System.Drawing.Size(100, 20)
        Me.TbNatPort.TabIndex = 3
        Me.TbNatPort.Text = Global.CSharpDemo.My.MySettings.Default.NatPort
        '
        'LblNatPort
        '
        Me.LblNatPort.AutoSize = True
        Me.LblNatPort.Location = New System.Drawing.Point(184, 22)
        Me.LblNatPort.Name = "LblNatPort"
        Me.LblNatPort.Size = New System.Drawing.Size(29, 13)
        Me.LblNatPort.TabIndex = 2
        Me.LblNatPort.Text = "Port:"
        '
        'TbNatServer
        '
        Me.TbNatServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TbNatServer.Location = New System.Drawing.Point(78, 19)
        Me.TbNatServer.Name = "TbNatServer"
        Me.TbNatServer.Size = New System.Drawing.Size(100, 20)
        Me.TbNatServer.TabIndex = 1
        Me.TbNatServer.Text = Global.CSharpDemo.My.MySettings.Default.NatServer
        '
        'LblNatServer
        '
        Me.LblNatServer.AutoSize = True
        Me.LblNatServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LblNatServer.Location = New System.Drawing.Point(6, 22)
        Me.LblNatServer.Name = "LblNatServer"
        Me.LblNatServer.Size = New System.Drawing.Size(48, 13)
        Me.LblNatServer.TabIndex = 0
        Me.LblNatServer.Text = "Server:"
        '
        'ChkAutoRegister
        '
        Me.ChkAutoRegister.AutoSize = True
        Me.ChkAutoRegister.Checked = Global.CSharpDemo.My.MySettings.Default.AutoRegister
        Me.ChkAutoRegister.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkAutoRegister.Location = New System.Drawing.Point(12, 308)
        Me.ChkAutoRegister.Name = "ChkAutoRegister"
        Me.ChkAutoRegister.Size = New System.Drawing.Size(172, 17)
        Me.ChkAutoRegister.TabIndex = 2
        Me.ChkAutoRegister.Text = "Automatically register at startup"
        Me.ChkAutoRegister.UseVisualStyleBackColor = True
        '
        'AccountSettingsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(399, 333)
        Me.Controls.Add(Me.GbNATSettings)
        Me.Controls.Add(Me.ChkAutoRegister)
        Me.Controls.Add(Me.GbSipAccountSettings)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.BtnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AccountSettingsForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Account Settings"
        Me.GbSipAccountSettings.ResumeLayout(False)
        Me.GbSipAccountSettings.PerformLayout()
        Me.GbNATSettings.ResumeLayout(False)
        Me.GbNATSettings.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend GbSipAccountSettings As GroupBox
    Friend CbTransportType As ComboBox
    Friend LblTransportType As Label
    Friend BtnCancel As Button
    Friend BtnOK As Button
    Friend TbOutboundProxy As TextBox
    Friend LblOutboundProxy As Label
    Friend TbListenPort As TextBox
    Friend LblListenPort As Label
    Friend TbListenIP As TextBox
    Friend LblListenIP As Label
    Friend TbSIPProxy As TextBox
    Friend LblSIPProxy As Label
    Friend TbPassword As TextBox
    Friend LblPassword As Label
    Friend TbUserID As TextBox
    Friend LblUserID As Label
    Friend ChkAutoRegister As CheckBox
    Friend GbNATSettings As GroupBox
    Friend CbNatType As ComboBox
    Friend LblNatType As Label
    Friend TbNatPassword As TextBox
    Friend LblNatPassword As Label
    Friend TbNatUsername As TextBox
    Friend LblNatUsername As Label
    Friend ChkICE As CheckBox
    Friend TbNatPort As TextBox
    Friend LblNatPort As Label
    Friend TbNatServer As TextBox
    Friend LblNatServer As Label
    Friend LblRegisterExpiration As Label
    Friend TbRegisterExpiration As TextBox
    Friend LblDisplayName As Label
    Friend TbDisplayName As TextBox
    Friend LblLoginID As Label
    Friend TbLoginID As TextBox
    Friend LblRealm As Label
    Friend TbRealm As TextBox
End Class
