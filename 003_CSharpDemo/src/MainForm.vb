' Hosts the softphone's main window, which drives a SIP ActiveX control through menu commands,
' dial-pad and call buttons, audio controls, and the control's own events. Initialize turns saved
' settings into control properties, starts the control, and builds one list-view row per phone
' line; each row index is the line number that the control's events and call commands use. The
' control's selected line (PhoneLine) and the list view's selection are kept in step, and
' UpdateCallButtons derives the Dial, Hang Up and Hold captions from the selected line's call
' state. Dial and Hold clicks later read those captions back to decide what to do. Pager windows
' are kept in a dictionary keyed by the remote address-of-record, so each party gets one window.
Imports SIPActiveXLib

''' <summary>
''' Main form
''' </summary>
Public Class MainForm

   ''' <summary>
   ''' Set by the first constructed MainForm or created lazily by Default, and cleared when a form
   ''' built by Default closes, so the next Default access builds a fresh form.
   ''' </summary>
   Private Shared defaultInstance As MainForm

   ' Keep track of opened pager clients
   Private PagerForms As New Dictionary(Of String, PagerForm)()

   ''' <summary>
   ''' The first form constructed claims the default slot; later instances leave it untouched.
   ''' </summary>
   Public Sub New()
      InitializeComponent()
      If defaultInstance Is Nothing Then
         defaultInstance = Me
      End If
   End Sub

   ''' <summary>
   ''' Default instance of the main form
   ''' </summary>
   Public Shared ReadOnly Property [Default]() As MainForm
      Get
         ' Lazy creation: the constructor already stores the new form in defaultInstance, and the
         ' assignment here stores the same instance again.
         If defaultInstance Is Nothing Then
            defaultInstance = New MainForm()
            ' The FormClosed handler is attached only to forms created through this property.
            AddHandler defaultInstance.FormClosed, New System.Windows.Forms.FormClosedEventHandler(AddressOf defaultInstance_FormClosed)
         End If
         Return defaultInstance
      End Get
   End Property

   ''' <summary>
   ''' Clearing the field makes a closed, disposed form unreachable through Default.
   ''' </summary>
   Private Shared Sub defaultInstance_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
      defaultInstance = Nothing
   End Sub

   ''' <summary>
   ''' Report error
   ''' </summary>
   Friend Sub ReportError(ByVal ex As Exception)
      ' Shows the exception text, a blank line, then the control's LastError text, so a failed
      ' call shows both the .NET message and the control's own reason.
      Dim message As String = ex.Message & vbCrLf & vbCrLf & AxSIPClientCtl.LastError
      MessageBox.Show(message)
   End Sub

   ''' <summary>
   ''' Set status
   ''' </summary>
   Friend Sub SetStatus(ByVal message As String)
      TsslStatus.Text = message
      ' The one-argument overload also blanks the remote URI panel so a stale address from an
      ' earlier call is not left beside an unrelated message.
      TsslRemoteURI.Text = String.Empty
   End Sub

   ''' <summary>
   ''' Set status
   ''' </summary>
   Friend Sub SetStatus(ByVal message As String, ByVal remoteURI As String)
      TsslStatus.Text = message
      TsslRemoteURI.Text = remoteURI
   End Sub

   ''' <summary>
   ''' Remove pager form
   ''' </summary>
   Friend Sub RemovePagerForm(ByVal pagerForm As PagerForm)
      ' The Tag holds the full remote URI that ShowPagerForm stored; it is reduced to the same AOR
      ' key here so the entry removed is the one that was added.
      Dim remoteURI As String = pagerForm.TbDestinationURI.Tag.ToString()
      Dim aor As String = AxSIPClientCtl.URLGetAOR(remoteURI)
      PagerForms.Remove(aor)
   End Sub

   ''' <summary>
   ''' Ensure proper formatting of the SIP URI
   ''' </summary>
   Friend Shared Function FormatSipUri(ByVal SipUri As String) As String
      ' Adds the configured proxy as the domain only when the text has no "@"; for example "100"
      ' becomes "100@" followed by the SIPProxy setting, while "100@host" and an empty or null
      ' string come back unchanged.
      If Not String.IsNullOrEmpty(SipUri) AndAlso SipUri.Contains("@") = False Then
         SipUri = SipUri & "@" & My.Settings.SIPProxy
      End If

      Return SipUri
   End Function

   ''' <summary>
   ''' Show pager form
   ''' </summary>
   Private Function ShowPagerForm(ByVal IsOffline As Boolean, ByVal RemoteURI As String) As PagerForm
      ' Windows are keyed by AOR rather than the raw URI, so URIs that the control maps to the
      ' same AOR reuse one window.
      Dim remoteAOR As String = AxSIPClientCtl.URLGetAOR(RemoteURI)

      Dim pagerForm As PagerForm
      ' Reuses an existing window for this party; otherwise creates one owned by this form and
      ' records it so RemovePagerForm can later find it by the same key.
      If PagerForms.ContainsKey(remoteAOR) Then
         pagerForm = PagerForms(remoteAOR)
      Else
         pagerForm = New PagerForm(Me)
         PagerForms.Add(remoteAOR, pagerForm)
      End If

      ' Title, Tag and text are refreshed even on a reused window, so it shows the most recent URI
      ' used to reach that party; the Tag is what RemovePagerForm later reads.
      pagerForm.Text = AxSIPClientCtl.URLGetUserName(RemoteURI)
      pagerForm.TbDestinationURI.Tag = RemoteURI
      pagerForm.TbDestinationURI.Text = RemoteURI

      ' A new or hidden window is shown; one already visible is only raised, so an incoming
      ' message does not reopen or reset it.
      If pagerForm.Visible = False Then
         pagerForm.Show()
      Else
         pagerForm.BringToFront()
      End If

      Return pagerForm
   End Function

   ''' <summary>
   ''' Get SIP URI entered into SIP URI textbox
   ''' </summary>
   Private Function GetSipUri() As String
      Dim sipUri As String = TbSipUri.Text
      Return FormatSipUri(sipUri)
   End Function

   ''' <summary>
   ''' Add SIP message to SIP log
   ''' </summary>
   Private Sub AddSipLog(ByVal header As String, ByVal sipMessage As String, ByVal remoteAddress As String, ByVal remotePort As Integer)
      ' Produces "time header address:port", a line break, then the raw SIP message, and appends
      ' it to the log.
      Dim message As String = String.Format("{0} {1} {2}:{3}{4}{5}", DateTime.Now.ToLongTimeString(), header, remoteAddress, remotePort, vbCrLf, sipMessage)
      TbSipLog.Text = TbSipLog.Text & message
      ' Moving the caret to the end before ScrollToCaret keeps the newest entry in view.
      TbSipLog.SelectionStart = TbSipLog.TextLength
      TbSipLog.ScrollToCaret()
   End Sub

   ''' <summary>
   ''' Set status of line
   ''' </summary>
   Private Sub SetLineStatus(ByVal lineNo As Integer, ByVal message As String)
      ' The row index is the phone line number, as built during initialization; the column's
      ' DisplayIndex picks the subitem, which relies on the subitem order added there (blank text,
      ' line number, status, remote URI, codec).
      Dim item As ListViewItem = LvIncomingCalls.Items(lineNo)
      item.SubItems(ChStatus.DisplayIndex).Text = message
   End Sub

   ''' <summary>
   ''' Set status of line
   ''' </summary>
   Private Sub SetLineStatus(ByVal lineNo As Integer, ByVal message As String, ByVal remoteURI As String)
      Dim item As ListViewItem = LvIncomingCalls.Items(lineNo)
      item.SubItems(ChStatus.DisplayIndex).Text = message
      item.SubItems(ChRemoteURI.DisplayIndex).Text = remoteURI
   End Sub

   ''' <summary>
   ''' Update codec column for a line
   ''' </summary>
   Private Sub UpdateCodecColumn(ByVal lineNo As Integer)
      ' Asks the control which codec was negotiated on that line and writes it into the row's
      ' codec subitem; called on every media start and stop event.
      Dim codecName As String = AxSIPClientCtl.get_NegotiatedCodecName(lineNo)
      Dim item As ListViewItem = LvIncomingCalls.Items(lineNo)
      item.SubItems(ChCodec.DisplayIndex).Text = codecName
   End Sub

   ''' <summary>
   ''' Select line
   ''' </summary>
   Private Sub SelectPhoneLine(ByVal lineNo As Integer)
      ' Makes the line the control's active line first, since Dial, Hold, Transfer, DTMF and
      ' playback commands act on PhoneLine, then mirrors it as the single selected row and
      ' recomputes the buttons.
      AxSIPClientCtl.PhoneLine = lineNo
      LvIncomingCalls.SelectedIndices.Clear()
      LvIncomingCalls.SelectedIndices.Add(lineNo)
      UpdateCallButtons()
   End Sub

   ''' <summary>
   ''' Update status of controls
   ''' </summary>
   Private Sub UpdateControls()
      ' Enables almost every control only while the SIP control is initialized, including the
      ' energy-meter timer; the Initialize menu item is the inverse, enabled only while not
      ' initialized.
      Dim isInitialized As Boolean = AxSIPClientCtl.IsInitialized
      UpdateTimer.Enabled = isInitialized
      Btn0.Enabled = isInitialized
      Btn1.Enabled = isInitialized
      Btn2.Enabled = isInitialized
      Btn3.Enabled = isInitialized
      Btn4.Enabled = isInitialized
      Btn5.Enabled = isInitialized
      Btn6.Enabled = isInitialized
      Btn7.Enabled = isInitialized
      Btn8.Enabled = isInitialized
      Btn9.Enabled = isInitialized
      BtnStar.Enabled = isInitialized
      BtnPound.Enabled = isInitialized
      BtnDial.Enabled = isInitialized
      BtnHold.Enabled = isInitialized
      BtnHangup.Enabled = isInitialized
      BtnTransfer.Enabled = isInitialized
      BtnPager.Enabled = isInitialized
      TbSpeakerVolume.Enabled = isInitialized
      CbSpeakerMute.Enabled = isInitialized
      TbMicrophoneVolume.Enabled = isInitialized
      CbMicrophoneMute.Enabled = isInitialized
      BtnStartPlaying.Enabled = isInitialized
      BtnStopPlaying.Enabled = isInitialized
      BtnStartRecording.Enabled = isInitialized
      BtnStopRecording.Enabled = isInitialized
      CbSpeakerDevice.Enabled = isInitialized
      CbMicrophoneDevice.Enabled = isInitialized
      BtnSelectPlayFile.Enabled = isInitialized
      BtnSelectRecordFile.Enabled = isInitialized
      BtnSelectAllVoiceCodecs.Enabled = isInitialized
      BtnDeselectAllVoiceCodecs.Enabled = isInitialized
      ' Reads as Enabled = (isInitialized = False), so Initialize is enabled exactly when Shutdown
      ' is not.
      InitializeToolStripMenuItem.Enabled = isInitialized = False
      ShutdownToolStripMenuItem.Enabled = isInitialized
      RegisterToolStripMenuItem.Enabled = isInitialized
      UnregisterToolStripMenuItem.Enabled = isInitialized
      AudioToolStripMenuItem.Enabled = isInitialized
   End Sub

   ''' <summary>
   ''' Update status of call control buttons
   ''' </summary>
   Private Sub UpdateCallButtons()
      ' Enable or disable Dial, Hangup, Hold, and Transfer buttons
      If LvIncomingCalls.SelectedIndices.Count > 0 Then
         BtnHold.Enabled = True
         BtnTransfer.Enabled = True
         ' Only the first selected row counts; the list is kept at one selection by
         ' SelectPhoneLine.
         Dim lineNo As Integer = LvIncomingCalls.SelectedIndices(0)
         Dim lineState As CallState = AxSIPClientCtl.get_CallState(lineNo)
         ' The captions set here are read back by BtnDial_Click and BtnHold_Click, so a caption
         ' change here must match the text those handlers test for.
         Select Case lineState
            Case CallState.Lcs_Free
               BtnDial.Enabled = True
               BtnHangup.Enabled = False
               BtnDial.Text = "Dial"
               BtnHangup.Text = "Cancel"
            ' An incoming call waiting for an answer turns Dial into Accept, which makes
            ' BtnDial_Click call AcceptCall instead of Connect.
            Case CallState.Lcs_Waiting
               BtnHangup.Enabled = True
               BtnDial.Enabled = True
               BtnDial.Text = "Accept"
               BtnHangup.Text = "Cancel"
            Case Else
               BtnDial.Enabled = False
               BtnHangup.Enabled = True
               BtnDial.Text = "Dial"
               ' Any busy state disables Dial; a line still ringing out shows Cancel, and every
               ' other busy state shows Hang Up, though both captions lead to Disconnect.
               If lineState = CallState.Lcs_Ringing Then
                  BtnHangup.Text = "Cancel"
               Else
                  BtnHangup.Text = "Hang Up"
               End If
         End Select

         ' Check hold button status
         If lineState <> CallState.Lcs_Hold AndAlso lineState <> CallState.Lcs_RemoteHold Then
            BtnHold.Text = "Hold"
         Else
            BtnHold.Text = "Un Hold"
         End If
      Else
         BtnDial.Enabled = False
         BtnHangup.Enabled = False
         BtnHold.Enabled = False
         BtnTransfer.Enabled = False
      End If
   End Sub


#Region "Application menu"

   ''' <summary>
   ''' Menu File/Initialize
   ''' </summary>
   Public Sub InitializeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      ' Every step runs inside one Try, so a failure such as a non-numeric listen port stops the
      ' rest of initialization and is shown through ReportError.
      Try
         If AxSIPClientCtl.IsInitialized = False Then

            ' Set number of lines
            AxSIPClientCtl.MaxPhoneLines = 8

            ' Enable DNS SRV lookup
            AxSIPClientCtl.DnsSrvEnabled = My.Settings.EnableDnsSrv

            ' Use ports set in Options dialog box
            Dim ListenPort As Integer = 5060
            ' An empty ListenPort setting keeps 5060; a non-empty one must parse as an integer or
            ' Convert.ToInt32 throws.
            If (My.Settings.ListenPort.Length > 0) Then
               ListenPort = Convert.ToInt32(My.Settings.ListenPort)
            End If

            ' Enable or disable logging
            AxSIPClientCtl.LogEnabled = My.Settings.EnableLogging

            AxSIPClientCtl.UserID = My.Settings.UserID
            AxSIPClientCtl.LoginID = My.Settings.LoginID
            AxSIPClientCtl.Password = My.Settings.Password
            AxSIPClientCtl.RegistrationProxy = My.Settings.SIPProxy
            AxSIPClientCtl.DisplayName = My.Settings.DisplayName
            AxSIPClientCtl.OutboundProxy = My.Settings.OutboundProxy
            AxSIPClientCtl.Realm = My.Settings.Realm

            ' TransportType 0 puts the listen port on UDP; any other value puts it on TCP, and the
            ' unused transport gets -1.
            If My.Settings.TransportType = 0 Then
               AxSIPClientCtl.UDPPort = ListenPort
               AxSIPClientCtl.TCPPort = -1
            Else
               AxSIPClientCtl.UDPPort = -1
               AxSIPClientCtl.TCPPort = ListenPort
            End If

            ' Line count, credentials, proxies and ports are all set before Initialize, which
            ' binds to the configured listen IP.
            AxSIPClientCtl.Initialize(My.Settings.ListenIP)

            ' Clear phone lines
            LvIncomingCalls.Items.Clear()
            For i = 0 To AxSIPClientCtl.MaxPhoneLines - 1
               Dim item As ListViewItem = LvIncomingCalls.Items.Add(String.Empty)
               item.SubItems.Add(i.ToString())
               item.SubItems.Add("Free")
               item.SubItems.Add("")
               item.SubItems.Add("")
            Next
            SelectPhoneLine(0)

            ' Populate codecs
            LbCodecs.Items.Clear()
            ' Lists every codec the control offers and selects each one in the list box.
            For i = 0 To AxSIPClientCtl.VoiceCodecCount - 1
               Dim codecName As String = AxSIPClientCtl.GetVoiceCodecName(i)
               Dim index As Integer = LbCodecs.Items.Add(codecName)
               LbCodecs.SelectedIndices.Add(index)
            Next

            ' Populate speaker devices
            CbSpeakerDevice.Items.Clear()
            ' Falls back to index 0 when no listed device name equals the control's current output
            ' device name.
            Dim curOutDev As String = AxSIPClientCtl.OutputDeviceName
            Dim iCurSpeaker As Integer = 0

            For i = 0 To AxSIPClientCtl.OutDevNum - 1
               Dim DevName As String = AxSIPClientCtl.GetOutDevName(i)
               Dim index As Integer = CbSpeakerDevice.Items.Add(DevName)
               If DevName = curOutDev Then
                  iCurSpeaker = index
               End If
            Next

            ' With no output devices this sets SelectedIndex 0 on an empty list, which throws and
            ' is reported by the outer Catch.
            CbSpeakerDevice.SelectedIndex = iCurSpeaker

            TbSpeakerVolume.Value = AxSIPClientCtl.SpeakerVolume
            CbSpeakerMute.Checked = AxSIPClientCtl.SpeakerMuted

            ' Populate mic devices
            CbMicrophoneDevice.Items.Clear()
            Dim curInDev As String = AxSIPClientCtl.InputDeviceName
            Dim iCurMicrophone As Integer = 0

            For i = 0 To AxSIPClientCtl.InDevNum - 1
               Dim DevName As String = AxSIPClientCtl.GetInDevName(i)
               Dim index As Integer = CbMicrophoneDevice.Items.Add(DevName)
               If DevName = curInDev Then
                  iCurMicrophone = index
               End If
            Next

            CbMicrophoneDevice.SelectedIndex = iCurMicrophone

            TbMicrophoneVolume.Value = AxSIPClientCtl.MicrophoneVolume
            CbMicrophoneMute.Checked = AxSIPClientCtl.MicrophoneMuted

            ' Controls are enabled before the saved device indexes and the NAT, phone and audio
            ' settings are applied.
            UpdateControls()
            UpdateCallButtons()

            ' Device indexes saved at shutdown override the device the control reports; a negative
            ' value means nothing was saved. An index beyond the current device list, such as after
            ' a device was removed, keeps the device the control reports.
            If My.Settings.SpeakerDevice >= 0 AndAlso My.Settings.SpeakerDevice < CbSpeakerDevice.Items.Count Then
               CbSpeakerDevice.SelectedIndex = My.Settings.SpeakerDevice
            End If

            If My.Settings.MicrophoneDevice >= 0 AndAlso My.Settings.MicrophoneDevice < CbMicrophoneDevice.Items.Count Then
               CbMicrophoneDevice.SelectedIndex = My.Settings.MicrophoneDevice
            End If

            ' Apply NAT settings
            AccountSettingsForm.ApplyNATSettings(Me)

            ' Apply phone settings
            PhoneSettingsForm.ApplySettings(Me)

            ' Apply audio settings
            AudioSettingsForm.ApplySettings(Me)

            ' With AutoRegister set, registration starts right away and the result arrives later
            ' through the registration events, which replace this status text.
            If My.Settings.AutoRegister Then
               AxSIPClientCtl.Register()
               SetStatus("Registering...")
            Else
               SetStatus("Initialized")
            End If
         End If
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub

   ''' <summary>
   ''' Menu File/Shutdown
   ''' </summary>
   Public Sub ShutdownToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         If AxSIPClientCtl.IsInitialized Then
            ' Device indexes are saved before the combo boxes are cleared, because clearing resets
            ' SelectedIndex to -1.
            My.Settings.SpeakerDevice = CbSpeakerDevice.SelectedIndex
            My.Settings.MicrophoneDevice = CbMicrophoneDevice.SelectedIndex

            ' After Shutdown, IsInitialized is read by UpdateControls, which disables the call and
            ' audio controls and re-enables Initialize.
            AxSIPClientCtl.Shutdown()
            LvIncomingCalls.Items.Clear()
            CbSpeakerDevice.Items.Clear()
            CbMicrophoneDevice.Items.Clear()
            LbCodecs.Items.Clear()
            UpdateControls()

            ' Only the first form is closed per pass and enumeration restarts, because removing an
            ' entry from PagerForms during a For Each would invalidate the enumerator; the loop
            ' ends only once closing has emptied the dictionary.
            While PagerForms.Count > 0
               For Each pagerForm As PagerForm In PagerForms.Values
                  pagerForm.Close()
                  Exit For
               Next
            End While

            SetStatus("Not initialized")
         End If
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub

   ''' <summary>
   ''' Menu File/Exit
   ''' </summary>
   Public Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Me.Close()
   End Sub

   ''' <summary>
   ''' Menu Settings/Account
   ''' </summary>
   Public Sub AccountToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      ' Settings dialogs are modal and receive this form so they can act on it.
      Dim dlg As New AccountSettingsForm(Me)
      dlg.ShowDialog(Me)
   End Sub

   ''' <summary>
   ''' Menu Settings/Audio
   ''' </summary>
   Public Sub AudioToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Dim dlg As New AudioSettingsForm(Me)
      dlg.ShowDialog(Me)
   End Sub

   ''' <summary>
   ''' Menu Settings/Phone
   ''' </summary>
   Public Sub PhoneToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Dim dlg As New PhoneSettingsForm(Me)
      dlg.ShowDialog(Me)
   End Sub

   ''' <summary>
   ''' Register
   ''' </summary>
   Public Sub RegisterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         AxSIPClientCtl.Register()
         SetStatus("Registering...", My.Settings.SIPProxy)
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub

   ''' <summary>
   ''' Unregister
   ''' </summary>
   Public Sub UnregisterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         AxSIPClientCtl.UnRegister()
         SetStatus("Un-registering...", My.Settings.SIPProxy)
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub


#End Region

   ''' <summary>
   ''' Main form is loading, restore settings
   ''' </summary>
   Public Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         ' Proxy settings are not set when application is opened first time
         Dim showSignUpForm As Boolean = (String.IsNullOrEmpty(My.Settings.LoginID) OrElse String.IsNullOrEmpty(My.Settings.SIPProxy))
         ' A missing login ID or proxy means the account has never been set up, so the account
         ' dialog is shown before the main window is used.
         If showSignUpForm = True Then
            Dim dlg As New AccountSettingsForm(Me)
            dlg.ShowInTaskbar = True
            dlg.ShowDialog(Me)
         End If

         ' The SIP control is not initialized at load, so this leaves only Initialize and the
         ' settings menus usable.
         UpdateControls()

         TbSipUri.Text = My.Settings.SipUri
         TbPlayFile.Text = My.Settings.PlayFile
         TbRecordFile.Text = My.Settings.RecordFile
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Main form is closing, persist settings
   ''' </summary>
   Public Sub MainForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
      Try
         ' The SIP URI and file paths are saved on close and restored in MainForm_Load; errors
         ' while saving are ignored so closing still proceeds.
         My.Settings.SipUri = TbSipUri.Text
         My.Settings.PlayFile = TbPlayFile.Text
         My.Settings.RecordFile = TbRecordFile.Text
         My.Settings.Save()
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Send 1
   ''' </summary>
   Public Sub Btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         ' Each digit, star and pound button sends its character as DTMF on the control's active
         ' line.
         AxSIPClientCtl.SendDTMF("1")
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub

   ''' <summary>
   ''' Send 2
   ''' </summary>
   Public Sub Btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         AxSIPClientCtl.SendDTMF("2")
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub

   ''' <summary>
   ''' Send 3
   ''' </summary>
   Public Sub Btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         AxSIPClientCtl.SendDTMF("3")
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub

   ''' <summary>
   ''' Send 4
   ''' </summary>
   Public Sub Btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         AxSIPClientCtl.SendDTMF("4")
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub

   ''' <summary>
   ''' Send 5
   ''' </summary>
   Public Sub Btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         AxSIPClientCtl.SendDTMF("5")
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub

   ''' <summary>
   ''' Send 6
   ''' </summary>
   Public Sub Btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         AxSIPClientCtl.SendDTMF("6")
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub

   ''' <summary>
   ''' Send 7
   ''' </summary>
   Public Sub Btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         AxSIPClientCtl.SendDTMF("7")
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub

   ''' <summary>
   ''' Send 8
   ''' </summary>
   Public Sub Btn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         AxSIPClientCtl.SendDTMF("8")
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub

   ''' <summary>
   ''' Send 9
   ''' </summary>
   Public Sub Btn9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         AxSIPClientCtl.SendDTMF("9")
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub

   ''' <summary>
   ''' Send 0
   ''' </summary>
   Public Sub Btn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         AxSIPClientCtl.SendDTMF("0")
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub

   ''' <summary>
   ''' Send asterisk
   ''' </summary>
   Public Sub BtnStar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         AxSIPClientCtl.SendDTMF("*")
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub

   ''' <summary>
   ''' Send hash
   ''' </summary>
   Public Sub BtnPound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         AxSIPClientCtl.SendDTMF("#")
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub

   ''' <summary>
   ''' Dial/accept/pickup
   ''' </summary>
   Public Sub BtnDial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         ' The caption set by UpdateCallButtons chooses the action: "Dial" places a call, and
         ' "Accept" answers the waiting call on the active line.
         If BtnDial.Text = "Dial" Then
            ' Dial
            Dim SipUri As String = GetSipUri()
            AxSIPClientCtl.Connect(SipUri)

            Dim message As String = "Dialing..."
            ' The status goes to the row of the control's active line, which is the line Connect
            ' uses.
            SetLineStatus(AxSIPClientCtl.PhoneLine, message, SipUri)
            SetStatus(message, SipUri)

            UpdateCallButtons()
         Else
            ' Accept call
            AxSIPClientCtl.AcceptCall()
            UpdateCallButtons()
         End If
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub

   ''' <summary>
   ''' Hangup
   ''' </summary>
   Public Sub BtnHangup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         ' Only the request is sent here; the row reset and button update happen when
         ' OnTerminatedLine fires.
         AxSIPClientCtl.Disconnect()
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub

   ''' <summary>
   ''' Hold and unhold call
   ''' </summary>
   Public Sub BtnHold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         ' The caption from UpdateCallButtons decides the direction; the row's status text is
         ' updated later by the OnHold and OnRemoteHold events.
         If BtnHold.Text = "Un Hold" Then
            ' Un Hold
            AxSIPClientCtl.Unhold()
         Else
            ' Hold
            AxSIPClientCtl.Hold()
         End If
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub

   ''' <summary>
   ''' Transfer call
   ''' </summary>
   Public Sub BtnTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         Dim SipUri As String = GetSipUri()

         ' A URI in the text box means a direct transfer to it; an empty box, which FormatSipUri
         ' leaves empty, leads to choosing another line instead.
         If Not String.IsNullOrEmpty(SipUri) Then
            ' Blind transfer
            AxSIPClientCtl.TransferCall(SipUri)
         Else
            ' Consulted transfer
            Dim lineNo As Integer = LvIncomingCalls.SelectedIndices(0)
            ' The button is enabled only when a row is selected, so SelectedIndices(0) has an
            ' entry here.
            Dim lineState As CallState = AxSIPClientCtl.get_CallState(lineNo)

            ' Ensure that the line is not free
            If lineState <> CallState.Lcs_Free Then
               Dim dlg As New SelectLineForm(AxSIPClientCtl, lineNo)
               dlg.ShowDialog(Me)
            End If
         End If
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub

   ''' <summary>
   ''' Selected line status changed
   ''' </summary>
   Public Sub LvIncomingCalls_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
      ' Selection can briefly be empty while it changes; that case is ignored, so the active line
      ' stays as it was.
      If LvIncomingCalls.SelectedIndices.Count > 0 Then
         Dim lineNo As Integer = LvIncomingCalls.SelectedIndices(0)
         AxSIPClientCtl.PhoneLine = lineNo
         UpdateCallButtons()
      End If
   End Sub

   ''' <summary>
   ''' Conference status changed
   ''' </summary>
   Public Sub LvIncomingCalls_ItemChecked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs)
      ' The row index is the phone line whose conference checkbox changed.
      Dim lineNo As Integer = e.Item.Index
      Dim lineState As CallState = AxSIPClientCtl.get_CallState(lineNo)

      ' Allow conference state to change only if line is connected, in consultation,
      ' or on hold state
      If e.Item.Checked AndAlso (lineState = CallState.Lcs_Connected OrElse lineState = CallState.Lcs_Hold OrElse lineState = CallState.Lcs_RemoteHold) Then
         ' Joining is allowed only from connected or held states; the line is made active first
         ' because ConferenceJoin and ConferenceRemove act on the active line.
         AxSIPClientCtl.PhoneLine = lineNo
         AxSIPClientCtl.ConferenceJoin()
      ElseIf e.Item.Checked = False AndAlso lineState = CallState.Lcs_InConference Then
         AxSIPClientCtl.PhoneLine = lineNo
         AxSIPClientCtl.ConferenceRemove()
      Else
         ' Any other check change is reverted, so a checkbox can be ticked only on lines that can
         ' join and unticked only on lines in the conference.
         e.Item.Checked = False
      End If
   End Sub

   ''' <summary>
   ''' Start pager client by clicking on Pager button
   ''' </summary>
   Public Sub BtnPager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      ' With a free or no selected line, the pager opens for the URI typed in the text box; on a
      ' busy line it opens for that call's remote party.
      If LvIncomingCalls.SelectedIndices.Count > 0 Then
         Dim lineNo As Integer = LvIncomingCalls.SelectedIndices(0)
         Dim remoteURI As String
         If AxSIPClientCtl.get_CallState(lineNo) = CallState.Lcs_Free Then
            remoteURI = GetSipUri()
            ShowPagerForm(True, remoteURI)
         Else
            remoteURI = AxSIPClientCtl.get_RemoteURI(lineNo)
            ShowPagerForm(False, remoteURI)
         End If
      Else
         Dim remoteURI As String = GetSipUri()
         ShowPagerForm(True, remoteURI)
      End If
   End Sub


#Region "Audio settings"

   ''' <summary>
   ''' Change speaker volume
   ''' </summary>
   Public Sub TbSpeakerVolume_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         AxSIPClientCtl.SpeakerVolume = TbSpeakerVolume.Value
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub

   ''' <summary>
   ''' Mute speaker
   ''' </summary>
   Public Sub CbSpeakerMute_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         AxSIPClientCtl.SpeakerMuted = CbSpeakerMute.Checked
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub

   ''' <summary>
   ''' Change speaker device
   ''' </summary>
   Public Sub CbSpeakerDevice_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         ' Applies the chosen device by name, since the control's output device is set by name
         ' rather than index.
         Dim deviceName As String = CbSpeakerDevice.Items(CbSpeakerDevice.SelectedIndex).ToString()
         AxSIPClientCtl.OutputDeviceName = deviceName
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub

   ''' <summary>
   ''' Change microphone volume
   ''' </summary>
   Public Sub TbMicrophoneVolume_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         AxSIPClientCtl.MicrophoneVolume = TbMicrophoneVolume.Value
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub

   ''' <summary>
   ''' Mute microphone
   ''' </summary>
   Public Sub CbMicrophoneMute_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         AxSIPClientCtl.MicrophoneMuted = CbMicrophoneMute.Checked
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub

   ''' <summary>
   ''' Change microphone device
   ''' </summary>
   Public Sub CbMicrophoneDevice_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         ' Applies the chosen input device by name, matching how the list was filled from
         ' GetInDevName.
         Dim deviceName As String = CbMicrophoneDevice.Items(CbMicrophoneDevice.SelectedIndex).ToString()
         AxSIPClientCtl.InputDeviceName = deviceName
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub

   ''' <summary>
   ''' Select play file button clicked
   ''' </summary>
   Public Sub BtnSelectPlayFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Dim Result As System.Windows.Forms.DialogResult = OfdOpenPlayFile.ShowDialog()
      If Result = System.Windows.Forms.DialogResult.OK Then
         TbPlayFile.Text = OfdOpenPlayFile.FileName
      End If
   End Sub

   ''' <summary>
   ''' Start playing file button clicked
   ''' </summary>
   Public Sub BtnStartPlaying_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         ' An empty path is skipped silently; otherwise the file plays on the control's active
         ' line.
         If TbPlayFile.Text.Length > 0 Then
            AxSIPClientCtl.StartPlaying(TbPlayFile.Text)
            SetStatus("Started playing file on line# " & AxSIPClientCtl.PhoneLine.ToString())
         End If
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub

   ''' <summary>
   ''' Stop playing file button clicked
   ''' </summary>
   Public Sub BtnStopPlaying_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         AxSIPClientCtl.StopPlaying()
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub

   ''' <summary>
   ''' Select record file button clicked
   ''' </summary>
   Public Sub BtnSelectRecordFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Dim Result As System.Windows.Forms.DialogResult = SfdSaveRecordFile.ShowDialog()
      If Result = System.Windows.Forms.DialogResult.OK Then
         TbRecordFile.Text = SfdSaveRecordFile.FileName
      End If
   End Sub

   ''' <summary>
   ''' Start recording button clicked
   ''' </summary>
   Public Sub BtnStartRecording_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         If TbRecordFile.Text.Length > 0 Then
            AxSIPClientCtl.StartRecording(TbRecordFile.Text)
            SetStatus("Started recording file on line# " & AxSIPClientCtl.PhoneLine.ToString())
         End If
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub

   ''' <summary>
   ''' Stop recording button clicked
   ''' </summary>
   Public Sub BtnStopRecording_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         AxSIPClientCtl.StopRecording()
         SetStatus("Stopped recording file on line# " & AxSIPClientCtl.PhoneLine.ToString())
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub

   ''' <summary>
   ''' Update microphone and speakers volumes
   ''' </summary>
   Public Sub UpdateTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
      ' Polled while initialized, since UpdateControls enables the timer only then; the energy
      ' values are rounded to integers for the progress bars.
      PbSpeakerEnergy.Value = Convert.ToInt32(AxSIPClientCtl.SpeakerEnergy)
      PbMicrophoneEnergy.Value = Convert.ToInt32(AxSIPClientCtl.MicrophoneEnergy)
   End Sub

   ''' <summary>
   ''' Select all codecs
   ''' </summary>
   Public Sub BtnSelectAllVoiceCodecs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         ' The control's codec selection changes first, then the list box is made to match.
         AxSIPClientCtl.SelectAllVoiceCodecs()
         LbCodecs.SelectedIndices.Clear()
         For i As Integer = 0 To LbCodecs.Items.Count - 1
            LbCodecs.SelectedIndices.Add(i)
         Next
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub

   ''' <summary>
   ''' Deselect all codecs
   ''' </summary>
   Public Sub BtnDeselectAllVoiceCodecs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         AxSIPClientCtl.DeselectAllVoiceCodecs()
         LbCodecs.SelectedIndices.Clear()
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub

   ''' <summary>
   ''' Selection change in codecs listbox
   ''' </summary>
   Public Sub LbCodecs_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         ' Rebuilds the control's codec selection from the list box: deselect all, then select
         ' each highlighted index, so the list box index must match the control's codec index as
         ' filled at initialization.
         AxSIPClientCtl.DeselectAllVoiceCodecs()
         For Each index As Integer In LbCodecs.SelectedIndices
            AxSIPClientCtl.SelectVoiceCodec(index)
         Next
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub

#End Region


#Region "SipClient events"

   ''' <summary>
   ''' Registration was successful
   ''' </summary>
   Public Sub AxSIPClientCtl_OnRegistrationSuccess(ByVal sender As System.Object, ByVal e As System.EventArgs)
      SetStatus("Successfully registered", My.Settings.SIPProxy)
   End Sub

   ''' <summary>
   ''' Reregistration occured
   ''' </summary>
   Public Sub AxSIPClientCtl_OnReregistration(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnReregistrationEvent)
      SetStatus("Successfully re-registered", My.Settings.SIPProxy)
   End Sub

   ''' <summary>
   ''' Unregistration was successful
   ''' </summary>
   Public Sub AxSIPClientCtl_OnUnregistration(ByVal sender As System.Object, ByVal e As System.EventArgs)
      SetStatus("Successfully un-registered", My.Settings.SIPProxy)
   End Sub

   ''' <summary>
   ''' Registration failed
   ''' </summary>
   Public Sub AxSIPClientCtl_OnRegistrationFailure(ByVal sender As System.Object, ByVal e As System.EventArgs)
      ' Shows the registrar's response code and text, with the proxy in the URI panel.
      SetStatus("Failed to register: " + AxSIPClientCtl.RegistrationResponseCode.ToString() + ": " + AxSIPClientCtl.RegistrationResponseText, My.Settings.SIPProxy)
   End Sub

   ''' <summary>
   ''' Stun success
   ''' </summary>
   Public Sub AxSIPClientCtl_OnStunSuccess(ByVal sender As System.Object, ByVal e As System.EventArgs)
      SetStatus("STUN binding has been obtained successfully", My.Settings.NatServer)
   End Sub

   ''' <summary>
   ''' Stun failure
   ''' </summary>
   Public Sub AxSIPClientCtl_OnStunFailure(ByVal sender As System.Object, ByVal e As System.EventArgs)
      SetStatus("Failed to obtain STUN binding", My.Settings.NatServer)
   End Sub

   ''' <summary>
   ''' Connecting line
   ''' </summary>
   Public Sub AxSIPClientCtl_OnConnectingLine(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnConnectingLineEvent)
      Try
         ' Selecting the ringing line makes it active and, while it is waiting, turns Dial into
         ' Accept so one click answers it.
         SelectPhoneLine(e.nLine)
         Dim status As String = "Incoming call"
         SetLineStatus(e.nLine, status, e.sFromURI)
         SetStatus(status, e.sFromURI)
         UpdateCallButtons()
         ' Brings the window forward so an incoming call is seen.
         Me.BringToFront()
      Catch ex As Exception
         ReportError(ex)
      End Try
   End Sub

   ''' <summary>
   ''' Alerting the other party
   ''' </summary>
   Public Sub AxSIPClientCtl_OnAlerting(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnAlertingEvent)
      Dim status As String = "Alerting..."
      SetLineStatus(e.nLine, status, e.sFromURI)
      SetStatus(status, e.sFromURI)
      UpdateCallButtons()
   End Sub

   ''' <summary>
   ''' Connected event
   ''' </summary>
   Public Sub AxSIPClientCtl_OnConnected(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnConnectedEvent)
      Dim status As String = "Connected"
      SetLineStatus(e.nLine, status, e.sFromURI)
      SetStatus(status, e.sFromURI)
      UpdateCallButtons()
   End Sub

   ''' <summary>
   ''' Disconnect event
   ''' </summary>
   Public Sub AxSIPClientCtl_OnTerminatedLine(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnTerminatedLineEvent)
      Dim item As ListViewItem = LvIncomingCalls.Items(e.nLine)
      ' Clearing the checkbox goes through LvIncomingCalls_ItemChecked, which by then sees the
      ' line's new state.
      item.Checked = False

      SetLineStatus(e.nLine, "Free", String.Empty)
      ' The row returns to "Free" with no remote URI, and the status bar shows the control's
      ' response code and text for that line.
      SetStatus("Disconnected: " & AxSIPClientCtl.get_LineResponseCode(e.nLine).ToString() & ": " & AxSIPClientCtl.get_LineResponseText(e.nLine), e.sFromURI)
      UpdateCallButtons()
   End Sub

   ''' <summary>
   ''' Hold event invoked in response to user hold request
   ''' </summary>
   Public Sub AxSIPClientCtl_OnHold(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnHoldEvent)
      Dim status As String = "Local Hold"
      SetLineStatus(e.nLine, status, e.sFromURI)
      SetStatus(status, e.sFromURI)
      UpdateCallButtons()
   End Sub

   ''' <summary>
   ''' RemoteHold event invoked in response to remote hold request
   ''' </summary>
   Public Sub AxSIPClientCtl_OnRemoteHold(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnRemoteHoldEvent)
      Dim status As String = "Remote Hold"
      SetLineStatus(e.nLine, status, e.sFromURI)
      SetStatus(status, e.sFromURI)
      UpdateCallButtons()
   End Sub

   ''' <summary>
   ''' Redirect was successful
   ''' </summary>
   Public Sub AxSIPClientCtl_OnRedirectSuccess(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnRedirectSuccessEvent)
      SetStatus("Call transfer succeeded on line# " & e.nLine.ToString())
   End Sub

   ''' <summary>
   ''' Redirect failed
   ''' </summary>
   Public Sub AxSIPClientCtl_OnRedirectFailure(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnRedirectFailureEvent)
      ' Uses the two-argument overload, so the row keeps its remote URI and only the status text
      ' changes.
      SetLineStatus(e.nLine, "Call transfer failed")
      SetStatus("Call transfer failed on line# " & e.nLine.ToString())
   End Sub

   ''' <summary>
   ''' DTMF detected
   ''' </summary>
   Public Sub AxSIPClientCtl_OnDTMF(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnDTMFEvent)
      SetStatus("DTMF detected " & e.nSignal.ToString() & " on line# " & e.nLine.ToString(), e.sFromURI)
   End Sub

   ''' <summary>
   ''' Stop playing event
   ''' </summary>
   Public Sub AxSIPClientCtl_OnPlayfileStop(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnPlayfileStopEvent)
      SetStatus("Stopped playing file on line# " & e.nLine.ToString(), e.sFromURI)
   End Sub

   ''' <summary>
   ''' PIM Incoming message
   ''' </summary>
   Public Sub AxSIPClientCtl_OnPIMIncomingMessage(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnPIMIncomingMessageEvent)
      ' Opens or reuses the sender's pager window, then adds the message under the sender's user
      ' name.
      Dim pagerForm As PagerForm = ShowPagerForm(False, e.sFromURI)
      Dim userName As String = AxSIPClientCtl.URLGetUserName(e.sFromURI)
      pagerForm.AddMessage(userName, e.sMessage)
   End Sub

   ''' <summary>
   ''' Codec has changed
   ''' </summary>
   Public Sub AxSIPClientCtl_OnLocalMediaStarted(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnLocalMediaStartedEvent)
      ' All four media start and stop events refresh the codec column, so it tracks renegotiation
      ' during a call.
      UpdateCodecColumn(e.nLine)
   End Sub

   ''' <summary>
   ''' Codec has changed
   ''' </summary>
   Public Sub AxSIPClientCtl_OnLocalMediaStoped(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnLocalMediaStopedEvent)
      UpdateCodecColumn(e.nLine)
   End Sub

   ''' <summary>
   ''' Codec has changed
   ''' </summary>
   Public Sub AxSIPClientCtl_OnRemoteMediaStarted(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnRemoteMediaStartedEvent)
      UpdateCodecColumn(e.nLine)
   End Sub

   ''' <summary>
   ''' Codec has changed
   ''' </summary>
   Public Sub AxSIPClientCtl_OnRemoteMediaStoped(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnRemoteMediaStopedEvent)
      UpdateCodecColumn(e.nLine)
   End Sub

   ''' <summary>
   ''' Incoming SIP request
   ''' </summary>
   Public Sub AxSIPClientCtl_OnIncomingSipRequest(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnIncomingSipRequestEvent)
      ' The four SIP message events differ only in the header text, giving a single log of traffic
      ' in both directions.
      AddSipLog("Received request from", e.psSIPMessage, e.sRemoteAddress, e.nRemotePort)
   End Sub

   ''' <summary>
   ''' Incoming SIP response
   ''' </summary>
   Public Sub AxSIPClientCtl_OnIncomingSipResponse(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnIncomingSipResponseEvent)
      AddSipLog("Received response from", e.psSIPMessage, e.sRemoteAddress, e.nRemotePort)
   End Sub

   ''' <summary>
   ''' Outgoing SIP request
   ''' </summary>
   Public Sub AxSIPClientCtl_OnOutgoingSipRequest(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnOutgoingSipRequestEvent)
      AddSipLog("Request sent to", e.psSIPMessage, e.sRemoteAddress, e.nRemotePort)
   End Sub

   ''' <summary>
   ''' Outgoing SIP response
   ''' </summary>
   Public Sub AxSIPClientCtl_OnOutgoingSipResponse(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnOutgoingSipResponseEvent)
      AddSipLog("Response sent to", e.psSIPMessage, e.sRemoteAddress, e.nRemotePort)
   End Sub

#End Region

End Class
