<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Required designer variable.
    ''' </summary>
    Private components As System.ComponentModel.Container = Nothing

    ''' <summary>
    ''' Clean up any resources being used.
    ''' </summary>
    ''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim settings1 As My.Settings = New My.Settings()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me._gbSIPSettings = New System.Windows.Forms.GroupBox()
        Me._userId = New System.Windows.Forms.TextBox()
        Me.LblUserId = New System.Windows.Forms.Label()
        Me._btnInitialize = New System.Windows.Forms.Button()
        Me._listenPort = New System.Windows.Forms.TextBox()
        Me.LblListenPort = New System.Windows.Forms.Label()
        Me._localIP = New System.Windows.Forms.ComboBox()
        Me.LblLocalIP = New System.Windows.Forms.Label()
        Me._axSIPClientCtl = New AxSIPActiveXLib.AxSIPClientCtl()
        Me.GbSIPPhone = New System.Windows.Forms.GroupBox()
        Me.LblFullSipUri = New System.Windows.Forms.Label()
        Me._btnPager = New System.Windows.Forms.Button()
        Me._incomingCalls = New System.Windows.Forms.ListView()
        Me.ChConferenced = New System.Windows.Forms.ColumnHeader()
        Me.ChLineNumber = New System.Windows.Forms.ColumnHeader()
        Me._statusHeader = New System.Windows.Forms.ColumnHeader()
        Me._remoteURIHeader = New System.Windows.Forms.ColumnHeader()
        Me.BtnSetForwardURI = New System.Windows.Forms.Button()
        Me._forwardURI = New System.Windows.Forms.TextBox()
        Me.LblForwardURI = New System.Windows.Forms.Label()
        Me._playRingtone = New System.Windows.Forms.CheckBox()
        Me._dnd = New System.Windows.Forms.CheckBox()
        Me._btnTransfer = New System.Windows.Forms.Button()
        Me._btnHold = New System.Windows.Forms.Button()
        Me._btnHangup = New System.Windows.Forms.Button()
        Me._btnDial = New System.Windows.Forms.Button()
        Me._btnPound = New System.Windows.Forms.Button()
        Me._btn0 = New System.Windows.Forms.Button()
        Me._btnStar = New System.Windows.Forms.Button()
        Me._btn9 = New System.Windows.Forms.Button()
        Me._btn8 = New System.Windows.Forms.Button()
        Me._btn7 = New System.Windows.Forms.Button()
        Me._btn6 = New System.Windows.Forms.Button()
        Me._btn5 = New System.Windows.Forms.Button()
        Me._btn4 = New System.Windows.Forms.Button()
        Me._btn3 = New System.Windows.Forms.Button()
        Me._btn2 = New System.Windows.Forms.Button()
        Me._btn1 = New System.Windows.Forms.Button()
        Me._sipUri = New System.Windows.Forms.TextBox()
        Me.SsStatus = New System.Windows.Forms.StatusStrip()
        Me._status = New System.Windows.Forms.ToolStripStatusLabel()
        Me._remoteURI = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GbNATSettings = New System.Windows.Forms.GroupBox()
        Me._natType = New System.Windows.Forms.ComboBox()
        Me.LblNatType = New System.Windows.Forms.Label()
        Me._natPassword = New System.Windows.Forms.TextBox()
        Me.LblNatPassword = New System.Windows.Forms.Label()
        Me._natUsername = New System.Windows.Forms.TextBox()
        Me.LblNatUsername = New System.Windows.Forms.Label()
        Me._ice = New System.Windows.Forms.CheckBox()
        Me._btnEnableNat = New System.Windows.Forms.Button()
        Me._natPort = New System.Windows.Forms.TextBox()
        Me.LblNatPort = New System.Windows.Forms.Label()
        Me._natServer = New System.Windows.Forms.TextBox()
        Me.LblNatServer = New System.Windows.Forms.Label()
        Me._gbSIPSettings.SuspendLayout()
        CType(Me._axSIPClientCtl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GbSIPPhone.SuspendLayout()
        Me.SsStatus.SuspendLayout()
        Me.GbNATSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        '_gbSIPSettings
        '
        Me._gbSIPSettings.Controls.Add(Me._userId)
        Me._gbSIPSettings.Controls.Add(Me.LblUserId)
        Me._gbSIPSettings.Controls.Add(Me._btnInitialize)
        Me._gbSIPSettings.Controls.Add(Me._listenPort)
        Me._gbSIPSettings.Controls.Add(Me.LblListenPort)
        Me._gbSIPSettings.Controls.Add(Me._localIP)
        Me._gbSIPSettings.Controls.Add(Me.LblLocalIP)
        Me._gbSIPSettings.Location = New System.Drawing.Point(12, 12)
        Me._gbSIPSettings.Name = "_gbSIPSettings"
        Me._gbSIPSettings.Size = New System.Drawing.Size(556, 74)
        Me._gbSIPSettings.TabIndex = 0
        Me._gbSIPSettings.TabStop = False
        Me._gbSIPSettings.Text = "SIP Settings"
        '
        'settings1
        '
        settings1.ForwardURI = ""
        settings1.ListenPort = ""
        settings1.NatPassword = ""
        settings1.NatPort = ""
        settings1.NatServer = ""
        settings1.NatUsername = ""
        settings1.SettingsKey = ""
        settings1.SipUri = ""
        settings1.UserId = ""
        '
        '_userId
        '
        Me._userId.DataBindings.Add(New System.Windows.Forms.Binding("Text", settings1, "UserId", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me._userId.Location = New System.Drawing.Point(58, 47)
        Me._userId.Name = "_userId"
        Me._userId.Size = New System.Drawing.Size(100, 20)
        Me._userId.TabIndex = 6
        Me._userId.Text = settings1.UserId
        '
        'LblUserId
        '
        Me.LblUserId.AutoSize = True
        Me.LblUserId.Location = New System.Drawing.Point(6, 50)
        Me.LblUserId.Name = "LblUserId"
        Me.LblUserId.Size = New System.Drawing.Size(46, 13)
        Me.LblUserId.TabIndex = 5
        Me.LblUserId.Text = "User ID:"
        '
        '_btnInitialize
        '
        Me._btnInitialize.Location = New System.Drawing.Point(475, 45)
        Me._btnInitialize.Name = "_btnInitialize"
        Me._btnInitialize.Size = New System.Drawing.Size(75, 23)
        Me._btnInitialize.TabIndex = 4
        Me._btnInitialize.Text = "Initialize"
        Me._btnInitialize.UseVisualStyleBackColor = True
        AddHandler Me._btnInitialize.Click, AddressOf Me.BtnInitialize_Click
        '
        '_listenPort
        '
        Me._listenPort.DataBindings.Add(New System.Windows.Forms.Binding("Text", settings1, "ListenPort", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me._listenPort.Location = New System.Drawing.Point(450, 19)
        Me._listenPort.Name = "_listenPort"
        Me._listenPort.Size = New System.Drawing.Size(100, 20)
        Me._listenPort.TabIndex = 3
        Me._listenPort.Text = settings1.ListenPort
        '
        'LblListenPort
        '
        Me.LblListenPort.AutoSize = True
        Me.LblListenPort.Location = New System.Drawing.Point(385, 22)
        Me.LblListenPort.Name = "LblListenPort"
        Me.LblListenPort.Size = New System.Drawing.Size(59, 13)
        Me.LblListenPort.TabIndex = 2
        Me.LblListenPort.Text = "Listen port:"
        '
        '_localIP
        '
        Me._localIP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._localIP.FormattingEnabled = True
        Me._localIP.Location = New System.Drawing.Point(61, 19)
        Me._localIP.Name = "_localIP"
        Me._localIP.Size = New System.Drawing.Size(318, 21)
        Me._localIP.TabIndex = 1
        '
        'LblLocalIP
        '
        Me.LblLocalIP.AutoSize = True
        Me.LblLocalIP.Location = New System.Drawing.Point(6, 22)
        Me.LblLocalIP.Name = "LblLocalIP"
        Me.LblLocalIP.Size = New System.Drawing.Size(49, 13)
        Me.LblLocalIP.TabIndex = 0
        Me.LblLocalIP.Text = "Local IP:"
        '
        '_axSIPClientCtl
        '
        Me._axSIPClientCtl.Enabled = True
        Me._axSIPClientCtl.Location = New System.Drawing.Point(375, 376)
        Me._axSIPClientCtl.Name = "_axSIPClientCtl"
        Me._axSIPClientCtl.OcxState = CType(resources.GetObject("_axSIPClientCtl.OcxState"), System.Windows.Forms.AxHost.State)
        Me._axSIPClientCtl.Size = New System.Drawing.Size(192, 192)
        Me._axSIPClientCtl.TabIndex = 1
        Me._axSIPClientCtl.Visible = False
        AddHandler Me._axSIPClientCtl.OnRedirectFailure, AddressOf Me.AxSIPClientCtl_OnRedirectFailure
        AddHandler Me._axSIPClientCtl.OnStunFailure, AddressOf Me.AxSIPClientCtl_OnStunFailure
        AddHandler Me._axSIPClientCtl.OnAlerting, AddressOf Me.AxSIPClientCtl_OnAlerting
        AddHandler Me._axSIPClientCtl.OnStunSuccess, AddressOf Me.AxSIPClientCtl_OnStunSuccess
        AddHandler Me._axSIPClientCtl.OnPIMIncomingMessage, AddressOf Me.AxSIPClientCtl_OnPIMIncomingMessage
        AddHandler Me._axSIPClientCtl.OnConnected, AddressOf Me.AxSIPClientCtl_OnConnected
        AddHandler Me._axSIPClientCtl.OnTerminatedLine, AddressOf Me.AxSIPClientCtl_OnTerminatedLine
        AddHandler Me._axSIPClientCtl.OnRedirectSuccess, AddressOf Me.AxSIPClientCtl_OnRedirectSuccess
        AddHandler Me._axSIPClientCtl.OnHold, AddressOf Me.AxSIPClientCtl_OnHold
        AddHandler Me._axSIPClientCtl.OnDTMF, AddressOf Me.AxSIPClientCtl_OnDTMF
        AddHandler Me._axSIPClientCtl.OnConnectingLine, AddressOf Me.AxSIPClientCtl_OnConnectingLine
        AddHandler Me._axSIPClientCtl.OnRemoteHold, AddressOf Me.AxSIPClientCtl_OnRemoteHold
        '
        'GbSIPPhone
        '
        Me.GbSIPPhone.Controls.Add(Me.LblFullSipUri)
        Me.GbSIPPhone.Controls.Add(Me._btnPager)
        Me.GbSIPPhone.Controls.Add(Me._incomingCalls)
        Me.GbSIPPhone.Controls.Add(Me.BtnSetForwardURI)
        Me.GbSIPPhone.Controls.Add(Me._forwardURI)
        Me.GbSIPPhone.Controls.Add(Me.LblForwardURI)
        Me.GbSIPPhone.Controls.Add(Me._playRingtone)
        Me.GbSIPPhone.Controls.Add(Me._dnd)
        Me.GbSIPPhone.Controls.Add(Me._btnTransfer)
        Me.GbSIPPhone.Controls.Add(Me._btnHold)
        Me.GbSIPPhone.Controls.Add(Me._btnHangup)
        Me.GbSIPPhone.Controls.Add(Me._btnDial)
        Me.GbSIPPhone.Controls.Add(Me._btnPound)
        Me.GbSIPPhone.Controls.Add(Me._btn0)
        Me.GbSIPPhone.Controls.Add(Me._btnStar)
        Me.GbSIPPhone.Controls.Add(Me._btn9)
        Me.GbSIPPhone.Controls.Add(Me._btn8)
        Me.GbSIPPhone.Controls.Add(Me._btn7)
        Me.GbSIPPhone.Controls.Add(Me._btn6)
        Me.GbSIPPhone.Controls.Add(Me._btn5)
        Me.GbSIPPhone.Controls.Add(Me._btn4)
        Me.GbSIPPhone.Controls.Add(Me._btn3)
        Me.GbSIPPhone.Controls.Add(Me._btn2)
        Me.GbSIPPhone.Controls.Add(Me._btn1)
        Me.GbSIPPhone.Controls.Add(Me._sipUri)
        Me.GbSIPPhone.Location = New System.Drawing.Point(12, 92)
        Me.GbSIPPhone.Name = "GbSIPPhone"
        Me.GbSIPPhone.Size = New System.Drawing.Size(556, 192)
        Me.GbSIPPhone.TabIndex = 4
        Me.GbSIPPhone.TabStop = False
        Me.GbSIPPhone.Text = "SIP Phone"
        '
        'LblFullSipUri
        '
        Me.LblFullSipUri.AutoSize = True
        Me.LblFullSipUri.Location = New System.Drawing.Point(6, 22)
        Me.LblFullSipUri.Name = "LblFullSipUri"
        Me.LblFullSipUri.Size = New System.Drawing.Size(68, 13)
        Me.LblFullSipUri.TabIndex = 25
        Me.LblFullSipUri.Text = "Full SIP URI:"
        '
        '_btnPager
        '
        Me._btnPager.Location = New System.Drawing.Point(192, 103)
        Me._btnPager.Name = "_btnPager"
        Me._btnPager.Size = New System.Drawing.Size(75, 23)
        Me._btnPager.TabIndex = 24
        Me._btnPager.Text = "Pager..."
        Me._btnPager.UseVisualStyleBackColor = True
        AddHandler Me._btnPager.Click, AddressOf Me.BtnPager_Click
        '
        '_incomingCalls
        '
        Me._incomingCalls.CheckBoxes = True
        Me._incomingCalls.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ChConferenced, Me.ChLineNumber, Me._statusHeader, Me._remoteURIHeader})
        Me._incomingCalls.FullRowSelect = True
        Me._incomingCalls.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me._incomingCalls.HideSelection = False
        Me._incomingCalls.Location = New System.Drawing.Point(284, 19)
        Me._incomingCalls.MultiSelect = False
        Me._incomingCalls.Name = "_incomingCalls"
        Me._incomingCalls.Size = New System.Drawing.Size(266, 163)
        Me._incomingCalls.TabIndex = 23
        Me._incomingCalls.UseCompatibleStateImageBehavior = False
        Me._incomingCalls.View = System.Windows.Forms.View.Details
        AddHandler Me._incomingCalls.ItemChecked, AddressOf Me.LvIncomingCalls_ItemChecked
        AddHandler Me._incomingCalls.SelectedIndexChanged, AddressOf Me.LvIncomingCalls_SelectedIndexChanged
        '
        'ChConferenced
        '
        Me.ChConferenced.Text = "Conferenced"
        Me.ChConferenced.Width = 33
        '
        'ChLineNumber
        '
        Me.ChLineNumber.Text = "#"
        Me.ChLineNumber.Width = 19
        '
        '_statusHeader
        '
        Me._statusHeader.Text = "Status"
        Me._statusHeader.Width = 80
        '
        '_remoteURIHeader
        '
        Me._remoteURIHeader.Text = "Remote URI"
        Me._remoteURIHeader.Width = 110
        '
        'BtnSetForwardURI
        '
        Me.BtnSetForwardURI.Location = New System.Drawing.Point(230, 159)
        Me.BtnSetForwardURI.Name = "BtnSetForwardURI"
        Me.BtnSetForwardURI.Size = New System.Drawing.Size(37, 23)
        Me.BtnSetForwardURI.TabIndex = 21
        Me.BtnSetForwardURI.Text = "Set"
        Me.BtnSetForwardURI.UseVisualStyleBackColor = True
        AddHandler Me.BtnSetForwardURI.Click, AddressOf Me.BtnSetForwardURI_Click
        '
        '_forwardURI
        '
        Me._forwardURI.DataBindings.Add(New System.Windows.Forms.Binding("Text", settings1, "ForwardURI", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me._forwardURI.Location = New System.Drawing.Point(80, 161)
        Me._forwardURI.Name = "_forwardURI"
        Me._forwardURI.Size = New System.Drawing.Size(157, 20)
        Me._forwardURI.TabIndex = 20
        Me._forwardURI.Text = settings1.ForwardURI
        '
        'LblForwardURI
        '
        Me.LblForwardURI.AutoSize = True
        Me.LblForwardURI.Location = New System.Drawing.Point(6, 164)
        Me.LblForwardURI.Name = "LblForwardURI"
        Me.LblForwardURI.Size = New System.Drawing.Size(70, 13)
        Me.LblForwardURI.TabIndex = 19
        Me.LblForwardURI.Text = "Forward URI:"
        '
        '_playRingtone
        '
        Me._playRingtone.AutoSize = True
        Me._playRingtone.Location = New System.Drawing.Point(170, 136)
        Me._playRingtone.Name = "_playRingtone"
        Me._playRingtone.Size = New System.Drawing.Size(97, 17)
        Me._playRingtone.TabIndex = 18
        Me._playRingtone.Text = "Play Ringtones"
        Me._playRingtone.UseVisualStyleBackColor = True
        AddHandler Me._playRingtone.CheckedChanged, AddressOf Me.CbPlayRingtone_CheckedChanged
        '
        '_dnd
        '
        Me._dnd.AutoSize = True
        Me._dnd.Location = New System.Drawing.Point(111, 136)
        Me._dnd.Name = "_dnd"
        Me._dnd.Size = New System.Drawing.Size(50, 17)
        Me._dnd.TabIndex = 17
        Me._dnd.Text = "DND"
        Me._dnd.UseVisualStyleBackColor = True
        AddHandler Me._dnd.CheckedChanged, AddressOf Me.CbDND_CheckedChanged
        '
        '_btnTransfer
        '
        Me._btnTransfer.Location = New System.Drawing.Point(192, 74)
        Me._btnTransfer.Name = "_btnTransfer"
        Me._btnTransfer.Size = New System.Drawing.Size(75, 23)
        Me._btnTransfer.TabIndex = 16
        Me._btnTransfer.Text = "Transfer"
        Me._btnTransfer.UseVisualStyleBackColor = True
        AddHandler Me._btnTransfer.Click, AddressOf Me.BtnTransfer_Click
        '
        '_btnHold
        '
        Me._btnHold.Location = New System.Drawing.Point(111, 74)
        Me._btnHold.Name = "_btnHold"
        Me._btnHold.Size = New System.Drawing.Size(75, 23)
        Me._btnHold.TabIndex = 15
        Me._btnHold.Text = "Hold"
        Me._btnHold.UseVisualStyleBackColor = True
        AddHandler Me._btnHold.Click, AddressOf Me.BtnHold_Click
        '
        '_btnHangup
        '
        Me._btnHangup.Location = New System.Drawing.Point(192, 45)
        Me._btnHangup.Name = "_btnHangup"
        Me._btnHangup.Size = New System.Drawing.Size(75, 23)
        Me._btnHangup.TabIndex = 14
        Me._btnHangup.Text = "Hang Up"
        Me._btnHangup.UseVisualStyleBackColor = True
        AddHandler Me._btnHangup.Click, AddressOf Me.BtnHangup_Click
        '
        '_btnDial
        '
        Me._btnDial.Location = New System.Drawing.Point(111, 45)
        Me._btnDial.Name = "_btnDial"
        Me._btnDial.Size = New System.Drawing.Size(75, 23)
        Me._btnDial.TabIndex = 13
        Me._btnDial.Text = "Dial"
        Me._btnDial.UseVisualStyleBackColor = True
        AddHandler Me._btnDial.Click, AddressOf Me.BtnDial_Click
        '
        '_btnPound
        '
        Me._btnPound.Location = New System.Drawing.Point(73, 132)
        Me._btnPound.Name = "_btnPound"
        Me._btnPound.Size = New System.Drawing.Size(26, 23)
        Me._btnPound.TabIndex = 12
        Me._btnPound.Text = "#"
        Me._btnPound.UseVisualStyleBackColor = True
        AddHandler Me._btnPound.Click, AddressOf Me.BtnPound_Click
        '
        '_btn0
        '
        Me._btn0.Location = New System.Drawing.Point(41, 132)
        Me._btn0.Name = "_btn0"
        Me._btn0.Size = New System.Drawing.Size(26, 23)
        Me._btn0.TabIndex = 11
        Me._btn0.Text = "0"
        Me._btn0.UseVisualStyleBackColor = True
        AddHandler Me._btn0.Click, AddressOf Me.Btn0_Click
        '
        '_btnStar
        '
        Me._btnStar.Location = New System.Drawing.Point(9, 132)
        Me._btnStar.Name = "_btnStar"
        Me._btnStar.Size = New System.Drawing.Size(26, 23)
        Me._btnStar.TabIndex = 10
        Me._btnStar.Text = "*"
        Me._btnStar.UseVisualStyleBackColor = True
        AddHandler Me._btnStar.Click, AddressOf Me.BtnStar_Click
        '
        '_btn9
        '
        Me._btn9.Location = New System.Drawing.Point(73, 103)
        Me._btn9.Name = "_btn9"
        Me._btn9.Size = New System.Drawing.Size(26, 23)
        Me._btn9.TabIndex = 9
        Me._btn9.Text = "9"
        Me._btn9.UseVisualStyleBackColor = True
        AddHandler Me._btn9.Click, AddressOf Me.Btn9_Click
        '
        '_btn8
        '
        Me._btn8.Location = New System.Drawing.Point(41, 103)
        Me._btn8.Name = "_btn8"
        Me._btn8.Size = New System.Drawing.Size(26, 23)
        Me._btn8.TabIndex = 8
        Me._btn8.Text = "8"
        Me._btn8.UseVisualStyleBackColor = True
        AddHandler Me._btn8.Click, AddressOf Me.Btn8_Click
        '
        '_btn7
        '
        Me._btn7.Location = New System.Drawing.Point(9, 103)
        Me._btn7.Name = "_btn7"
        Me._btn7.Size = New System.Drawing.Size(26, 23)
        Me._btn7.TabIndex = 7
        Me._btn7.Text = "7"
        Me._btn7.UseVisualStyleBackColor = True
        AddHandler Me._btn7.Click, AddressOf Me.Btn7_Click
        '
        '_btn6
        '
        Me._btn6.Location = New System.Drawing.Point(73, 74)
        Me._btn6.Name = "_btn6"
        Me._btn6.Size = New System.Drawing.Size(26, 23)
        Me._btn6.TabIndex = 6
        Me._btn6.Text = "6"
        Me._btn6.UseVisualStyleBackColor = True
        AddHandler Me._btn6.Click, AddressOf Me.Btn6_Click
        '
        '_btn5
        '
        Me._btn5.Location = New System.Drawing.Point(41, 74)
        Me._btn5.Name = "_btn5"
        Me._btn5.Size = New System.Drawing.Size(26, 23)
        Me._btn5.TabIndex = 5
        Me._btn5.Text = "5"
        Me._btn5.UseVisualStyleBackColor = True
        AddHandler Me._btn5.Click, AddressOf Me.Btn5_Click
        '
        '_btn4
        '
        Me._btn4.Location = New System.Drawing.Point(9, 74)
        Me._btn4.Name = "_btn4"
        Me._btn4.Size = New System.Drawing.Size(26, 23)
        Me._btn4.TabIndex = 4
        Me._btn4.Text = "4"
        Me._btn4.UseVisualStyleBackColor = True
        AddHandler Me._btn4.Click, AddressOf Me.Btn4_Click
        '
        '_btn3
        '
        Me._btn3.Location = New System.Drawing.Point(73, 45)
        Me._btn3.Name = "_btn3"
        Me._btn3.Size = New System.Drawing.Size(26, 23)
        Me._btn3.TabIndex = 3
        Me._btn3.Text = "3"
        Me._btn3.UseVisualStyleBackColor = True
        AddHandler Me._btn3.Click, AddressOf Me.Btn3_Click
        '
        '_btn2
        '
        Me._btn2.Location = New System.Drawing.Point(41, 45)
        Me._btn2.Name = "_btn2"
        Me._btn2.Size = New System.Drawing.Size(26, 23)
        Me._btn2.TabIndex = 2
        Me._btn2.Text = "2"
        Me._btn2.UseVisualStyleBackColor = True
        AddHandler Me._btn2.Click, AddressOf Me.Btn2_Click
        '
        '_btn1
        '
        Me._btn1.Location = New System.Drawing.Point(9, 45)
        Me._btn1.Name = "_btn1"
        Me._btn1.Size = New System.Drawing.Size(26, 23)
        Me._btn1.TabIndex = 1
        Me._btn1.Text = "1"
        Me._btn1.UseVisualStyleBackColor = True
        AddHandler Me._btn1.Click, AddressOf Me.Btn1_Click
        '
        '_sipUri
        '
        Me._sipUri.DataBindings.Add(New System.Windows.Forms.Binding("Text", settings1, "SipUri", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me._sipUri.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me._sipUri.Location = New System.Drawing.Point(73, 19)
        Me._sipUri.Name = "_sipUri"
        Me._sipUri.Size = New System.Drawing.Size(194, 20)
        Me._sipUri.TabIndex = 0
        Me._sipUri.Text = settings1.SipUri
        '
        'SsStatus
        '
        Me.SsStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._status, Me._remoteURI})
        Me.SsStatus.Location = New System.Drawing.Point(0, 381)
        Me.SsStatus.Name = "SsStatus"
        Me.SsStatus.ShowItemToolTips = True
        Me.SsStatus.Size = New System.Drawing.Size(579, 22)
        Me.SsStatus.TabIndex = 12
        '
        '_status
        '
        Me._status.Name = "_status"
        Me._status.Size = New System.Drawing.Size(80, 17)
        Me._status.Text = "Not initialized"
        '
        '_remoteURI
        '
        Me._remoteURI.Name = "_remoteURI"
        Me._remoteURI.Size = New System.Drawing.Size(0, 17)
        '
        'GbNATSettings
        '
        Me.GbNATSettings.Controls.Add(Me._natType)
        Me.GbNATSettings.Controls.Add(Me.LblNatType)
        Me.GbNATSettings.Controls.Add(Me._natPassword)
        Me.GbNATSettings.Controls.Add(Me.LblNatPassword)
        Me.GbNATSettings.Controls.Add(Me._natUsername)
        Me.GbNATSettings.Controls.Add(Me.LblNatUsername)
        Me.GbNATSettings.Controls.Add(Me._ice)
        Me.GbNATSettings.Controls.Add(Me._btnEnableNat)
        Me.GbNATSettings.Controls.Add(Me._natPort)
        Me.GbNATSettings.Controls.Add(Me.LblNatPort)
        Me.GbNATSettings.Controls.Add(Me._natServer)
        Me.GbNATSettings.Controls.Add(Me.LblNatServer)
        Me.GbNATSettings.Location = New System.Drawing.Point(12, 290)
        Me.GbNATSettings.Name = "GbNATSettings"
        Me.GbNATSettings.Size = New System.Drawing.Size(556, 80)
        Me.GbNATSettings.TabIndex = 13
        Me.GbNATSettings.TabStop = False
        Me.GbNATSettings.Text = "NAT Settings"
        '
        '_natType
        '
        Me._natType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._natType.FormattingEnabled = True
        Me._natType.Items.AddRange(New Object() {"STUN", "TURN"})
        Me._natType.Location = New System.Drawing.Point(417, 19)
        Me._natType.Name = "_natType"
        Me._natType.Size = New System.Drawing.Size(133, 21)
        Me._natType.TabIndex = 11
        AddHandler Me._natType.SelectedIndexChanged, AddressOf Me.CbNatType_SelectedIndexChanged
        '
        'LblNatType
        '
        Me.LblNatType.AutoSize = True
        Me.LblNatType.Location = New System.Drawing.Point(377, 22)
        Me.LblNatType.Name = "LblNatType"
        Me.LblNatType.Size = New System.Drawing.Size(34, 13)
        Me.LblNatType.TabIndex = 10
        Me.LblNatType.Text = "Type:"
        '
        '_natPassword
        '
        Me._natPassword.DataBindings.Add(New System.Windows.Forms.Binding("Text", settings1, "NatPassword", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me._natPassword.Location = New System.Drawing.Point(253, 51)
        Me._natPassword.Name = "_natPassword"
        Me._natPassword.PasswordChar = "*"c
        Me._natPassword.Size = New System.Drawing.Size(115, 20)
        Me._natPassword.TabIndex = 9
        Me._natPassword.Text = settings1.NatPassword
        '
        'LblNatPassword
        '
        Me.LblNatPassword.AutoSize = True
        Me.LblNatPassword.Location = New System.Drawing.Point(189, 54)
        Me.LblNatPassword.Name = "LblNatPassword"
        Me.LblNatPassword.Size = New System.Drawing.Size(56, 13)
        Me.LblNatPassword.TabIndex = 8
        Me.LblNatPassword.Text = "Password:"
        '
        '_natUsername
        '
        Me._natUsername.DataBindings.Add(New System.Windows.Forms.Binding("Text", settings1, "NatUsername", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me._natUsername.Location = New System.Drawing.Point(253, 19)
        Me._natUsername.Name = "_natUsername"
        Me._natUsername.Size = New System.Drawing.Size(115, 20)
        Me._natUsername.TabIndex = 7
        Me._natUsername.Text = settings1.NatUsername
        '
        'LblNatUsername
        '
        Me.LblNatUsername.AutoSize = True
        Me.LblNatUsername.Location = New System.Drawing.Point(189, 22)
        Me.LblNatUsername.Name = "LblNatUsername"
        Me.LblNatUsername.Size = New System.Drawing.Size(58, 13)
        Me.LblNatUsername.TabIndex = 6
        Me.LblNatUsername.Text = "Username:"
        '
        '_ice
        '
        Me._ice.AutoSize = True
        Me._ice.Location = New System.Drawing.Point(380, 50)
        Me._ice.Name = "_ice"
        Me._ice.Size = New System.Drawing.Size(43, 17)
        Me._ice.TabIndex = 5
        Me._ice.Text = "ICE"
        Me._ice.UseVisualStyleBackColor = True
        AddHandler Me._ice.CheckedChanged, AddressOf Me.CbICE_CheckedChanged
        '
        '_btnEnableNat
        '
        Me._btnEnableNat.Location = New System.Drawing.Point(475, 46)
        Me._btnEnableNat.Name = "_btnEnableNat"
        Me._btnEnableNat.Size = New System.Drawing.Size(75, 23)
        Me._btnEnableNat.TabIndex = 4
        Me._btnEnableNat.Text = "Disable"
        Me._btnEnableNat.UseVisualStyleBackColor = True
        AddHandler Me._btnEnableNat.Click, AddressOf Me.BtnEnableNat_Click
        '
        '_natPort
        '
        Me._natPort.DataBindings.Add(New System.Windows.Forms.Binding("Text", settings1, "NatPort", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me._natPort.Location = New System.Drawing.Point(60, 51)
        Me._natPort.Name = "_natPort"
        Me._natPort.Size = New System.Drawing.Size(117, 20)
        Me._natPort.TabIndex = 3
        Me._natPort.Text = settings1.NatPort
        '
        'LblNatPort
        '
        Me.LblNatPort.AutoSize = True
        Me.LblNatPort.Location = New System.Drawing.Point(6, 54)
        Me.LblNatPort.Name = "LblNatPort"
        Me.LblNatPort.Size = New System.Drawing.Size(29, 13)
        Me.LblNatPort.TabIndex = 2
        Me.LblNatPort.Text = "Port:"
        '
        '_natServer
        '
        Me._natServer.DataBindings.Add(New System.Windows.Forms.Binding("Text", settings1, "NatServer", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me._natServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me._natServer.Location = New System.Drawing.Point(60, 22)
        Me._natServer.Name = "_natServer"
        Me._natServer.Size = New System.Drawing.Size(117, 20)
        Me._natServer.TabIndex = 1
        Me._natServer.Text = settings1.NatServer
        AddHandler Me._natServer.TextChanged, AddressOf Me.TbNatServer_TextChanged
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
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(579, 403)
        Me.Controls.Add(Me.GbNATSettings)
        Me.Controls.Add(Me.SsStatus)
        Me.Controls.Add(Me.GbSIPPhone)
        Me.Controls.Add(Me._axSIPClientCtl)
        Me.Controls.Add(Me._gbSIPSettings)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.Text = "SIP Client SDK C# P2P Demo [www.sipsdk.example]"
        AddHandler Me.FormClosing, AddressOf Me.MainForm_FormClosing
        Me._gbSIPSettings.ResumeLayout(False)
        Me._gbSIPSettings.PerformLayout()
        CType(Me._axSIPClientCtl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GbSIPPhone.ResumeLayout(False)
        Me.GbSIPPhone.PerformLayout()
        Me.SsStatus.ResumeLayout(False)
        Me.SsStatus.PerformLayout()
        Me.GbNATSettings.ResumeLayout(False)
        Me.GbNATSettings.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend _gbSIPSettings As System.Windows.Forms.GroupBox
    Friend LblLocalIP As System.Windows.Forms.Label
    Friend _axSIPClientCtl As AxSIPActiveXLib.AxSIPClientCtl
    Friend _localIP As System.Windows.Forms.ComboBox
    Friend LblListenPort As System.Windows.Forms.Label
    Friend _listenPort As System.Windows.Forms.TextBox
    Friend _btnInitialize As System.Windows.Forms.Button
    Friend GbSIPPhone As System.Windows.Forms.GroupBox
    Friend _btnPager As System.Windows.Forms.Button
    Friend _incomingCalls As System.Windows.Forms.ListView
    Friend ChConferenced As System.Windows.Forms.ColumnHeader
    Friend ChLineNumber As System.Windows.Forms.ColumnHeader
    Friend _statusHeader As System.Windows.Forms.ColumnHeader
    Friend _remoteURIHeader As System.Windows.Forms.ColumnHeader
    Friend BtnSetForwardURI As System.Windows.Forms.Button
    Friend _forwardURI As System.Windows.Forms.TextBox
    Friend LblForwardURI As System.Windows.Forms.Label
    Friend _playRingtone As System.Windows.Forms.CheckBox
    Friend _dnd As System.Windows.Forms.CheckBox
    Friend _btnTransfer As System.Windows.Forms.Button
    Friend _btnHold As System.Windows.Forms.Button
    Friend _btnHangup As System.Windows.Forms.Button
    Friend _btnDial As System.Windows.Forms.Button
    Friend _btnPound As System.Windows.Forms.Button
    Friend _btn0 As System.Windows.Forms.Button
    Friend _btnStar As System.Windows.Forms.Button
    Friend _btn9 As System.Windows.Forms.Button
    Friend _btn8 As System.Windows.Forms.Button
    Friend _btn7 As System.Windows.Forms.Button
    Friend _btn6 As System.Windows.Forms.Button
    Friend _btn5 As System.Windows.Forms.Button
    Friend _btn4 As System.Windows.Forms.Button
    Friend _btn3 As System.Windows.Forms.Button
    Friend _btn2 As System.Windows.Forms.Button
    Friend _btn1 As System.Windows.Forms.Button
    Friend _sipUri As System.Windows.Forms.TextBox
    Friend SsStatus As System.Windows.Forms.StatusStrip
    Friend _status As System.Windows.Forms.ToolStripStatusLabel
    Friend _remoteURI As System.Windows.Forms.ToolStripStatusLabel
    Friend GbNATSettings As System.Windows.Forms.GroupBox
    Friend _natType As System.Windows.Forms.ComboBox
    Friend LblNatType As System.Windows.Forms.Label
    Friend _natPassword As System.Windows.Forms.TextBox
    Friend LblNatPassword As System.Windows.Forms.Label
    Friend _natUsername As System.Windows.Forms.TextBox
    Friend LblNatUsername As System.Windows.Forms.Label
    Friend _ice As System.Windows.Forms.CheckBox
    Friend _btnEnableNat As System.Windows.Forms.Button
    Friend _natPort As System.Windows.Forms.TextBox
    Friend LblNatPort As System.Windows.Forms.Label
    Friend _natServer As System.Windows.Forms.TextBox
    Friend LblNatServer As System.Windows.Forms.Label
    Friend _userId As System.Windows.Forms.TextBox
    Friend LblUserId As System.Windows.Forms.Label
    Friend LblFullSipUri As System.Windows.Forms.Label
End Class
