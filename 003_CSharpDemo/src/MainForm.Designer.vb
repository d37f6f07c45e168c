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
      Me.components = New System.ComponentModel.Container()
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
      Me.GbSIPPhone = New System.Windows.Forms.GroupBox()
      Me.BtnPager = New System.Windows.Forms.Button()
      Me.LvIncomingCalls = New System.Windows.Forms.ListView()
      Me.ChConferenced = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
      Me.ChLineNumber = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
      Me.ChStatus = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
      Me.ChRemoteURI = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
      Me.ChCodec = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
      Me.BtnTransfer = New System.Windows.Forms.Button()
      Me.BtnHold = New System.Windows.Forms.Button()
      Me.BtnHangup = New System.Windows.Forms.Button()
      Me.BtnDial = New System.Windows.Forms.Button()
      Me.BtnPound = New System.Windows.Forms.Button()
      Me.Btn0 = New System.Windows.Forms.Button()
      Me.BtnStar = New System.Windows.Forms.Button()
      Me.Btn9 = New System.Windows.Forms.Button()
      Me.Btn8 = New System.Windows.Forms.Button()
      Me.Btn7 = New System.Windows.Forms.Button()
      Me.Btn6 = New System.Windows.Forms.Button()
      Me.Btn5 = New System.Windows.Forms.Button()
      Me.Btn4 = New System.Windows.Forms.Button()
      Me.Btn3 = New System.Windows.Forms.Button()
      Me.Btn2 = New System.Windows.Forms.Button()
      Me.Btn1 = New System.Windows.Forms.Button()
      Me.TbSipUri = New System.Windows.Forms.TextBox()
      Me.GbMicrophone = New System.Windows.Forms.GroupBox()
      Me.PbMicrophoneEnergy = New System.Windows.Forms.ProgressBar()
      Me.CbMicrophoneDevice = New System.Windows.Forms.ComboBox()
      Me.LblMicrophoneDevice = New System.Windows.Forms.Label()
      Me.CbMicrophoneMute = New System.Windows.Forms.CheckBox()
      Me.TbMicrophoneVolume = New System.Windows.Forms.TrackBar()
      Me.LblMicrophoneVolume = New System.Windows.Forms.Label()
      Me.GbSpeaker = New System.Windows.Forms.GroupBox()
      Me.PbSpeakerEnergy = New System.Windows.Forms.ProgressBar()
      Me.CbSpeakerDevice = New System.Windows.Forms.ComboBox()
      Me.LblSpeakerDevice = New System.Windows.Forms.Label()
      Me.CbSpeakerMute = New System.Windows.Forms.CheckBox()
      Me.TbSpeakerVolume = New System.Windows.Forms.TrackBar()
      Me.LblSpeakerVolume = New System.Windows.Forms.Label()
      Me.GbRecordFile = New System.Windows.Forms.GroupBox()
      Me.BtnStopRecording = New System.Windows.Forms.Button()
      Me.BtnStartRecording = New System.Windows.Forms.Button()
      Me.BtnSelectRecordFile = New System.Windows.Forms.Button()
      Me.TbRecordFile = New System.Windows.Forms.TextBox()
      Me.LblRecordFile = New System.Windows.Forms.Label()
      Me.GbPlayFile = New System.Windows.Forms.GroupBox()
      Me.BtnStopPlaying = New System.Windows.Forms.Button()
      Me.BtnStartPlaying = New System.Windows.Forms.Button()
      Me.BtnSelectPlayFile = New System.Windows.Forms.Button()
      Me.TbPlayFile = New System.Windows.Forms.TextBox()
      Me.LblPlayFile = New System.Windows.Forms.Label()
      Me.SsStatus = New System.Windows.Forms.StatusStrip()
      Me.TsslStatus = New System.Windows.Forms.ToolStripStatusLabel()
      Me.TsslRemoteURI = New System.Windows.Forms.ToolStripStatusLabel()
      Me.MainMenu = New System.Windows.Forms.MenuStrip()
      Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
      Me.InitializeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
      Me.ShutdownToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
      Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
      Me.RegisterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
      Me.UnregisterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
      Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
      Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
      Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
      Me.SIPAccountToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
      Me.AudioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
      Me.PhoneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
      Me.GbCodecs = New System.Windows.Forms.GroupBox()
      Me.BtnDeselectAllVoiceCodecs = New System.Windows.Forms.Button()
      Me.BtnSelectAllVoiceCodecs = New System.Windows.Forms.Button()
      Me.LbCodecs = New System.Windows.Forms.ListBox()
      Me.GbSipLog = New System.Windows.Forms.GroupBox()
      Me.TbSipLog = New System.Windows.Forms.TextBox()
      Me.AxSIPClientCtl = New AxSIPActiveXLib.AxSIPClientCtl()
      Me.OfdOpenPlayFile = New System.Windows.Forms.OpenFileDialog()
      Me.SfdSaveRecordFile = New System.Windows.Forms.SaveFileDialog()
      Me.UpdateTimer = New System.Windows.Forms.Timer(Me.components)
      Me.GbSIPPhone.SuspendLayout()
      Me.GbMicrophone.SuspendLayout()
      CType(Me.TbMicrophoneVolume, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.GbSpeaker.SuspendLayout()
      CType(Me.TbSpeakerVolume, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.GbRecordFile.SuspendLayout()
      Me.GbPlayFile.SuspendLayout()
      Me.SsStatus.SuspendLayout()
      Me.MainMenu.SuspendLayout()
      Me.GbCodecs.SuspendLayout()
      Me.GbSipLog.SuspendLayout()
      CType(Me.AxSIPClientCtl, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'GbSIPPhone
      '
      Me.GbSIPPhone.Controls.Add(Me.BtnPager)
      Me.GbSIPPhone.Controls.Add(Me.LvIncomingCalls)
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
      Me.GbSIPPhone.Location = New System.Drawing.Point(12, 27)
      Me.GbSIPPhone.Name = "GbSIPPhone"
      Me.GbSIPPhone.Size = New System.Drawing.Size(556, 166)
      Me.GbSIPPhone.TabIndex = 1
      Me.GbSIPPhone.TabStop = False
      Me.GbSIPPhone.Text = "SIP Phone"
      '
      'BtnPager
      '
      Me.BtnPager.Location = New System.Drawing.Point(192, 103)
      Me.BtnPager.Name = "BtnPager"
      Me.BtnPager.Size = New System.Drawing.Size(75, 23)
      Me.BtnPager.TabIndex = 17
      Me.BtnPager.Text = "Pager..."
      Me.BtnPager.UseVisualStyleBackColor = True
      AddHandler Me.BtnPager.Click, New System.EventHandler(AddressOf Me.BtnPager_Click)
      '
      'LvIncomingCalls
      '
      Me.LvIncomingCalls.CheckBoxes = True
      Me.LvIncomingCalls.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ChConferenced, Me.ChLineNumber, Me.ChStatus, Me.ChRemoteURI, Me.ChCodec})
      Me.LvIncomingCalls.FullRowSelect = True
      Me.LvIncomingCalls.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
      Me.LvIncomingCalls.HideSelection = False
      Me.LvIncomingCalls.Location = New System.Drawing.Point(273, 19)
      Me.LvIncomingCalls.MultiSelect = False
      Me.LvIncomingCalls.Name = "LvIncomingCalls"
      Me.LvIncomingCalls.Size = New System.Drawing.Size(277, 136)
      Me.LvIncomingCalls.TabIndex = 18
      Me.LvIncomingCalls.UseCompatibleStateImageBehavior = False
      Me.LvIncomingCalls.View = System.Windows.Forms.View.Details
      AddHandler Me.LvIncomingCalls.ItemChecked, New System.Windows.Forms.ItemCheckedEventHandler(AddressOf Me.LvIncomingCalls_ItemChecked)
      AddHandler Me.LvIncomingCalls.SelectedIndexChanged, New System.EventHandler(AddressOf Me.LvIncomingCalls_SelectedIndexChanged)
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
      Me.ChRemoteURI.Width = 89
      '
      'ChCodec
      '
      Me.ChCodec.Text = "Codec"
      Me.ChCodec.Width = 43
      '
      'BtnTransfer
      '
      Me.BtnTransfer.Location = New System.Drawing.Point(192, 74)
      Me.BtnTransfer.Name = "BtnTransfer"
      Me.BtnTransfer.Size = New System.Drawing.Size(75, 23)
      Me.BtnTransfer.TabIndex = 16
      Me.BtnTransfer.Text = "Transfer"
      Me.BtnTransfer.UseVisualStyleBackColor = True
      AddHandler Me.BtnTransfer.Click, New System.EventHandler(AddressOf Me.BtnTransfer_Click)
      '
      'BtnHold
      '
      Me.BtnHold.Location = New System.Drawing.Point(111, 74)
      Me.BtnHold.Name = "BtnHold"
      Me.BtnHold.Size = New System.Drawing.Size(75, 23)
      Me.BtnHold.TabIndex = 15
      Me.BtnHold.Text = "Hold"
      Me.BtnHold.UseVisualStyleBackColor = True
      AddHandler Me.BtnHold.Click, New System.EventHandler(AddressOf Me.BtnHold_Click)
      '
      'BtnHangup
      '
      Me.BtnHangup.Location = New System.Drawing.Point(192, 45)
      Me.BtnHangup.Name = "BtnHangup"
      Me.BtnHangup.Size = New System.Drawing.Size(75, 23)
      Me.BtnHangup.TabIndex = 14
      Me.BtnHangup.Text = "Hang Up"
      Me.BtnHangup.UseVisualStyleBackColor = True
      AddHandler Me.BtnHangup.Click, New System.EventHandler(AddressOf Me.BtnHangup_Click)
      '
      'BtnDial
      '
      Me.BtnDial.Location = New System.Drawing.Point(111, 45)
      Me.BtnDial.Name = "BtnDial"
      Me.BtnDial.Size = New System.Drawing.Size(75, 23)
      Me.BtnDial.TabIndex = 13
      Me.BtnDial.Text = "Dial"
      Me.BtnDial.UseVisualStyleBackColor = True
      AddHandler Me.BtnDial.Click, New System.EventHandler(AddressOf Me.BtnDial_Click)
      '
      'BtnPound
      '
      Me.BtnPound.Location = New System.Drawing.Point(73, 132)
      Me.BtnPound.Name = "BtnPound"
      Me.BtnPound.Size = New System.Drawing.Size(26, 23)
      Me.BtnPound.TabIndex = 12
      Me.BtnPound.Text = "#"
      Me.BtnPound.UseVisualStyleBackColor = True
      AddHandler Me.BtnPound.Click, New System.EventHandler(AddressOf Me.BtnPound_Click)
      '
      'Btn0
      '
      Me.Btn0.Location = New System.Drawing.Point(41, 132)
      Me.Btn0.Name = "Btn0"
      Me.Btn0.Size = New System.Drawing.Size(26, 23)
      Me.Btn0.TabIndex = 11
      Me.Btn0.Text = "0"
      Me.Btn0.UseVisualStyleBackColor = True
      AddHandler Me.Btn0.Click, New System.EventHandler(AddressOf Me.Btn0_Click)
      '
      'BtnStar
      '
      Me.BtnStar.Location = New System.Drawing.Point(9, 132)
      Me.BtnStar.Name = "BtnStar"
      Me.BtnStar.Size = New System.Drawing.Size(26, 23)
      Me.BtnStar.TabIndex = 10
      Me.BtnStar.Text = "*"
      Me.BtnStar.UseVisualStyleBackColor = True
      AddHandler Me.BtnStar.Click, New System.EventHandler(AddressOf Me.BtnStar_Click)
      '
      'Btn9
      '
      Me.Btn9.Location = New System.Drawing.Point(73, 103)
      Me.Btn9.Name = "Btn9"
      Me.Btn9.Size = New System.Drawing.Size(26, 23)
      Me.Btn9.TabIndex = 9
      Me.Btn9.Text = "9"
      Me.Btn9.UseVisualStyleBackColor = True
      AddHandler Me.Btn9.Click, New System.EventHandler(AddressOf Me.Btn9_Click)
      '
      'Btn8
      '
      Me.Btn8.Location = New System.Drawing.Point(41, 103)
      Me.Btn8.Name = "Btn8"
      Me.Btn8.Size = New System.Drawing.Size(26, 23)
      Me.Btn8.TabIndex = 8
      Me.Btn8.Text = "8"
      Me.Btn8.UseVisualStyleBackColor = True
      AddHandler Me.Btn8.Click, New System.EventHandler(AddressOf Me.Btn8_Click)
      '
      'Btn7
      '
      Me.Btn7.Location = New System.Drawing.Point(9, 103)
      Me.Btn7.Name = "Btn7"
      Me.Btn7.Size = New System.Drawing.Size(26, 23)
      Me.Btn7.TabIndex = 7
      Me.Btn7.Text = "7"
      Me.Btn7.UseVisualStyleBackColor = True
      AddHandler Me.Btn7.Click, New System.EventHandler(AddressOf Me.Btn7_Click)
      '
      'Btn6
      '
      Me.Btn6.Location = New System.Drawing.Point(73, 74)
      Me.Btn6.Name = "Btn6"
      Me.Btn6.Size = New System.Drawing.Size(26, 23)
      Me.Btn6.TabIndex = 6
      Me.Btn6.Text = "6"
      Me.Btn6.UseVisualStyleBackColor = True
      AddHandler Me.Btn6.Click, New System.EventHandler(AddressOf Me.Btn6_Click)
      '
      'Btn5
      '
      Me.Btn5.Location = New System.Drawing.Point(41, 74)
      Me.Btn5.Name = "Btn5"
      Me.Btn5.Size = New System.Drawing.Size(26, 23)
      Me.Btn5.TabIndex = 5
      Me.Btn5.Text = "5"
      Me.Btn5.UseVisualStyleBackColor = True
      AddHandler Me.Btn5.Click, New System.EventHandler(AddressOf Me.Btn5_Click)
      '
      'Btn4
      '
      Me.Btn4.Location = New System.Drawing.Point(9, 74)
      Me.Btn4.Name = "Btn4"
      Me.Btn4.Size = New System.Drawing.Size(26, 23)
      Me.Btn4.TabIndex = 4
      Me.Btn4.Text = "4"
      Me.Btn4.UseVisualStyleBackColor = True
      AddHandler Me.Btn4.Click, New System.EventHandler(AddressOf Me.Btn4_Click)
      '
      'Btn3
      '
      Me.Btn3.Location = New System.Drawing.Point(73, 45)
      Me.Btn3.Name = "Btn3"
      Me.Btn3.Size = New System.Drawing.Size(26, 23)
      Me.Btn3.TabIndex = 3
      Me.Btn3.Text = "3"
      Me.Btn3.UseVisualStyleBackColor = True
      AddHandler Me.Btn3.Click, New System.EventHandler(AddressOf Me.Btn3_Click)
      '
      'Btn2
      '
      Me.Btn2.Location = New System.Drawing.Point(41, 45)
      Me.Btn2.Name = "Btn2"
      Me.Btn2.Size = New System.Drawing.Size(26, 23)
      Me.Btn2.TabIndex = 2
      Me.Btn2.Text = "2"
      Me.Btn2.UseVisualStyleBackColor = True
      AddHandler Me.Btn2.Click, New System.EventHandler(AddressOf Me.Btn2_Click)
      '
      'Btn1
      '
      Me.Btn1.Location = New System.Drawing.Point(9, 45)
      Me.Btn1.Name = "Btn1"
      Me.Btn1.Size = New System.Drawing.Size(26, 23)
      Me.Btn1.TabIndex = 1
      Me.Btn1.Text = "1"
      Me.Btn1.UseVisualStyleBackColor = True
      AddHandler Me.Btn1.Click, New System.EventHandler(AddressOf Me.Btn1_Click)
      '
      'TbSipUri
      '
      Me.TbSipUri.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
      Me.TbSipUri.Location = New System.Drawing.Point(9, 19)
      Me.TbSipUri.Name = "TbSipUri"
      Me.TbSipUri.Size = New System.Drawing.Size(258, 20)
      Me.TbSipUri.TabIndex = 0
      '
      'GbMicrophone
      '
      Me.GbMicrophone.Controls.Add(Me.PbMicrophoneEnergy)
      Me.GbMicrophone.Controls.Add(Me.CbMicrophoneDevice)
      Me.GbMicrophone.Controls.Add(Me.LblMicrophoneDevice)
      Me.GbMicrophone.Controls.Add(Me.CbMicrophoneMute)
      Me.GbMicrophone.Controls.Add(Me.TbMicrophoneVolume)
      Me.GbMicrophone.Controls.Add(Me.LblMicrophoneVolume)
      Me.GbMicrophone.Location = New System.Drawing.Point(291, 199)
      Me.GbMicrophone.Name = "GbMicrophone"
      Me.GbMicrophone.Size = New System.Drawing.Size(277, 126)
      Me.GbMicrophone.TabIndex = 3
      Me.GbMicrophone.TabStop = False
      Me.GbMicrophone.Text = "Microphone"
      '
      'PbMicrophoneEnergy
      '
      Me.PbMicrophoneEnergy.Location = New System.Drawing.Point(9, 97)
      Me.PbMicrophoneEnergy.Name = "PbMicrophoneEnergy"
      Me.PbMicrophoneEnergy.Size = New System.Drawing.Size(257, 23)
      Me.PbMicrophoneEnergy.Style = System.Windows.Forms.ProgressBarStyle.Continuous
      Me.PbMicrophoneEnergy.TabIndex = 5
      '
      'CbMicrophoneDevice
      '
      Me.CbMicrophoneDevice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
      Me.CbMicrophoneDevice.FormattingEnabled = True
      Me.CbMicrophoneDevice.Location = New System.Drawing.Point(56, 70)
      Me.CbMicrophoneDevice.Name = "CbMicrophoneDevice"
      Me.CbMicrophoneDevice.Size = New System.Drawing.Size(210, 21)
      Me.CbMicrophoneDevice.TabIndex = 4
      AddHandler Me.CbMicrophoneDevice.SelectedIndexChanged, New System.EventHandler(AddressOf Me.CbMicrophoneDevice_SelectedIndexChanged)
      '
      'LblMicrophoneDevice
      '
      Me.LblMicrophoneDevice.AutoSize = True
      Me.LblMicrophoneDevice.Location = New System.Drawing.Point(6, 73)
      Me.LblMicrophoneDevice.Name = "LblMicrophoneDevice"
      Me.LblMicrophoneDevice.Size = New System.Drawing.Size(44, 13)
      Me.LblMicrophoneDevice.TabIndex = 3
      Me.LblMicrophoneDevice.Text = "Device:"
      '
      'CbMicrophoneMute
      '
      Me.CbMicrophoneMute.AutoSize = True
      Me.CbMicrophoneMute.Location = New System.Drawing.Point(216, 31)
      Me.CbMicrophoneMute.Name = "CbMicrophoneMute"
      Me.CbMicrophoneMute.Size = New System.Drawing.Size(50, 17)
      Me.CbMicrophoneMute.TabIndex = 2
      Me.CbMicrophoneMute.Text = "Mute"
      Me.CbMicrophoneMute.UseVisualStyleBackColor = True
      AddHandler Me.CbMicrophoneMute.CheckedChanged, New System.EventHandler(AddressOf Me.CbMicrophoneMute_CheckedChanged)
      '
      'TbMicrophoneVolume
      '
      Me.TbMicrophoneVolume.LargeChange = 20
      Me.TbMicrophoneVolume.Location = New System.Drawing.Point(57, 19)
      Me.TbMicrophoneVolume.Maximum = 100
      Me.TbMicrophoneVolume.Name = "TbMicrophoneVolume"
      Me.TbMicrophoneVolume.Size = New System.Drawing.Size(153, 45)
      Me.TbMicrophoneVolume.SmallChange = 10
      Me.TbMicrophoneVolume.TabIndex = 1
      Me.TbMicrophoneVolume.TickFrequency = 10
      Me.TbMicrophoneVolume.TickStyle = System.Windows.Forms.TickStyle.Both
      AddHandler Me.TbMicrophoneVolume.Scroll, New System.EventHandler(AddressOf Me.TbMicrophoneVolume_Scroll)
      '
      'LblMicrophoneVolume
      '
      Me.LblMicrophoneVolume.AutoSize = True
      Me.LblMicrophoneVolume.Location = New System.Drawing.Point(6, 32)
      Me.LblMicrophoneVolume.Name = "LblMicrophoneVolume"
      Me.LblMicrophoneVolume.Size = New System.Drawing.Size(45, 13)
      Me.LblMicrophoneVolume.TabIndex = 0
      Me.LblMicrophoneVolume.Text = "Volume:"
      '
      'GbSpeaker
      '
      Me.GbSpeaker.Controls.Add(Me.PbSpeakerEnergy)
      Me.GbSpeaker.Controls.Add(Me.CbSpeakerDevice)
      Me.GbSpeaker.Controls.Add(Me.LblSpeakerDevice)
      Me.GbSpeaker.Controls.Add(Me.CbSpeakerMute)
      Me.GbSpeaker.Controls.Add(Me.TbSpeakerVolume)
      Me.GbSpeaker.Controls.Add(Me.LblSpeakerVolume)
      Me.GbSpeaker.Location = New System.Drawing.Point(12, 199)
      Me.GbSpeaker.Name = "GbSpeaker"
      Me.GbSpeaker.Size = New System.Drawing.Size(273, 126)
      Me.GbSpeaker.TabIndex = 2
      Me.GbSpeaker.TabStop = False
      Me.GbSpeaker.Text = "Speaker"
      '
      'PbSpeakerEnergy
      '
      Me.PbSpeakerEnergy.Location = New System.Drawing.Point(9, 97)
      Me.PbSpeakerEnergy.Name = "PbSpeakerEnergy"
      Me.PbSpeakerEnergy.Size = New System.Drawing.Size(258, 23)
      Me.PbSpeakerEnergy.Style = System.Windows.Forms.ProgressBarStyle.Continuous
      Me.PbSpeakerEnergy.TabIndex = 5
      '
      'CbSpeakerDevice
      '
      Me.CbSpeakerDevice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
      Me.CbSpeakerDevice.FormattingEnabled = True
      Me.CbSpeakerDevice.Location = New System.Drawing.Point(53, 70)
      Me.CbSpeakerDevice.Name = "CbSpeakerDevice"
      Me.CbSpeakerDevice.Size = New System.Drawing.Size(214, 21)
      Me.CbSpeakerDevice.TabIndex = 4
      AddHandler Me.CbSpeakerDevice.SelectedIndexChanged, New System.EventHandler(AddressOf Me.CbSpeakerDevice_SelectedIndexChanged)
      '
      'LblSpeakerDevice
      '
      Me.LblSpeakerDevice.AutoSize = True
      Me.LblSpeakerDevice.Location = New System.Drawing.Point(6, 73)
      Me.LblSpeakerDevice.Name = "LblSpeakerDevice"
      Me.LblSpeakerDevice.Size = New System.Drawing.Size(44, 13)
      Me.LblSpeakerDevice.TabIndex = 3
      Me.LblSpeakerDevice.Text = "Device:"
      '
      'CbSpeakerMute
      '
      Me.CbSpeakerMute.AutoSize = True
      Me.CbSpeakerMute.Location = New System.Drawing.Point(217, 31)
      Me.CbSpeakerMute.Name = "CbSpeakerMute"
      Me.CbSpeakerMute.Size = New System.Drawing.Size(50, 17)
      Me.CbSpeakerMute.TabIndex = 2
      Me.CbSpeakerMute.Text = "Mute"
      Me.CbSpeakerMute.UseVisualStyleBackColor = True
      AddHandler Me.CbSpeakerMute.CheckedChanged, New System.EventHandler(AddressOf Me.CbSpeakerMute_CheckedChanged)
      '
      'TbSpeakerVolume
      '
      Me.TbSpeakerVolume.LargeChange = 20
      Me.TbSpeakerVolume.Location = New System.Drawing.Point(57, 19)
      Me.TbSpeakerVolume.Maximum = 100
      Me.TbSpeakerVolume.Name = "TbSpeakerVolume"
      Me.TbSpeakerVolume.Size = New System.Drawing.Size(154, 45)
      Me.TbSpeakerVolume.SmallChange = 10
      Me.TbSpeakerVolume.TabIndex = 1
      Me.TbSpeakerVolume.TickFrequency = 10
      Me.TbSpeakerVolume.TickStyle = System.Windows.Forms.TickStyle.Both
      AddHandler Me.TbSpeakerVolume.Scroll, New System.EventHandler(AddressOf Me.TbSpeakerVolume_Scroll)
      '
      'LblSpeakerVolume
      '
      Me.LblSpeakerVolume.AutoSize = True
      Me.LblSpeakerVolume.Location = New System.Drawing.Point(6, 32)
      Me.LblSpeakerVolume.Name = "LblSpeakerVolume"
      Me.LblSpeakerVolume.Size = New System.Drawing.Size(45, 13)
      Me.LblSpeakerVolume.TabIndex = 0
      Me.LblSpeakerVolume.Text = "Volume:"
      '
      'GbRecordFile
      '
      Me.GbRecordFile.Controls.Add(Me.BtnStopRecording)
      Me.GbRecordFile.Controls.Add(Me.BtnStartRecording)
      Me.GbRecordFile.Controls.Add(Me.BtnSelectRecordFile)
      Me.GbRecordFile.Controls.Add(Me.TbRecordFile)
      Me.GbRecordFile.Controls.Add(Me.LblRecordFile)
      Me.GbRecordFile.Location = New System.Drawing.Point(12, 415)
      Me.GbRecordFile.Name = "GbRecordFile"
      Me.GbRecordFile.Size = New System.Drawing.Size(273, 80)
      Me.GbRecordFile.TabIndex = 6
      Me.GbRecordFile.TabStop = False
      Me.GbRecordFile.Text = "Record File"
      '
      'BtnStopRecording
      '
      Me.BtnStopRecording.Location = New System.Drawing.Point(192, 46)
      Me.BtnStopRecording.Name = "BtnStopRecording"
      Me.BtnStopRecording.Size = New System.Drawing.Size(75, 23)
      Me.BtnStopRecording.TabIndex = 3
      Me.BtnStopRecording.Text = "Stop"
      Me.BtnStopRecording.UseVisualStyleBackColor = True
      AddHandler Me.BtnStopRecording.Click, New System.EventHandler(AddressOf Me.BtnStopRecording_Click)
      '
      'BtnStartRecording
      '
      Me.BtnStartRecording.Location = New System.Drawing.Point(111, 46)
      Me.BtnStartRecording.Name = "BtnStartRecording"
      Me.BtnStartRecording.Size = New System.Drawing.Size(75, 23)
      Me.BtnStartRecording.TabIndex = 2
      Me.BtnStartRecording.Text = "Record"
      Me.BtnStartRecording.UseVisualStyleBackColor = True
      AddHandler Me.BtnStartRecording.Click, New System.EventHandler(AddressOf Me.BtnStartRecording_Click)
      '
      'BtnSelectRecordFile
      '
      Me.BtnSelectRecordFile.Location = New System.Drawing.Point(242, 17)
      Me.BtnSelectRecordFile.Name = "BtnSelectRecordFile"
      Me.BtnSelectRecordFile.Size = New System.Drawing.Size(24, 23)
      Me.BtnSelectRecordFile.TabIndex = 4
      Me.BtnSelectRecordFile.Text = "..."
      Me.BtnSelectRecordFile.UseVisualStyleBackColor = True
      AddHandler Me.BtnSelectRecordFile.Click, New System.EventHandler(AddressOf Me.BtnSelectRecordFile_Click)
      '
      'TbRecordFile
      '
      Me.TbRecordFile.Location = New System.Drawing.Point(38, 19)
      Me.TbRecordFile.Name = "TbRecordFile"
      Me.TbRecordFile.Size = New System.Drawing.Size(208, 20)
      Me.TbRecordFile.TabIndex = 1
      '
      'LblRecordFile
      '
      Me.LblRecordFile.AutoSize = True
      Me.LblRecordFile.Location = New System.Drawing.Point(6, 22)
      Me.LblRecordFile.Name = "LblRecordFile"
      Me.LblRecordFile.Size = New System.Drawing.Size(26, 13)
      Me.LblRecordFile.TabIndex = 0
      Me.LblRecordFile.Text = "File:"
      '
      'GbPlayFile
      '
      Me.GbPlayFile.Controls.Add(Me.BtnStopPlaying)
      Me.GbPlayFile.Controls.Add(Me.BtnStartPlaying)
      Me.GbPlayFile.Controls.Add(Me.BtnSelectPlayFile)
      Me.GbPlayFile.Controls.Add(Me.TbPlayFile)
      Me.GbPlayFile.Controls.Add(Me.LblPlayFile)
      Me.GbPlayFile.Location = New System.Drawing.Point(12, 331)
      Me.GbPlayFile.Name = "GbPlayFile"
      Me.GbPlayFile.Size = New System.Drawing.Size(273, 78)
      Me.GbPlayFile.TabIndex = 4
      Me.GbPlayFile.TabStop = False
      Me.GbPlayFile.Text = "Play File"
      '
      'BtnStopPlaying
      '
      Me.BtnStopPlaying.Location = New System.Drawing.Point(191, 45)
      Me.BtnStopPlaying.Name = "BtnStopPlaying"
      Me.BtnStopPlaying.Size = New System.Drawing.Size(75, 23)
      Me.BtnStopPlaying.TabIndex = 3
      Me.BtnStopPlaying.Text = "Stop"
      Me.BtnStopPlaying.UseVisualStyleBackColor = True
      AddHandler Me.BtnStopPlaying.Click, New System.EventHandler(AddressOf Me.BtnStopPlaying_Click)
      '
      'BtnStartPlaying
      '
      Me.BtnStartPlaying.Location = New System.Drawing.Point(111, 45)
      Me.BtnStartPlaying.Name = "BtnStartPlaying"
      Me.BtnStartPlaying.Size = New System.Drawing.Size(75, 23)
      Me.BtnStartPlaying.TabIndex = 2
      Me.BtnStartPlaying.Text = "Play"
      Me.BtnStartPlaying.UseVisualStyleBackColor = True
      AddHandler Me.BtnStartPlaying.Click, New System.EventHandler(AddressOf Me.BtnStartPlaying_Click)
      '
      'BtnSelectPlayFile
      '
      Me.BtnSelectPlayFile.Location = New System.Drawing.Point(242, 16)
      Me.BtnSelectPlayFile.Name = "BtnSelectPlayFile"
      Me.BtnSelectPlayFile.Size = New System.Drawing.Size(24, 23)
      Me.BtnSelectPlayFile.TabIndex = 4
      Me.BtnSelectPlayFile.Text = "..."
      Me.BtnSelectPlayFile.UseVisualStyleBackColor = True
      AddHandler Me.BtnSelectPlayFile.Click, New System.EventHandler(AddressOf Me.BtnSelectPlayFile_Click)
      '
      'TbPlayFile
      '
      Me.TbPlayFile.Location = New System.Drawing.Point(38, 19)
      Me.TbPlayFile.Name = "TbPlayFile"
      Me.TbPlayFile.Size = New System.Drawing.Size(208, 20)
      Me.TbPlayFile.TabIndex = 1
      '
      'LblPlayFile
      '
      Me.LblPlayFile.AutoSize = True
      Me.LblPlayFile.Location = New System.Drawing.Point(6, 22)
      Me.LblPlayFile.Name = "LblPlayFile"
      Me.LblPlayFile.Size = New System.Drawing.Size(26, 13)
      Me.LblPlayFile.TabIndex = 0
      Me.LblPlayFile.Text = "File:"
      '
      'SsStatus
      '
      Me.SsStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TsslStatus, Me.TsslRemoteURI})
      Me.SsStatus.Location = New System.Drawing.Point(0, 644)
      Me.SsStatus.Name = "SsStatus"
      Me.SsStatus.ShowItemToolTips = True
      Me.SsStatus.Size = New System.Drawing.Size(580, 22)
      Me.SsStatus.TabIndex = 9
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
      'MainMenu
      '
      Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.SettingsToolStripMenuItem})
      Me.MainMenu.Location = New System.Drawing.Point(0, 0)
      Me.MainMenu.Name = "MainMenu"
      Me.MainMenu.Size = New System.Drawing.Size(580, 24)
      Me.MainMenu.TabIndex = 0
      Me.MainMenu.Text = "MainMenu"
      '
      'FileToolStripMenuItem
      '
      Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InitializeToolStripMenuItem, Me.ShutdownToolStripMenuItem, Me.ToolStripSeparator1, Me.RegisterToolStripMenuItem, Me.UnregisterToolStripMenuItem, Me.ToolStripSeparator2, Me.ExitToolStripMenuItem})
      Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
      Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
      Me.FileToolStripMenuItem.Text = "&File"
      '
      'InitializeToolStripMenuItem
      '
      Me.InitializeToolStripMenuItem.Name = "InitializeToolStripMenuItem"
      Me.InitializeToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
      Me.InitializeToolStripMenuItem.Text = "&Initialize"
      AddHandler Me.InitializeToolStripMenuItem.Click, New System.EventHandler(AddressOf Me.InitializeToolStripMenuItem_Click)
      '
      'ShutdownToolStripMenuItem
      '
      Me.ShutdownToolStripMenuItem.Name = "ShutdownToolStripMenuItem"
      Me.ShutdownToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
      Me.ShutdownToolStripMenuItem.Text = "&Shutdown"
      AddHandler Me.ShutdownToolStripMenuItem.Click, New System.EventHandler(AddressOf Me.ShutdownToolStripMenuItem_Click)
      '
      'ToolStripSeparator1
      '
      Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
      Me.ToolStripSeparator1.Size = New System.Drawing.Size(125, 6)
      '
      'RegisterToolStripMenuItem
      '
      Me.RegisterToolStripMenuItem.Name = "RegisterToolStripMenuItem"
      Me.RegisterToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
      Me.RegisterToolStripMenuItem.Text = "&Register"
      AddHandler Me.RegisterToolStripMenuItem.Click, New System.EventHandler(AddressOf Me.RegisterToolStripMenuItem_Click)
      '
      'UnregisterToolStripMenuItem
      '
      Me.UnregisterToolStripMenuItem.Name = "UnregisterToolStripMenuItem"
      Me.UnregisterToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
      Me.UnregisterToolStripMenuItem.Text = "&Unregister"
      AddHandler Me.UnregisterToolStripMenuItem.Click, New System.EventHandler(AddressOf Me.UnregisterToolStripMenuItem_Click)
      '
      'ToolStripSeparator2
      '
      Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
      Me.ToolStripSeparator2.Size = New System.Drawing.Size(125, 6)
      '
      'ExitToolStripMenuItem
      '
      Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
      Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
      Me.ExitToolStripMenuItem.Text = "E&xit"
      AddHandler Me.ExitToolStripMenuItem.Click, New System.EventHandler(AddressOf Me.ExitToolStripMenuItem_Click)
      '
      'SettingsToolStripMenuItem
      '
      Me.SettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SIPAccountToolStripMenuItem, Me.AudioToolStripMenuItem, Me.PhoneToolStripMenuItem})
      Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
      Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
      Me.SettingsToolStripMenuItem.Text = "Se&ttings"
      '
      'SIPAccountToolStripMenuItem
      '
      Me.SIPAccountToolStripMenuItem.Name = "SIPAccountToolStripMenuItem"
      Me.SIPAccountToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
      Me.SIPAccountToolStripMenuItem.Text = "&Account..."
      AddHandler Me.SIPAccountToolStripMenuItem.Click, New System.EventHandler(AddressOf Me.AccountToolStripMenuItem_Click)
      '
      'AudioToolStripMenuItem
      '
      Me.AudioToolStripMenuItem.Name = "AudioToolStripMenuItem"
      Me.AudioToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
      Me.AudioToolStripMenuItem.Text = "A&udio..."
      AddHandler Me.AudioToolStripMenuItem.Click, New System.EventHandler(AddressOf Me.AudioToolStripMenuItem_Click)
      '
      'PhoneToolStripMenuItem
      '
      Me.PhoneToolStripMenuItem.Name = "PhoneToolStripMenuItem"
      Me.PhoneToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
      Me.PhoneToolStripMenuItem.Text = "&Phone..."
      AddHandler Me.PhoneToolStripMenuItem.Click, New System.EventHandler(AddressOf Me.PhoneToolStripMenuItem_Click)
      '
      'GbCodecs
      '
      Me.GbCodecs.Controls.Add(Me.BtnDeselectAllVoiceCodecs)
      Me.GbCodecs.Controls.Add(Me.BtnSelectAllVoiceCodecs)
      Me.GbCodecs.Controls.Add(Me.LbCodecs)
      Me.GbCodecs.Location = New System.Drawing.Point(291, 331)
      Me.GbCodecs.Name = "GbCodecs"
      Me.GbCodecs.Size = New System.Drawing.Size(277, 164)
      Me.GbCodecs.TabIndex = 7
      Me.GbCodecs.TabStop = False
      Me.GbCodecs.Text = "Codecs"
      '
      'BtnDeselectAllVoiceCodecs
      '
      Me.BtnDeselectAllVoiceCodecs.Location = New System.Drawing.Point(192, 130)
      Me.BtnDeselectAllVoiceCodecs.Name = "BtnDeselectAllVoiceCodecs"
      Me.BtnDeselectAllVoiceCodecs.Size = New System.Drawing.Size(75, 23)
      Me.BtnDeselectAllVoiceCodecs.TabIndex = 2
      Me.BtnDeselectAllVoiceCodecs.Text = "Deselect All"
      Me.BtnDeselectAllVoiceCodecs.UseVisualStyleBackColor = True
      AddHandler Me.BtnDeselectAllVoiceCodecs.Click, New System.EventHandler(AddressOf Me.BtnDeselectAllVoiceCodecs_Click)
      '
      'BtnSelectAllVoiceCodecs
      '
      Me.BtnSelectAllVoiceCodecs.Location = New System.Drawing.Point(111, 130)
      Me.BtnSelectAllVoiceCodecs.Name = "BtnSelectAllVoiceCodecs"
      Me.BtnSelectAllVoiceCodecs.Size = New System.Drawing.Size(75, 23)
      Me.BtnSelectAllVoiceCodecs.TabIndex = 1
      Me.BtnSelectAllVoiceCodecs.Text = "Select All"
      Me.BtnSelectAllVoiceCodecs.UseVisualStyleBackColor = True
      AddHandler Me.BtnSelectAllVoiceCodecs.Click, New System.EventHandler(AddressOf Me.BtnSelectAllVoiceCodecs_Click)
      '
      'LbCodecs
      '
      Me.LbCodecs.FormattingEnabled = True
      Me.LbCodecs.Location = New System.Drawing.Point(6, 19)
      Me.LbCodecs.Name = "LbCodecs"
      Me.LbCodecs.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
      Me.LbCodecs.Size = New System.Drawing.Size(261, 108)
      Me.LbCodecs.TabIndex = 0
      AddHandler Me.LbCodecs.SelectedIndexChanged, New System.EventHandler(AddressOf Me.LbCodecs_SelectedIndexChanged)
      '
      'GbSipLog
      '
      Me.GbSipLog.Controls.Add(Me.TbSipLog)
      Me.GbSipLog.Location = New System.Drawing.Point(12, 501)
      Me.GbSipLog.Name = "GbSipLog"
      Me.GbSipLog.Size = New System.Drawing.Size(556, 140)
      Me.GbSipLog.TabIndex = 8
      Me.GbSipLog.TabStop = False
      Me.GbSipLog.Text = "SIP Log"
      '
      'TbSipLog
      '
      Me.TbSipLog.Location = New System.Drawing.Point(9, 19)
      Me.TbSipLog.Multiline = True
      Me.TbSipLog.Name = "TbSipLog"
      Me.TbSipLog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
      Me.TbSipLog.Size = New System.Drawing.Size(536, 115)
      Me.TbSipLog.TabIndex = 0
      '
      'AxSIPClientCtl
      '
      Me.AxSIPClientCtl.Enabled = True
      Me.AxSIPClientCtl.Location = New System.Drawing.Point(507, 632)
      Me.AxSIPClientCtl.Name = "AxSIPClientCtl"
      Me.AxSIPClientCtl.OcxState = CType(resources.GetObject("AxSIPClientCtl.OcxState"), System.Windows.Forms.AxHost.State)
      Me.AxSIPClientCtl.Size = New System.Drawing.Size(192, 192)
      Me.AxSIPClientCtl.TabIndex = 0
      Me.AxSIPClientCtl.Visible = False
      AddHandler Me.AxSIPClientCtl.OnRedirectFailure, New AxSIPActiveXLib._ISIPClientCtlEvents_OnRedirectFailureEventHandler(AddressOf Me.AxSIPClientCtl_OnRedirectFailure)
      AddHandler Me.AxSIPClientCtl.OnPlayfileStop, New AxSIPActiveXLib._ISIPClientCtlEvents_OnPlayfileStopEventHandler(AddressOf Me.AxSIPClientCtl_OnPlayfileStop)
      AddHandler Me.AxSIPClientCtl.OnIncomingSipRequest, New AxSIPActiveXLib._ISIPClientCtlEvents_OnIncomingSipRequestEventHandler(AddressOf Me.AxSIPClientCtl_OnIncomingSipRequest)
      AddHandler Me.AxSIPClientCtl.OnStunFailure, New System.EventHandler(AddressOf Me.AxSIPClientCtl_OnStunFailure)
      AddHandler Me.AxSIPClientCtl.OnAlerting, New AxSIPActiveXLib._ISIPClientCtlEvents_OnAlertingEventHandler(AddressOf Me.AxSIPClientCtl_OnAlerting)
      AddHandler Me.AxSIPClientCtl.OnRemoteMediaStoped, New AxSIPActiveXLib._ISIPClientCtlEvents_OnRemoteMediaStopedEventHandler(AddressOf Me.AxSIPClientCtl_OnRemoteMediaStoped)
      AddHandler Me.AxSIPClientCtl.OnStunSuccess, New System.EventHandler(AddressOf Me.AxSIPClientCtl_OnStunSuccess)
      AddHandler Me.AxSIPClientCtl.OnOutgoingSipRequest, New AxSIPActiveXLib._ISIPClientCtlEvents_OnOutgoingSipRequestEventHandler(AddressOf Me.AxSIPClientCtl_OnOutgoingSipRequest)
      AddHandler Me.AxSIPClientCtl.OnLocalMediaStoped, New AxSIPActiveXLib._ISIPClientCtlEvents_OnLocalMediaStopedEventHandler(AddressOf Me.AxSIPClientCtl_OnLocalMediaStoped)
      AddHandler Me.AxSIPClientCtl.OnReregistration, New AxSIPActiveXLib._ISIPClientCtlEvents_OnReregistrationEventHandler(AddressOf Me.AxSIPClientCtl_OnReregistration)
      AddHandler Me.AxSIPClientCtl.OnRegistrationSuccess, New System.EventHandler(AddressOf Me.AxSIPClientCtl_OnRegistrationSuccess)
      AddHandler Me.AxSIPClientCtl.OnPIMIncomingMessage, New AxSIPActiveXLib._ISIPClientCtlEvents_OnPIMIncomingMessageEventHandler(AddressOf Me.AxSIPClientCtl_OnPIMIncomingMessage)
      AddHandler Me.AxSIPClientCtl.OnConnected, New AxSIPActiveXLib._ISIPClientCtlEvents_OnConnectedEventHandler(AddressOf Me.AxSIPClientCtl_OnConnected)
      AddHandler Me.AxSIPClientCtl.OnOutgoingSipResponse, New AxSIPActiveXLib._ISIPClientCtlEvents_OnOutgoingSipResponseEventHandler(AddressOf Me.AxSIPClientCtl_OnOutgoingSipResponse)
      AddHandler Me.AxSIPClientCtl.OnTerminatedLine, New AxSIPActiveXLib._ISIPClientCtlEvents_OnTerminatedLineEventHandler(AddressOf Me.AxSIPClientCtl_OnTerminatedLine)
      AddHandler Me.AxSIPClientCtl.OnRegistrationFailure, New System.EventHandler(AddressOf Me.AxSIPClientCtl_OnRegistrationFailure)
      AddHandler Me.AxSIPClientCtl.OnLocalMediaStarted, New AxSIPActiveXLib._ISIPClientCtlEvents_OnLocalMediaStartedEventHandler(AddressOf Me.AxSIPClientCtl_OnLocalMediaStarted)
      AddHandler Me.AxSIPClientCtl.OnRedirectSuccess, New AxSIPActiveXLib._ISIPClientCtlEvents_OnRedirectSuccessEventHandler(AddressOf Me.AxSIPClientCtl_OnRedirectSuccess)
      AddHandler Me.AxSIPClientCtl.OnHold, New AxSIPActiveXLib._ISIPClientCtlEvents_OnHoldEventHandler(AddressOf Me.AxSIPClientCtl_OnHold)
      AddHandler Me.AxSIPClientCtl.OnDTMF, New AxSIPActiveXLib._ISIPClientCtlEvents_OnDTMFEventHandler(AddressOf Me.AxSIPClientCtl_OnDTMF)
      AddHandler Me.AxSIPClientCtl.OnConnectingLine, New AxSIPActiveXLib._ISIPClientCtlEvents_OnConnectingLineEventHandler(AddressOf Me.AxSIPClientCtl_OnConnectingLine)
      AddHandler Me.AxSIPClientCtl.OnRemoteHold, New AxSIPActiveXLib._ISIPClientCtlEvents_OnRemoteHoldEventHandler(AddressOf Me.AxSIPClientCtl_OnRemoteHold)
      AddHandler Me.AxSIPClientCtl.OnUnregistration, New System.EventHandler(AddressOf Me.AxSIPClientCtl_OnUnregistration)
      AddHandler Me.AxSIPClientCtl.OnRemoteMediaStarted, New AxSIPActiveXLib._ISIPClientCtlEvents_OnRemoteMediaStartedEventHandler(AddressOf Me.AxSIPClientCtl_OnRemoteMediaStarted)
      AddHandler Me.AxSIPClientCtl.OnIncomingSipResponse, New AxSIPActiveXLib._ISIPClientCtlEvents_OnIncomingSipResponseEventHandler(AddressOf Me.AxSIPClientCtl_OnIncomingSipResponse)
      '
      'UpdateTimer
      '
      Me.UpdateTimer.Interval = 333
      AddHandler Me.UpdateTimer.Tick, New System.EventHandler(AddressOf Me.UpdateTimer_Tick)
      '
      'MainForm
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.ClientSize = New System.Drawing.Size(580, 666)
      Me.Controls.Add(Me.GbSipLog)
      Me.Controls.Add(Me.AxSIPClientCtl)
      Me.Controls.Add(Me.GbCodecs)
      Me.Controls.Add(Me.SsStatus)
      Me.Controls.Add(Me.MainMenu)
      Me.Controls.Add(Me.GbRecordFile)
      Me.Controls.Add(Me.GbPlayFile)
      Me.Controls.Add(Me.GbMicrophone)
      Me.Controls.Add(Me.GbSpeaker)
      Me.Controls.Add(Me.GbSIPPhone)
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
      Me.MainMenuStrip = Me.MainMenu
      Me.MaximizeBox = False
      Me.Name = "MainForm"
      Me.Text = "SIP Client SDK C# Demo [www.sipvendor.example]"
      AddHandler Me.Load, New System.EventHandler(AddressOf Me.MainForm_Load)
      AddHandler Me.FormClosing, New System.Windows.Forms.FormClosingEventHandler(AddressOf Me.MainForm_FormClosing)
      Me.GbSIPPhone.ResumeLayout(False)
      Me.GbSIPPhone.PerformLayout()
      Me.GbMicrophone.ResumeLayout(False)
      Me.GbMicrophone.PerformLayout()
      CType(Me.TbMicrophoneVolume, System.ComponentModel.ISupportInitialize).EndInit()
      Me.GbSpeaker.ResumeLayout(False)
      Me.GbSpeaker.PerformLayout()
      CType(Me.TbSpeakerVolume, System.ComponentModel.ISupportInitialize).EndInit()
      Me.GbRecordFile.ResumeLayout(False)
      Me.GbRecordFile.PerformLayout()
      Me.GbPlayFile.ResumeLayout(False)
      Me.GbPlayFile.PerformLayout()
      Me.SsStatus.ResumeLayout(False)
      Me.SsStatus.PerformLayout()
      Me.MainMenu.ResumeLayout(False)
      Me.MainMenu.PerformLayout()
      Me.GbCodecs.ResumeLayout(False)
      Me.GbSipLog.ResumeLayout(False)
      Me.GbSipLog.PerformLayout()
      CType(Me.AxSIPClientCtl, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)
      Me.PerformLayout()

   End Sub
   Friend GbSIPPhone As System.Windows.Forms.GroupBox
   Friend BtnPager As System.Windows.Forms.Button
   Friend LvIncomingCalls As System.Windows.Forms.ListView
   Friend ChConferenced As System.Windows.Forms.ColumnHeader
   Friend ChLineNumber As System.Windows.Forms.ColumnHeader
   Friend ChStatus As System.Windows.Forms.ColumnHeader
   Friend ChRemoteURI As System.Windows.Forms.ColumnHeader
   Friend ChCodec As System.Windows.Forms.ColumnHeader
   Friend BtnTransfer As System.Windows.Forms.Button
   Friend BtnHold As System.Windows.Forms.Button
   Friend BtnHangup As System.Windows.Forms.Button
   Friend BtnDial As System.Windows.Forms.Button
   Friend BtnPound As System.Windows.Forms.Button
   Friend Btn0 As System.Windows.Forms.Button
   Friend BtnStar As System.Windows.Forms.Button
   Friend Btn9 As System.Windows.Forms.Button
   Friend Btn8 As System.Windows.Forms.Button
   Friend Btn7 As System.Windows.Forms.Button
   Friend Btn6 As System.Windows.Forms.Button
   Friend Btn5 As System.Windows.Forms.Button
   Friend Btn4 As System.Windows.Forms.Button
   Friend Btn3 As System.Windows.Forms.Button
   Friend Btn2 As System.Windows.Forms.Button
   Friend Btn1 As System.Windows.Forms.Button
   Friend TbSipUri As System.Windows.Forms.TextBox
   Friend GbMicrophone As System.Windows.Forms.GroupBox
   Friend PbMicrophoneEnergy As System.Windows.Forms.ProgressBar
   Friend CbMicrophoneDevice As System.Windows.Forms.ComboBox
   Friend LblMicrophoneDevice As System.Windows.Forms.Label
   Friend CbMicrophoneMute As System.Windows.Forms.CheckBox
   Friend TbMicrophoneVolume As System.Windows.Forms.TrackBar
   Friend LblMicrophoneVolume As System.Windows.Forms.Label
   Friend GbSpeaker As System.Windows.Forms.GroupBox
   Friend PbSpeakerEnergy As System.Windows.Forms.ProgressBar
   Friend CbSpeakerDevice As System.Windows.Forms.ComboBox
   Friend LblSpeakerDevice As System.Windows.Forms.Label
   Friend CbSpeakerMute As System.Windows.Forms.CheckBox
   Friend TbSpeakerVolume As System.Windows.Forms.TrackBar
   Friend LblSpeakerVolume As System.Windows.Forms.Label
   Friend GbRecordFile As System.Windows.Forms.GroupBox
   Friend BtnStopRecording As System.Windows.Forms.Button
   Friend BtnStartRecording As System.Windows.Forms.Button
   Friend BtnSelectRecordFile As System.Windows.Forms.Button
   Friend TbRecordFile As System.Windows.Forms.TextBox
   Friend LblRecordFile As System.Windows.Forms.Label
   Friend GbPlayFile As System.Windows.Forms.GroupBox
   Friend BtnStopPlaying As System.Windows.Forms.Button
   Friend BtnStartPlaying As System.Windows.Forms.Button
   Friend BtnSelectPlayFile As System.Windows.Forms.Button
   Friend TbPlayFile As System.Windows.Forms.TextBox
   Friend LblPlayFile As System.Windows.Forms.Label
   Friend SsStatus As System.Windows.Forms.StatusStrip
   Friend TsslStatus As System.Windows.Forms.ToolStripStatusLabel
   Friend TsslRemoteURI As System.Windows.Forms.ToolStripStatusLabel
   Friend MainMenu As System.Windows.Forms.MenuStrip
   Friend FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
   Friend ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
   Friend ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
   Friend SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
   Friend SIPAccountToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
   Friend AudioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
   Friend GbCodecs As System.Windows.Forms.GroupBox
   Friend BtnDeselectAllVoiceCodecs As System.Windows.Forms.Button
   Friend BtnSelectAllVoiceCodecs As System.Windows.Forms.Button
   Friend LbCodecs As System.Windows.Forms.ListBox
   Friend PhoneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
   Friend InitializeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
   Friend ShutdownToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
   Friend AxSIPClientCtl As AxSIPActiveXLib.AxSIPClientCtl
   Friend GbSipLog As System.Windows.Forms.GroupBox
   Friend TbSipLog As System.Windows.Forms.TextBox
   Friend OfdOpenPlayFile As System.Windows.Forms.OpenFileDialog
   Friend SfdSaveRecordFile As System.Windows.Forms.SaveFileDialog
   Friend UpdateTimer As System.Windows.Forms.Timer
   Friend RegisterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
   Friend UnregisterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
   Friend ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator

End Class
