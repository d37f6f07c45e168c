<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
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
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.GbSIPSettings = New System.Windows.Forms.GroupBox
        Me.TbUserId = New System.Windows.Forms.TextBox
        Me.LblUserId = New System.Windows.Forms.Label
        Me.BtnInitialize = New System.Windows.Forms.Button
        Me.TbListenPort = New System.Windows.Forms.TextBox
        Me.LblListenPort = New System.Windows.Forms.Label
        Me.CbLocalIP = New System.Windows.Forms.ComboBox
        Me.LblLocalIP = New System.Windows.Forms.Label
        Me.AxSIPClientCtl = New AxSIPActiveXLib.AxSIPClientCtl
        Me.GbSIPPhone = New System.Windows.Forms.GroupBox
        Me.BtnPager = New System.Windows.Forms.Button
        Me.LvIncomingCalls = New System.Windows.Forms.ListView
        Me.ChConferenced = New System.Windows.Forms.ColumnHeader
        Me.ChLineNumber = New System.Windows.Forms.ColumnHeader
        Me.ChStatus = New System.Windows.Forms.ColumnHeader
        Me.ChRemoteURI = New System.Windows.Forms.ColumnHeader
        Me.BtnSetForwardURI = New System.Windows.Forms.Button
        Me.TbForwardURI = New System.Windows.Forms.TextBox
        Me.LblForwardURI = New System.Windows.Forms.Label
        Me.CbPlayRingtone = New System.Windows.Forms.CheckBox
        Me.CbDND = New System.Windows.Forms.CheckBox
        Me.BtnTransfer = New System.Windows.Forms.Button
        Me.BtnHold = New System.Windows.Forms.Button
        Me.BtnHangup = New System.Windows.Forms.Button
        Me.BtnDial = New System.Windows.Forms.Button
        Me.BtnPound = New System.Windows.Forms.Button
        Me.Btn0 = New System.Windows.Forms.Button
        Me.BtnStar = New System.Windows.Forms.Button
        Me.Btn9 = New System.Windows.Forms.Button
        Me.Btn8 = New System.Windows.Forms.Button
        Me.Btn7 = New System.Windows.Forms.Button
        Me.Btn6 = New System.Windows.Forms.Button
        Me.Btn5 = New System.Windows.Forms.Button
        Me.Btn4 = New System.Windows.Forms.Button
        Me.Btn3 = New System.Windows.Forms.Button
        Me.Btn2 = New System.Windows.Forms.Button
        Me.Btn1 = New System.Windows.Forms.Button
        Me.TbSipUri = New System.Windows.Forms.TextBox
        Me.SsStatus = New System.Windows.Forms.StatusStrip
        Me.TsslStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.TsslRemoteURI = New System.Windows.Forms.ToolStripStatusLabel
        Me.GbNATSettings = New System.Windows.Forms.GroupBox
        Me.CbNatType = New System.Windows.Forms.ComboBox
        Me.LblNatType = New System.Windows.Forms.Label
        Me.TbNatPassword = New System.Windows.Forms.TextBox
        Me.LblNatPassword = New System.Windows.Forms.Label
        Me.TbNatUsername = New System.Windows.Forms.TextBox
        Me.LblNatUsername = New System.Windows.Forms.Label
        Me.CbICE = New System.Windows.Forms.CheckBox
        Me.BtnEnableNat = New System.Windows.Forms.Button
        Me.TbNatPort = New System.Windows.Forms.TextBox
        Me.LblNatPort = New System.Windows.Forms.Label
        Me.TbNatServer = New System.Windows.Forms.TextBox
        Me.LblNatServer = New System.Windows.Forms.Label
        Me.LblFullSipUri = New System.Windows.Forms.Label
        Me.GbSIPSettings.SuspendLayout()
        CType(Me.AxSIPClientCtl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GbSIPPhone.SuspendLayout()
        Me.SsStatus.SuspendLayout()
        Me.GbNATSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'GbSIPSettings
        '
        Me.GbSIPSettings.Controls.Add(Me.TbUserId)
        Me.GbSIPSettings.Controls.Add(Me.LblUserId)
        Me.GbSIPSettings.Controls.Add(Me.BtnInitialize)
        Me.GbSIPSettings.Controls.Add(Me.TbListenPort)
        Me.GbSIPSettings.Controls.Add(Me.LblListenPort)
        Me.GbSIPSettings.Controls.Add(Me.CbLocalIP)
        Me.GbSIPSettings.Controls.Add(Me.LblLocalIP)
        Me.GbSIPSettings.Location = New System.Drawing.Point(12, 12)
        Me.GbSIPSettings.Name = "GbSIPSettings"
        Me.GbSIPSettings.Size = New System.Drawing.Size(556, 74)
        Me.GbSIPSettings.TabIndex = 0
        Me.GbSIPSettings.TabStop = False
        Me.GbSIPSettings.Text = "SIP Settings"
        '
        'TbUserId
        '
        Me.TbUserId.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "UserId", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TbUserId.Location = New System.Drawing.Point(58, 47)
        Me.TbUserId.Name = "TbUserId"
        Me.TbUserId.Size = New System.Drawing.Size(100, 20)
        Me.TbUserId.TabIndex = 6
        Me.TbUserId.Text = My.MySettings.Default.UserId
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
        'BtnInitialize
        '
        Me.BtnInitialize.Location = New System.Drawing.Point(475, 45)
        Me.BtnInitialize.Name = "BtnInitialize"
        Me.BtnInitialize.Size = New System.Drawing.Size(75, 23)
        Me.BtnInitialize.TabIndex = 4
        Me.BtnInitialize.Text = "Initialize"
        Me.BtnInitialize.UseVisualStyleBackColor = True
        '
        'TbListenPort
        '
        Me.TbListenPort.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "ListenPort", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TbListenPort.Location = New System.Drawing.Point(450, 19)
        Me.TbListenPort.Name = "TbListenPort"
        Me.TbListenPort.Size = New System.Drawing.Size(100, 20)
        Me.TbListenPort.TabIndex = 3
        Me.TbListenPort.Text = My.MySettings.Default.ListenPort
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
        'CbLocalIP
        '
        Me.CbLocalIP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbLocalIP.FormattingEnabled = True
        Me.CbLocalIP.Location = New System.Drawing.Point(61, 19)
        Me.CbLocalIP.Name = "CbLocalIP"
        Me.CbLocalIP.Size = New System.Drawing.Size(318, 21)
        Me.CbLocalIP.TabIndex = 1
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
        'AxSIPClientCtl
        '
        Me.AxSIPClientCtl.Enabled = True
        Me.AxSIPClientCtl.Location = New System.Drawing.Point(375, 376)
        Me.AxSIPClientCtl.Name = "AxSIPClientCtl"
        Me.AxSIPClientCtl.OcxState = CType(resources.GetObject("AxSIPClientCtl.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxSIPClientCtl.Size = New System.Drawing.Size(192, 192)
        Me.AxSIPClientCtl.TabIndex = 1
        Me.AxSIPClientCtl.Visible = False
        '
        'GbSIPPhone
        '
        Me.GbSIPPhone.Controls.Add(Me.LblFullSipUri)
        Me.GbSIPPhone.Controls.Add(Me.BtnPager)
        Me.GbSIPPhone.Controls.Add(Me.LvIncomingCalls)
        Me.GbSIPPhone.Controls.Add(Me.BtnSetForwardURI)
        Me.GbSIPPhone.Controls.Add(Me.TbForwardURI)
        Me.GbSIPPhone.Controls.Add(Me.LblForwardURI)
        Me.GbSIPPhone.Controls.Add(Me.CbPlayRingtone)
        Me.GbSIPPhone.Controls.Add(Me.CbDND)
        Me.GbSIPPhone.Controls.Add(Me.BtnTransfer)
        Me.GbSIPPhone.Controls.Add(Me.BtnHold)
        Me.GbSIPPhone.Controls.Add(Me.BtnHangup)
        Me.GbSIPPhone.Controls.Add(Me.BtnDial)
        Me.GbSIPPhone.Controls.Add(Me.BtnPound)
        Me.GbSIPPhone.Controls.Add(Me.Btn0)
        Me.GbSIPPhone.Controls.Add(Me.BtnStar)
        Me.GbSIPPhone.Controls.Add(Me.Btn9)
        Me.GbSIPPhone.Controls.Add(Me.Btn8)
        Me.GbSIPPhone.Controls.Add(Me.Btn7)
        Me.GbSIPPhone.Controls.Add(Me.Btn6)
        Me.GbSIPPhone.Controls.Add(Me.Btn5)
        Me.GbSIPPhone.Controls.Add(Me.Btn4)
        Me.GbSIPPhone.Controls.Add(Me.Btn3)
        Me.GbSIPPhone.Controls.Add(Me.Btn2)
        Me.GbSIPPhone.Controls.Add(Me.Btn1)
        Me.GbSIPPhone.Controls.Add(Me.TbSipUri)
        Me.GbSIPPhone.Location = New System.Drawing.Point(12, 92)
        Me.GbSIPPhone.Name = "GbSIPPhone"
        Me.GbSIPPhone.Size = New System.Drawing.Size(556, 192)
        Me.GbSIPPhone.TabIndex = 4
        Me.GbSIPPhone.TabStop = False
        Me.GbSIPPhone.Text = "SIP Phone"
        '
        'BtnPager
        '
        Me.BtnPager.Location = New System.Drawing.Point(192, 103)
        Me.BtnPager.Name = "BtnPager"
        Me.BtnPager.Size = New System.Drawing.Size(75, 23)
        Me.BtnPager.TabIndex = 24
        Me.BtnPager.Text = "Pager..."
        Me.BtnPager.UseVisualStyleBackColor = True
        '
        'LvIncomingCalls
        '
        Me.LvIncomingCalls.CheckBoxes = True
        Me.LvIncomingCalls.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ChConferenced, Me.ChLineNumber, Me.ChStatus, Me.ChRemoteURI})
        Me.LvIncomingCalls.FullRowSelect = True
        Me.LvIncomingCalls.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.LvIncomingCalls.HideSelection = False
        Me.LvIncomingCalls.Location = New System.Drawing.Point(284, 19)
        Me.LvIncomingCalls.MultiSelect = False
        Me.LvIncomingCalls.Name = "LvIncomingCalls"
        Me.LvIncomingCalls.Size = New System.Drawing.Size(266, 163)
        Me.LvIncomingCalls.TabIndex = 23
        Me.LvIncomingCalls.UseCompatibleStateImageBehavior = False
        Me.LvIncomingCalls.View = System.Windows.Forms.View.Details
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
        'ChStatus
        '
        Me.ChStatus.Text = "Status"
        Me.ChStatus.Width = 80
        '
        'ChRemoteURI
        '
        Me.ChRemoteURI.Text = "Remote URI"
        Me.ChRemoteURI.Width = 110
        '
        'BtnSetForwardURI
        '
        Me.BtnSetForwardURI.Location = New System.Drawing.Point(230, 159)
        Me.BtnSetForwardURI.Name = "BtnSetForwardURI"
        Me.BtnSetForwardURI.Size = New System.Drawing.Size(37, 23)
        Me.BtnSetForwardURI.TabIndex = 21
        Me.BtnSetForwardURI.Text = "Set"
        Me.BtnSetForwardURI.UseVisualStyleBackColor = True
        '
        'TbForwardURI
        '
        Me.TbForwardURI.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "ForwardURI", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TbForwardURI.Location = New System.Drawing.Point(80, 161)
        Me.TbForwardURI.Name = "TbForwardURI"
        Me.TbForwardURI.Size = New System.Drawing.Size(157, 20)
        Me.TbForwardURI.TabIndex = 20
        Me.TbForwardURI.Text = My.MySettings.Default.ForwardURI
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
        'CbPlayRingtone
        '
        Me.CbPlayRingtone.AutoSize = True
        Me.CbPlayRingtone.Location = New System.Drawing.Point(170, 136)
        Me.CbPlayRingtone.Name = "CbPlayRingtone"
        Me.CbPlayRingtone.Size = New System.Drawing.Size(97, 17)
        Me.CbPlayRingtone.TabIndex = 18
        Me.CbPlayRingtone.Text = "Play Ringtones"
        Me.CbPlayRingtone.UseVisualStyleBackColor = True
        '
        'CbDND
        '
        Me.CbDND.AutoSize = True
        Me.CbDND.Location = New System.Drawing.Point(111, 136)
        Me.CbDND.Name = "CbDND"
        Me.CbDND.Size = New System.Drawing.Size(50, 17)
        Me.CbDND.TabIndex = 17
        Me.CbDND.Text = "DND"
        Me.CbDND.UseVisualStyleBackColor = True
        '
        'BtnTransfer
        '
        Me.BtnTransfer.Location = New System.Drawing.Point(192, 74)
        Me.BtnTransfer.Name = "BtnTransfer"
        Me.BtnTransfer.Size = New System.Drawing.Size(75, 23)
        Me.BtnTransfer.TabIndex = 16
        Me.BtnTransfer.Text = "Transfer"
        Me.BtnTransfer.UseVisualStyleBackColor = True
        '
        'BtnHold
        '
        Me.BtnHold.Location = New System.Drawing.Point(111, 74)
        Me.BtnHold.Name = "BtnHold"
        Me.BtnHold.Size = New System.Drawing.Size(75, 23)
        Me.BtnHold.TabIndex = 15
        Me.BtnHold.Text = "Hold"
        Me.BtnHold.UseVisualStyleBackColor = True
        '
        'BtnHangup
        '
        Me.BtnHangup.Location = New System.Drawing.Point(192, 45)
        Me.BtnHangup.Name = "BtnHangup"
        Me.BtnHangup.Size = New System.Drawing.Size(75, 23)
        Me.BtnHangup.TabIndex = 14
        Me.BtnHangup.Text = "Hang Up"
        Me.BtnHangup.UseVisualStyleBackColor = True
        '
        'BtnDial
        '
        Me.BtnDial.Location = New System.Drawing.Point(111, 45)
        Me.BtnDial.Name = "BtnDial"
        Me.BtnDial.Size = New System.Drawing.Size(75, 23)
        Me.BtnDial.TabIndex = 13
        Me.BtnDial.Text = "Dial"
        Me.BtnDial.UseVisualStyleBackColor = True
        '
        'BtnPound
        '
        Me.BtnPound.Location = New System.Drawing.Point(73, 132)
        Me.BtnPound.Name = "BtnPound"
        Me.BtnPound.Size = New System.Drawing.Size(26, 23)
        Me.BtnPound.TabIndex = 12
        Me.BtnPound.Text = "#"
        Me.BtnPound.UseVisualStyleBackColor = True
        '
        'Btn0
        '
        Me.Btn0.Location = New System.Drawing.Point(41, 132)
        Me.Btn0.Name = "Btn0"
        Me.Btn0.Size = New System.Drawing.Size(26, 23)
        Me.Btn0.TabIndex = 11
        Me.Btn0.Text = "0"
        Me.Btn0.UseVisualStyleBackColor = True
        '
        'BtnStar
        '
        Me.BtnStar.Location = New System.Drawing.Point(9, 132)
        Me.BtnStar.Name = "BtnStar"
        Me.BtnStar.Size = New System.Drawing.Size(26, 23)
        Me.BtnStar.TabIndex = 10
        Me.BtnStar.Text = "*"
        Me.BtnStar.UseVisualStyleBackColor = True
        '
        'Btn9
        '
        Me.Btn9.Location = New System.Drawing.Point(73, 103)
        Me.Btn9.Name = "Btn9"
        Me.Btn9.Size = New System.Drawing.Size(26, 23)
        Me.Btn9.TabIndex = 9
        Me.Btn9.Text = "9"
        Me.Btn9.UseVisualStyleBackColor = True
        '
        'Btn8
        '
        Me.Btn8.Location = New System.Drawing.Point(41, 103)
        Me.Btn8.Name = "Btn8"
        Me.Btn8.Size = New System.Drawing.Size(26, 23)
        Me.Btn8.TabIndex = 8
        Me.Btn8.Text = "8"
        Me.Btn8.UseVisualStyleBackColor = True
        '
        'Btn7
        '
        Me.Btn7.Location = New System.Drawing.Point(9, 103)
        Me.Btn7.Name = "Btn7"
        Me.Btn7.Size = New System.Drawing.Size(26, 23)
        Me.Btn7.TabIndex = 7
        Me.Btn7.Text = "7"
        Me.Btn7.UseVisualStyleBackColor = True
        '
        'Btn6
        '
        Me.Btn6.Location = New System.Drawing.Point(73, 74)
        Me.Btn6.Name = "Btn6"
        Me.Btn6.Size = New System.Drawing.Size(26, 23)
        Me.Btn6.TabIndex = 6
        Me.Btn6.Text = "6"
        Me.Btn6.UseVisualStyleBackColor = True
        '
        'Btn5
        '
        Me.Btn5.Location = New System.Drawing.Point(41, 74)
        Me.Btn5.Name = "Btn5"
        Me.Btn5.Size = New System.Drawing.Size(26, 23)
        Me.Btn5.TabIndex = 5
        Me.Btn5.Text = "5"
        Me.Btn5.UseVisualStyleBackColor = True
        '
        'Btn4
        '
        Me.Btn4.Location = New System.Drawing.Point(9, 74)
        Me.Btn4.Name = "Btn4"
        Me.Btn4.Size = New System.Drawing.Size(26, 23)
        Me.Btn4.TabIndex = 4
        Me.Btn4.Text = "4"
        Me.Btn4.UseVisualStyleBackColor = True
        '
        'Btn3
        '
        Me.Btn3.Location = New System.Drawing.Point(73, 45)
        Me.Btn3.Name = "Btn3"
        Me.Btn3.Size = New System.Drawing.Size(26, 23)
        Me.Btn3.TabIndex = 3
        Me.Btn3.Text = "3"
        Me.Btn3.UseVisualStyleBackColor = True
        '
        'Btn2
        '
        Me.Btn2.Location = New System.Drawing.Point(41, 45)
        Me.Btn2.Name = "Btn2"
        Me.Btn2.Size = New System.Drawing.Size(26, 23)
        Me.Btn2.TabIndex = 2
        Me.Btn2.Text = "2"
        Me.Btn2.UseVisualStyleBackColor = True
        '
        'Btn1
        '
        Me.Btn1.Location = New System.Drawing.Point(9, 45)
        Me.Btn1.Name = "Btn1"
        Me.Btn1.Size = New System.Drawing.Size(26, 23)
        Me.Btn1.TabIndex = 1
        Me.Btn1.Text = "1"
        Me.Btn1.UseVisualStyleBackColor = True
        '
        'TbSipUri
        '
        Me.TbSipUri.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "SipUri", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TbSipUri.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TbSipUri.Location = New System.Drawing.Point(73, 19)
        Me.TbSipUri.Name = "TbSipUri"
        Me.TbSipUri.Size = New System.Drawing.Size(194, 20)
        Me.TbSipUri.TabIndex = 0
        Me.TbSipUri.Text = My.MySettings.Default.SipUri
        '
        'SsStatus
        '
        Me.SsStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TsslStatus, Me.TsslRemoteURI})
        Me.SsStatus.Location = New System.Drawing.Point(0, 381)
        Me.SsStatus.Name = "SsStatus"
        Me.SsStatus.ShowItemToolTips = True
        Me.SsStatus.Size = New System.Drawing.Size(579, 22)
        Me.SsStatus.TabIndex = 12
        '
        'TsslStatus
        '
        Me.TsslStatus.Name = "TsslStatus"
        Me.TsslStatus.Size = New System.Drawing.Size(80, 17)
        Me.TsslStatus.Text = "Not initialized"
        '
        'TsslRemoteURI
        '
        Me.TsslRemoteURI.Name = "TsslRemoteURI"
        Me.TsslRemoteURI.Size = New System.Drawing.Size(0, 17)
        '
        'GbNATSettings
        '
        Me.GbNATSettings.Controls.Add(Me.CbNatType)
        Me.GbNATSettings.Controls.Add(Me.LblNatType)
        Me.GbNATSettings.Controls.Add(Me.TbNatPassword)
        Me.GbNATSettings.Controls.Add(Me.LblNatPassword)
        Me.GbNATSettings.Controls.Add(Me.TbNatUsername)
        Me.GbNATSettings.Controls.Add(Me.LblNatUsername)
        Me.GbNATSettings.Controls.Add(Me.CbICE)
        Me.GbNATSettings.Controls.Add(Me.BtnEnableNat)
        Me.GbNATSettings.Controls.Add(Me.TbNatPort)
        Me.GbNATSettings.Controls.Add(Me.LblNatPort)
        Me.GbNATSettings.Controls.Add(Me.TbNatServer)
        Me.GbNATSettings.Controls.Add(Me.LblNatServer)
        Me.GbNATSettings.Location = New System.Drawing.Point(12, 290)
        Me.GbNATSettings.Name = "GbNATSettings"
        Me.GbNATSettings.Size = New System.Drawing.Size(556, 80)
        Me.GbNATSettings.TabIndex = 13
        Me.GbNATSettings.TabStop = False
        Me.GbNATSettings.Text = "NAT Settings"
        '
        'CbNatType
        '
        Me.CbNatType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbNatType.FormattingEnabled = True
        Me.CbNatType.Items.AddRange(New Object() {"STUN", "TURN"})
        Me.CbNatType.Location = New System.Drawing.Point(417, 19)
        Me.CbNatType.Name = "CbNatType"
        Me.CbNatType.Size = New System.Drawing.Size(133, 21)
        Me.CbNatType.TabIndex = 11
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
        'TbNatPassword
        '
        Me.TbNatPassword.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "NatPassword", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TbNatPassword.Location = New System.Drawing.Point(253, 51)
        Me.TbNatPassword.Name = "TbNatPassword"
        Me.TbNatPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TbNatPassword.Size = New System.Drawing.Size(115, 20)
        Me.TbNatPassword.TabIndex = 9
        Me.TbNatPassword.Text = My.MySettings.Default.NatPassword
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
        'TbNatUsername
        '
        Me.TbNatUsername.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "NatUsername", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TbNatUsername.Location = New System.Drawing.Point(253, 19)
        Me.TbNatUsername.Name = "TbNatUsername"
        Me.TbNatUsername.Size = New System.Drawing.Size(115, 20)
        Me.TbNatUsername.TabIndex = 7
        Me.TbNatUsername.Text = My.MySettings.Default.NatUsername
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
        'CbICE
        '
        Me.CbICE.AutoSize = True
        Me.CbICE.Location = New System.Drawing.Point(380, 50)
        Me.CbICE.Name = "CbICE"
        Me.CbICE.Size = New System.Drawing.Size(43, 17)
        Me.CbICE.TabIndex = 5
        Me.CbICE.Text = "ICE"
        Me.CbICE.UseVisualStyleBackColor = True
        '
        'BtnEnableNat
        '
        Me.BtnEnableNat.Location = New System.Drawing.Point(475, 46)
        Me.BtnEnableNat.Name = "BtnEnableNat"
        Me.BtnEnableNat.Size = New System.Drawing.Size(75, 23)
        Me.BtnEnableNat.TabIndex = 4
        Me.BtnEnableNat.Text = "Disable"
        Me.BtnEnableNat.UseVisualStyleBackColor = True
        '
        'TbNatPort
        '
        Me.TbNatPort.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "NatPort", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TbNatPort.Location = New System.Drawing.Point(60, 51)
        Me.TbNatPort.Name = "TbNatPort"
        Me.TbNatPort.Size = New System.Drawing.Size(117, 20)
        Me.TbNatPort.TabIndex = 3
        Me.TbNatPort.Text = My.MySettings.Default.NatPort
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
        'TbNatServer
        '
        Me.TbNatServer.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "NatServer", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TbNatServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TbNatServer.Location = New System.Drawing.Point(60, 22)
        Me.TbNatServer.Name = "TbNatServer"
        Me.TbNatServer.Size = New System.Drawing.Size(117, 20)
        Me.TbNatServer.TabIndex = 1
        Me.TbNatServer.Text = My.MySettings.Default.NatServer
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
        'LblFullSipUri
        '
        Me.LblFullSipUri.AutoSize = True
        Me.LblFullSipUri.Location = New System.Drawing.Point(6, 22)
        Me.LblFullSipUri.Name = "LblFullSipUri"
        Me.LblFullSipUri.Size = New System.Drawing.Size(68, 13)
        Me.LblFullSipUri.TabIndex = 25
        Me.LblFullSipUri.Text = "Full SIP URI:"
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(579, 403)
        Me.Controls.Add(Me.GbNATSettings)
        Me.Controls.Add(Me.SsStatus)
        Me.Controls.Add(Me.GbSIPPhone)
        Me.Controls.Add(Me.AxSIPClientCtl)
        Me.Controls.Add(Me.GbSIPSettings)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.Text = "SIP Client SDK VB.NET P2P Demo [www.selvorix.com]"
        Me.GbSIPSettings.ResumeLayout(False)
        Me.GbSIPSettings.PerformLayout()
        CType(Me.AxSIPClientCtl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GbSIPPhone.ResumeLayout(False)
        Me.GbSIPPhone.PerformLayout()
        Me.SsStatus.ResumeLayout(False)
        Me.SsStatus.PerformLayout()
        Me.GbNATSettings.ResumeLayout(False)
        Me.GbNATSettings.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GbSIPSettings As System.Windows.Forms.GroupBox
    Friend WithEvents LblLocalIP As System.Windows.Forms.Label
    Friend WithEvents AxSIPClientCtl As AxSIPActiveXLib.AxSIPClientCtl
    Friend WithEvents CbLocalIP As System.Windows.Forms.ComboBox
    Friend WithEvents LblListenPort As System.Windows.Forms.Label
    Friend WithEvents TbListenPort As System.Windows.Forms.TextBox
    Friend WithEvents BtnInitialize As System.Windows.Forms.Button
    Friend WithEvents GbSIPPhone As System.Windows.Forms.GroupBox
    Friend WithEvents BtnPager As System.Windows.Forms.Button
    Friend WithEvents LvIncomingCalls As System.Windows.Forms.ListView
    Friend WithEvents ChConferenced As System.Windows.Forms.ColumnHeader
    Friend WithEvents ChLineNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents ChStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents ChRemoteURI As System.Windows.Forms.ColumnHeader
    Friend WithEvents BtnSetForwardURI As System.Windows.Forms.Button
    Friend WithEvents TbForwardURI As System.Windows.Forms.TextBox
    Friend WithEvents LblForwardURI As System.Windows.Forms.Label
    Friend WithEvents CbPlayRingtone As System.Windows.Forms.CheckBox
    Friend WithEvents CbDND As System.Windows.Forms.CheckBox
    Friend WithEvents BtnTransfer As System.Windows.Forms.Button
    Friend WithEvents BtnHold As System.Windows.Forms.Button
    Friend WithEvents BtnHangup As System.Windows.Forms.Button
    Friend WithEvents BtnDial As System.Windows.Forms.Button
    Friend WithEvents BtnPound As System.Windows.Forms.Button
    Friend WithEvents Btn0 As System.Windows.Forms.Button
    Friend WithEvents BtnStar As System.Windows.Forms.Button
    Friend WithEvents Btn9 As System.Windows.Forms.Button
    Friend WithEvents Btn8 As System.Windows.Forms.Button
    Friend WithEvents Btn7 As System.Windows.Forms.Button
    Friend WithEvents Btn6 As System.Windows.Forms.Button
    Friend WithEvents Btn5 As System.Windows.Forms.Button
    Friend WithEvents Btn4 As System.Windows.Forms.Button
    Friend WithEvents Btn3 As System.Windows.Forms.Button
    Friend WithEvents Btn2 As System.Windows.Forms.Button
    Friend WithEvents Btn1 As System.Windows.Forms.Button
    Friend WithEvents TbSipUri As System.Windows.Forms.TextBox
    Friend WithEvents SsStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents TsslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TsslRemoteURI As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GbNATSettings As System.Windows.Forms.GroupBox
    Friend WithEvents CbNatType As System.Windows.Forms.ComboBox
    Friend WithEvents LblNatType As System.Windows.Forms.Label
    Friend WithEvents TbNatPassword As System.Windows.Forms.TextBox
    Friend WithEvents LblNatPassword As System.Windows.Forms.Label
    Friend WithEvents TbNatUsername As System.Windows.Forms.TextBox
    Friend WithEvents LblNatUsername As System.Windows.Forms.Label
    Friend WithEvents CbICE As System.Windows.Forms.CheckBox
    Friend WithEvents BtnEnableNat As System.Windows.Forms.Button
    Friend WithEvents TbNatPort As System.Windows.Forms.TextBox
    Friend WithEvents LblNatPort As System.Windows.Forms.Label
    Friend WithEvents TbNatServer As System.Windows.Forms.TextBox
    Friend WithEvents LblNatServer As System.Windows.Forms.Label
    Friend WithEvents TbUserId As System.Windows.Forms.TextBox
    Friend WithEvents LblUserId As System.Windows.Forms.Label
    Friend WithEvents LblFullSipUri As System.Windows.Forms.Label

End Class
