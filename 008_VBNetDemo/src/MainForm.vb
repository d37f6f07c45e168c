''' <summary>
''' Drives a SIP softphone through the AxSIPClientCtl ActiveX control, turning menu, button and list
''' actions into control calls and control events into status text and list rows. Initialize builds
''' one list row per phone line, the codec list and the device lists from what the control reports,
''' and then applies saved and dialog settings. UpdateControls enables or disables everything on
''' whether the control is initialized, and UpdateCallButtons then narrows the call buttons and sets
''' their captions from the selected line's call state. The Dial and Hold click handlers branch on
''' those captions, so the captions act as shared state between the two. Pager windows are kept one
''' per address of record in PagerForms, created or reused by ShowPagerForm and dropped through
''' RemovePagerForm.
''' </summary>
Public Class MainForm

    ''' <summary>
    ''' Pager windows keyed by the address of record that URLGetAOR derives from a remote URI, so
    ''' every URI for the same address shares one window. ShowPagerForm adds entries,
    ''' RemovePagerForm removes them, and Shutdown closes every form until the dictionary is empty.
    ''' </summary>
    Private PagerForms As New Dictionary(Of String, PagerForm)

    ''' <summary>
    ''' Shows the exception text and then, after a blank line, the control's LastError, so a failed
    ''' control call reports both the .NET message and the control's own reason. Most handlers in
    ''' this form send their exceptions here.
    ''' </summary>
    Friend Sub ReportError(ByVal ex As Exception)

        Dim errorMessage As String = ex.Message + vbCrLf + vbCrLf + AxSIPClientCtl.LastError

        MsgBox(errorMessage)

    End Sub

    ''' <summary>
    ''' The one-argument overload also blanks the remote URI panel, so a status with no peer never
    ''' leaves a stale address next to it.
    ''' </summary>
    Friend Sub SetStatus(ByVal message As String)

        TsslStatus.Text = message
        TsslRemoteURI.Text = String.Empty

    End Sub

    Friend Sub SetStatus(ByVal message As String, ByVal remoteURI As String)

        TsslStatus.Text = message
        TsslRemoteURI.Text = remoteURI

    End Sub

    ''' <summary>
    ''' Rebuilds the dictionary key from the URI that ShowPagerForm stored in TbDestinationURI.Tag.
    ''' That Tag must keep a URI whose AOR equals the key the form was added under, or the entry
    ''' stays in PagerForms.
    ''' </summary>
    Friend Sub RemovePagerForm(ByVal pagerForm As PagerForm)

        Dim remoteURI As String = CType(pagerForm.TbDestinationURI.Tag, String)
        Dim aor As String = AxSIPClientCtl.URLGetAOR(remoteURI)
        PagerForms.Remove(aor)

    End Sub

    ''' <summary>
    ''' Completes a bare user part with the configured SIP proxy as host. For example "alice" with
    ''' SIPProxy set to P becomes "alice@P", while any text already holding "@" and an empty string
    ''' come back unchanged.
    ''' </summary>
    Friend Shared Function FormatSipUri(ByVal SipUri As String) As String

        If Not String.IsNullOrEmpty(SipUri) And Not SipUri.Contains("@") Then
            SipUri = SipUri + "@" + My.Settings.SIPProxy
        End If

        Return SipUri

    End Function

    ''' <summary>
    ''' Finds or creates the pager window for the address of record of RemoteURI, then refreshes its
    ''' title, destination text and Tag with the full URI given this time. A hidden window is shown
    ''' again and a visible one is only brought to the front, so repeated messages from one address
    ''' land in the same window.
    ''' </summary>
    Private Function ShowPagerForm(ByVal IsOffline As Boolean, ByVal RemoteURI As String) As PagerForm

        Dim aor As String = AxSIPClientCtl.URLGetAOR(RemoteURI)
        Dim pagerForm As PagerForm

        If PagerForms.ContainsKey(aor) Then
            pagerForm = PagerForms(aor)
        Else
            pagerForm = New PagerForm(Me)
            PagerForms.Add(aor, pagerForm)
        End If

        pagerForm.Text = AxSIPClientCtl.URLGetUserName(RemoteURI)
        pagerForm.TbDestinationURI.Tag = RemoteURI
        pagerForm.TbDestinationURI.Text = RemoteURI

        If Not pagerForm.Visible Then
            pagerForm.Show()
        Else
            pagerForm.BringToFront()
        End If

        Return pagerForm

    End Function

    ''' <summary>
    ''' The URI typed in TbSipUri, completed with the proxy host by FormatSipUri; empty only when
    ''' the text box is empty.
    ''' </summary>
    Private Function GetSipUri() As String

        Dim SipUri As String = TbSipUri.Text
        Return FormatSipUri(SipUri)

    End Function

#Region "SIP Log"

    ''' <summary>
    ''' Each entry is the local time, the direction header and address:port on one line, followed by
    ''' the raw SIP message on the next.
    ''' </summary>
    Private Sub AddSipLog(ByVal header As String, ByVal sipMessage As String, ByVal remoteAddress As String, ByVal remotePort As Integer)

        Dim logEntry As String = String.Format("{0} {1} {2}:{3}{4}{5}", _
        DateTime.Now.ToLongTimeString(), header, remoteAddress, remotePort, vbCrLf, sipMessage)

        ' The whole log is kept in the text box; moving the caret to the end and scrolling keeps
        ' the newest entry in view.
        TbSipLog.Text &= logEntry
        TbSipLog.SelectionStart = TbSipLog.TextLength
        TbSipLog.ScrollToCaret()

    End Sub

#End Region

#Region "Phone Lines"

    ''' <summary>
    ''' Rows in LvIncomingCalls are indexed by phone line number, as Initialize adds one row per
    ''' line from 0 upward. The subitem to write is picked by the column header's DisplayIndex.
    ''' </summary>
    Private Sub SetLineStatus(ByVal lineNo As Integer, ByVal message As String)

        Dim item As ListViewItem = LvIncomingCalls.Items.Item(lineNo)
        item.SubItems.Item(ChStatus.DisplayIndex).Text = message

    End Sub

    ''' <summary>
    ''' Same as the two-argument overload, but also writes the remote URI column of the line's row.
    ''' </summary>
    Private Sub SetLineStatus(ByVal lineNo As Integer, ByVal message As String, ByVal remoteURI As String)

        Dim item As ListViewItem = LvIncomingCalls.Items.Item(lineNo)
        item.SubItems.Item(ChStatus.DisplayIndex).Text = message
        item.SubItems.Item(ChRemoteURI.DisplayIndex).Text = remoteURI

    End Sub

    ''' <summary>
    ''' Called from each media start and stop event, so the codec column shows whatever the control
    ''' reports as negotiated for the line at that moment.
    ''' </summary>
    Private Sub UpdateCodecColumn(ByVal lineNo As Integer)

        Dim codec As String = AxSIPClientCtl.get_NegotiatedCodecName(lineNo)
        Dim item As ListViewItem = LvIncomingCalls.Items.Item(lineNo)
        item.SubItems.Item(ChCodec.DisplayIndex).Text = codec

    End Sub

    ''' <summary>
    ''' Makes the control's current line and the highlighted row agree, then refreshes the call
    ''' buttons for that line.
    ''' </summary>
    Private Sub SelectPhoneLine(ByVal lineNo As Integer)

        AxSIPClientCtl.PhoneLine = lineNo

        ' Clearing first leaves lineNo as the only selection, so handlers that read
        ' SelectedIndices.Item(0) see this line. Changing the selection also raises
        ' LvIncomingCalls_SelectedIndexChanged, which sets the same line.
        LvIncomingCalls.SelectedIndices.Clear()

        LvIncomingCalls.SelectedIndices.Add(lineNo)

        UpdateCallButtons()

    End Sub

#End Region

#Region "Update UI"

    ''' <summary>
    ''' Everything that needs a running control is enabled only while IsInitialized is true, and
    ''' Initialize is enabled only while it is false. The update timer that polls the energy meters
    ''' runs under the same flag.
    ''' </summary>
    Private Sub UpdateControls()

        Dim ready As Boolean = AxSIPClientCtl.IsInitialized

        UpdateTimer.Enabled = ready

        Btn0.Enabled = ready
        Btn1.Enabled = ready
        Btn2.Enabled = ready
        Btn3.Enabled = ready
        Btn4.Enabled = ready
        Btn5.Enabled = ready
        Btn6.Enabled = ready
        Btn7.Enabled = ready
        Btn8.Enabled = ready
        Btn9.Enabled = ready
        BtnStar.Enabled = ready
        BtnPound.Enabled = ready

        ' These four call buttons are switched on wholesale here, so UpdateCallButtons must run
        ' afterwards to fit them to the selected line's state.
        BtnDial.Enabled = ready
        BtnHold.Enabled = ready
        BtnHangup.Enabled = ready
        BtnTransfer.Enabled = ready
        BtnPager.Enabled = ready

        TbSpeakerVolume.Enabled = ready
        CbSpeakerMute.Enabled = ready

        TbMicrophoneVolume.Enabled = ready
        CbMicrophoneMute.Enabled = ready

        BtnStartPlaying.Enabled = ready
        BtnStopPlaying.Enabled = ready

        BtnStartRecording.Enabled = ready
        BtnStopRecording.Enabled = ready

        CbSpeakerDevice.Enabled = ready
        CbMicrophoneDevice.Enabled = ready

        BtnSelectPlayFile.Enabled = ready
        BtnSelectRecordFile.Enabled = ready

        BtnSelectAllVoiceCodecs.Enabled = ready
        BtnDeselectAllVoiceCodecs.Enabled = ready

        InitializeToolStripMenuItem.Enabled = Not ready
        ShutdownToolStripMenuItem.Enabled = ready
        RegisterToolStripMenuItem.Enabled = ready
        UnregisterToolStripMenuItem.Enabled = ready

        AudioToolStripMenuItem.Enabled = ready

    End Sub

    ''' <summary>
    ''' Sets the call buttons from the call state of the first selected line; with no selection all
    ''' four call buttons are disabled. The captions chosen here decide what BtnDial_Click and
    ''' BtnHold_Click do.
    ''' </summary>
    Private Sub UpdateCallButtons()

        If LvIncomingCalls.SelectedIndices.Count > 0 Then

            BtnHold.Enabled = True
            BtnTransfer.Enabled = True

            Dim lineNo As Integer = LvIncomingCalls.SelectedIndices.Item(0)
            Dim lineState As SIPActiveXLib.CallState = AxSIPClientCtl.get_CallState(lineNo)

            ' A free line can only dial: Dial is enabled with the caption "Dial", and Hang Up
            ' stays disabled.
            If (lineState = SIPActiveXLib.CallState.CALLSTATE_FREE) Then

                BtnDial.Enabled = True
                BtnHangup.Enabled = False

                BtnDial.Text = "Dial"
                BtnHangup.Text = "Cancel"

            ElseIf (lineState = SIPActiveXLib.CallState.CALLSTATE_RINGING) Then

                BtnHangup.Enabled = True
                BtnDial.Enabled = True

                BtnDial.Text = "Accept"
                BtnHangup.Text = "Cancel"

            Else
                BtnDial.Enabled = False
                BtnHangup.Enabled = True

                BtnDial.Text = "Dial"
                If (lineState = SIPActiveXLib.CallState.CALLSTATE_CONNECTING) Then
                    BtnHangup.Text = "Cancel"
                Else
                    BtnHangup.Text = "Hang Up"
                End If
            End If

            ' Held locally or held by the remote side both show "Un Hold", so the next click on
            ' the hold button calls Unhold. For example a line in CALLSTATE_HELD_BY_REMOTE gets
            ' "Un Hold" and every other state gets "Hold".
            If (lineState = SIPActiveXLib.CallState.CALLSTATE_HELD) Or (lineState = SIPActiveXLib.CallState.CALLSTATE_HELD_BY_REMOTE) Then
                BtnHold.Text = "Un Hold"
            Else
                BtnHold.Text = "Hold"
            End If

        Else

            BtnDial.Enabled = False
            BtnHangup.Enabled = False
            BtnHold.Enabled = False
            BtnTransfer.Enabled = False

        End If

    End Sub

#End Region

#Region "File - Initialize"

    Private Sub InitializeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitializeToolStripMenuItem.Click

        Try

            ' Running Initialize on an already initialized control does nothing, as the menu item
            ' is also disabled in that state.
            If Not AxSIPClientCtl.IsInitialized Then

                ' Fixes eight phone lines, so the loop below builds rows 0 to 7 and line numbers
                ' from events index these rows directly.
                AxSIPClientCtl.MaxPhoneLines = 8

                AxSIPClientCtl.DnsSrvEnabled = My.Settings.EnableDnsSrv

                ' Listens on 5060 unless the setting holds text; a non-numeric setting makes CInt
                ' throw and the error is reported through the Catch.
                Dim ListenPort As Integer = 5060

                If My.Settings.ListenPort.Length > 0 Then
                    ListenPort = CInt(My.Settings.ListenPort)
                End If

                AxSIPClientCtl.LogEnabled = My.Settings.EnableLogging
                AxSIPClientCtl.UserID = My.Settings.UserID
                AxSIPClientCtl.LoginID = My.Settings.LoginID
                AxSIPClientCtl.Password = My.Settings.Password

                AxSIPClientCtl.RegistrationProxy = My.Settings.SIPProxy
                AxSIPClientCtl.DisplayName = My.Settings.DisplayName
                AxSIPClientCtl.OutboundProxy = My.Settings.OutboundProxy
                AxSIPClientCtl.Realm = My.Settings.Realm

                ' Transport 0 listens on UDP and any other value on TCP; the unused transport's
                ' port is set to -1.
                If My.Settings.TransportType = 0 Then
                    AxSIPClientCtl.UDPPort = ListenPort
                    AxSIPClientCtl.TCPPort = -1
                Else
                    AxSIPClientCtl.UDPPort = -1
                    AxSIPClientCtl.TCPPort = ListenPort
                End If

                ' All the properties above are set before Initialize, and everything after it
                ' reads lines, codecs and devices back from the control.
                AxSIPClientCtl.Initialize(My.Settings.ListenIP)

                LvIncomingCalls.Items.Clear()

                For i As Integer = 0 To AxSIPClientCtl.MaxPhoneLines - 1

                    ' Each row gets an empty first cell plus four subitems: the line number, the
                    ' status "Free" and two empty cells that SetLineStatus and UpdateCodecColumn
                    ' fill later.
                    Dim item As ListViewItem = LvIncomingCalls.Items.Add(String.Empty)
                    item.SubItems.Add(CStr(i))
                    item.SubItems.Add("Free")
                    item.SubItems.Add("")
                    item.SubItems.Add("")

                Next

                SelectPhoneLine(0)

                LbCodecs.Items.Clear()

                ' List positions match the control's codec indexes because codecs are added in
                ' order from 0. Each added selection raises LbCodecs_SelectedIndexChanged, which
                ' resyncs the control, so every codec ends up selected in both the list and the
                ' control.
                For i As Integer = 0 To AxSIPClientCtl.VoiceCodecCount - 1

                    Dim codec As String = AxSIPClientCtl.GetVoiceCodecName(i)
                    Dim index As Integer = LbCodecs.Items.Add(codec)

                    LbCodecs.SelectedIndices.Add(index)

                Next

                CbSpeakerDevice.Items.Clear()

                ' Picks the entry whose name equals the control's current output device, falling
                ' back to the first entry when no name matches. Setting SelectedIndex raises
                ' CbSpeakerDevice_SelectedIndexChanged, which writes that name back to the
                ' control.
                Dim lastOutDevIndex As Integer = AxSIPClientCtl.OutDevNum - 1
                Dim sChosenOutDevName As String = AxSIPClientCtl.OutputDeviceName
                Dim speakerIndex As Integer = 0

                For i As Integer = 0 To lastOutDevIndex

                    Dim sOutDevName As String = AxSIPClientCtl.GetOutDevName(i)
                    Dim index As Integer = CbSpeakerDevice.Items.Add(sOutDevName)

                    If (sOutDevName = sChosenOutDevName) Then
                        speakerIndex = index
                    End If

                Next

                CbSpeakerDevice.SelectedIndex = speakerIndex
                TbSpeakerVolume.Value = AxSIPClientCtl.SpeakerVolume
                CbSpeakerMute.Checked = AxSIPClientCtl.SpeakerMuted

                CbMicrophoneDevice.Items.Clear()

                ' Same matching as for the speaker: the control's current input device is
                ' selected, or the first entry when no name matches.
                Dim lastInDevIndex As Integer = AxSIPClientCtl.InDevNum - 1
                Dim sChosenInDevName As String = AxSIPClientCtl.InputDeviceName
                Dim microphoneIndex As Integer = 0

                For i As Integer = 0 To lastInDevIndex

                    Dim sInDevName As String = AxSIPClientCtl.GetInDevName(i)
                    Dim index As Integer = CbMicrophoneDevice.Items.Add(sInDevName)

                    If (sInDevName = sChosenInDevName) Then
                        microphoneIndex = index
                    End If

                Next

                CbMicrophoneDevice.SelectedIndex = microphoneIndex
                TbMicrophoneVolume.Value = AxSIPClientCtl.MicrophoneVolume
                CbMicrophoneMute.Checked = AxSIPClientCtl.MicrophoneMuted

                UpdateControls()
                UpdateCallButtons()

                ' A saved index replaces the device chosen above. An index past the current device
                ' list, such as after a device was removed, keeps the device chosen above.
                If My.Settings.SpeakerDevice >= 0 AndAlso My.Settings.SpeakerDevice < CbSpeakerDevice.Items.Count Then
                    CbSpeakerDevice.SelectedIndex = My.Settings.SpeakerDevice
                End If

                If My.Settings.MicrophoneDevice >= 0 AndAlso My.Settings.MicrophoneDevice < CbMicrophoneDevice.Items.Count Then
                    CbMicrophoneDevice.SelectedIndex = My.Settings.MicrophoneDevice
                End If

                ' Settings from the three settings forms are applied only after the device lists
                ' and saved device indexes are in place.
                AccountSettingsForm.ApplyNATSettings(Me)
                PhoneSettingsForm.ApplySettings(Me)
                AudioSettingsForm.ApplySettings(Me)

                ' With AutoRegister the status shows "Registering..." until a registration event
                ' replaces it.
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

#End Region

#Region "File - Shutdown"

    Private Sub ShutdownToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShutdownToolStripMenuItem.Click

        Try

            If AxSIPClientCtl.IsInitialized Then

                ' The selected indexes are saved before the lists are cleared, because clearing
                ' the items leaves nothing selected and the index would be lost. Initialize reads
                ' them back after rebuilding the lists.
                My.Settings.SpeakerDevice = CbSpeakerDevice.SelectedIndex
                My.Settings.MicrophoneDevice = CbMicrophoneDevice.SelectedIndex

                AxSIPClientCtl.Shutdown()

                LvIncomingCalls.Items.Clear()
                CbSpeakerDevice.Items.Clear()
                CbMicrophoneDevice.Items.Clear()
                LbCodecs.Items.Clear()

                UpdateControls()

                ' A Dictionary cannot change while a For Each walks it, so only the first form is
                ' closed and the enumeration restarts. The loop ends only when closing a form
                ' removes its entry, as RemovePagerForm does.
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

#End Region

#Region "File - Exit"

    ''' <summary>
    ''' Closing the form raises MainForm_FormClosing, which saves the text fields.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

#End Region

#Region "Settings - SIP Account"

    ''' <summary>
    ''' Each settings dialog is created fresh and shown modally with this form as owner.
    ''' </summary>
    Private Sub AccountToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SIPAccountToolStripMenuItem.Click

        Dim accountSettingsForm As New AccountSettingsForm(Me)
        accountSettingsForm.ShowDialog(Me)

    End Sub

#End Region

#Region "Settings - Audio"

    Private Sub AudioToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AudioToolStripMenuItem.Click

        Dim audioSettingsForm As New AudioSettingsForm(Me)
        audioSettingsForm.ShowDialog(Me)

    End Sub

#End Region

#Region "Settings - Phone"

    Private Sub PhoneToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PhoneToolStripMenuItem.Click

        Dim phoneSettingsForm As New PhoneSettingsForm(Me)
        phoneSettingsForm.ShowDialog(Me)

    End Sub

#End Region

#Region "File - Register"

    Private Sub RegisterToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RegisterToolStripMenuItem.Click

        Try

            AxSIPClientCtl.Register()
            SetStatus("Registering...", My.Settings.SIPProxy)

        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

#End Region

#Region "File - Unregister"

    Private Sub UnregisterToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UnregisterToolStripMenuItem.Click

        Try

            AxSIPClientCtl.UnRegister()
            SetStatus("Un-registering...", My.Settings.SIPProxy)

        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

#End Region

#Region "MainForm"

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ' Without a login ID or a SIP proxy, the account dialog is shown before anything else,
            ' in the taskbar so it can be found before the main window appears.
            If (String.IsNullOrEmpty(My.Settings.LoginID) Or String.IsNullOrEmpty(My.Settings.SIPProxy)) Then
                Dim accountSettingsForm As New AccountSettingsForm(Me)
                accountSettingsForm.ShowInTaskbar = True
                accountSettingsForm.ShowDialog(Me)
            End If

            UpdateControls()

            ' Restores the text fields that MainForm_FormClosing saved.
            TbSipUri.Text = My.Settings.SipUri
            TbPlayFile.Text = My.Settings.PlayFile
            TbRecordFile.Text = My.Settings.RecordFile

        Catch ex As Exception
        End Try

    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' Any exception while saving is dropped without a message.
        Try

            My.Settings.SipUri = TbSipUri.Text
            My.Settings.PlayFile = TbPlayFile.Text
            My.Settings.RecordFile = TbRecordFile.Text

        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "SIP Phone"

#Region "SIP Phone - DTMF"

    ''' <summary>
    ''' Each keypad handler sends one DTMF character through the control; these buttons are enabled
    ''' only while the control is initialized.
    ''' </summary>
    Private Sub Btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn1.Click

        Try
            AxSIPClientCtl.SendDTMF("1")
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    Private Sub Btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn2.Click

        Try
            AxSIPClientCtl.SendDTMF("2")
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    Private Sub Btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn3.Click

        Try
            AxSIPClientCtl.SendDTMF("3")
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    Private Sub Btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn4.Click

        Try
            AxSIPClientCtl.SendDTMF("4")
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    Private Sub Btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn5.Click

        Try
            AxSIPClientCtl.SendDTMF("5")
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    Private Sub Btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn6.Click

        Try
            AxSIPClientCtl.SendDTMF("6")
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    Private Sub Btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn7.Click

        Try
            AxSIPClientCtl.SendDTMF("7")
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    Private Sub Btn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn8.Click

        Try
            AxSIPClientCtl.SendDTMF("8")
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    Private Sub Btn9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn9.Click

        Try
            AxSIPClientCtl.SendDTMF("9")
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub


    Private Sub Btn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn0.Click

        Try
            AxSIPClientCtl.SendDTMF("0")
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    Private Sub BtnStar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStar.Click

        Try
            AxSIPClientCtl.SendDTMF("*")
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    Private Sub BtnPound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPound.Click

        Try
            AxSIPClientCtl.SendDTMF("#")
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

#End Region

#Region "SIP Phone - DIal"

    Private Sub BtnDial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDial.Click

        Try

            ' The caption set by UpdateCallButtons picks the action: "Dial" places a call to the
            ' typed URI on the current line, and "Accept" answers the ringing call.
            If BtnDial.Text = "Dial" Then

                Dim destinationUri As String = GetSipUri()

                AxSIPClientCtl.Connect(destinationUri)

                Dim strMsg As String = "Dialing..."
                ' The row and status bar show "Dialing..." at once; the control's connection
                ' events overwrite it as the call progresses.
                SetLineStatus(AxSIPClientCtl.PhoneLine, strMsg, destinationUri)
                SetStatus(strMsg, destinationUri)

                UpdateCallButtons()

            Else

                AxSIPClientCtl.AcceptCall()
                UpdateCallButtons()

            End If

        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

#End Region

#Region "SIP Phone - Hagup"

    Private Sub BtnHangup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHangup.Click

        Try
            ' Used for "Cancel" on ringing or connecting lines and for "Hang Up" on active ones.
            ' The line is reset to "Free" only when OnTerminatedLine arrives.
            AxSIPClientCtl.Disconnect()
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

#End Region

#Region "SIP Phone - Hold"

    Private Sub BtnHold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHold.Click

        Try

            ' UpdateCallButtons shows "Un Hold" for locally or remotely held lines, so the caption
            ' picks between Unhold and Hold.
            If BtnHold.Text = "Un Hold" Then
                AxSIPClientCtl.Unhold()
            Else
                AxSIPClientCtl.Hold()
            End If

        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

#End Region

#Region "SIP Phone - Transfer"

    Private Sub BtnTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTransfer.Click

        Try

            Dim remoteURI As String = GetSipUri()

            ' With no typed URI, the selected line, if it is busy, is handed to SelectLineForm
            ' with the control; with a URI, the current call is transferred to it.
            If String.IsNullOrEmpty(remoteURI) Then

                Dim selectedLineNo As Integer = LvIncomingCalls.SelectedIndices.Item(0)
                Dim state As SIPActiveXLib.CallState = AxSIPClientCtl.get_CallState(selectedLineNo)

                If state <> SIPActiveXLib.CallState.CALLSTATE_FREE Then
                    Dim selectLineForm As SelectLineForm = New SelectLineForm(AxSIPClientCtl, selectedLineNo)
                    selectLineForm.ShowDialog(Me)
                End If

            Else

                AxSIPClientCtl.TransferCall(remoteURI)

            End If

        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

#End Region

#Region "SIP Phone - Incoming Calls"

    ''' <summary>
    ''' Clicking a row makes its line the control's current line; a click that leaves nothing
    ''' selected changes neither the line nor the buttons.
    ''' </summary>
    Private Sub LvIncomingCalls_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LvIncomingCalls.SelectedIndexChanged

        If LvIncomingCalls.SelectedIndices.Count > 0 Then

            Dim lineNo As Integer = LvIncomingCalls.SelectedIndices.Item(0)
            AxSIPClientCtl.PhoneLine = lineNo
            UpdateCallButtons()

        End If

    End Sub

    ''' <summary>
    ''' The row checkbox controls conference membership: ticking a connected or held line joins it
    ''' and unticking a conferenced line removes it. A change in any other state is undone by
    ''' clearing the tick.
    ''' </summary>
    Private Sub LvIncomingCalls_ItemChecked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles LvIncomingCalls.ItemChecked

        Dim lineNo As Integer = e.Item.Index
        Dim state As SIPActiveXLib.CallState = AxSIPClientCtl.get_CallState(lineNo)

        If e.Item.Checked And (state = SIPActiveXLib.CallState.CALLSTATE_CONNECTED Or state = SIPActiveXLib.CallState.CALLSTATE_HELD Or state = SIPActiveXLib.CallState.CALLSTATE_HELD_BY_REMOTE) Then

            ' PhoneLine is set before the conference call so it acts on the row that changed, not
            ' on the highlighted one.
            AxSIPClientCtl.PhoneLine = lineNo
            AxSIPClientCtl.ConferenceJoin()

        ElseIf Not e.Item.Checked And state = SIPActiveXLib.CallState.CALLSTATE_CONFERENCED Then

            AxSIPClientCtl.PhoneLine = lineNo
            AxSIPClientCtl.ConferenceRemove()

        Else
            e.Item.Checked = False
        End If

    End Sub

#End Region

#Region "SIP Phone - Pager"

    Private Sub BtnPager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPager.Click

        If LvIncomingCalls.SelectedIndices.Count > 0 Then

            Dim lineNo As Integer = LvIncomingCalls.SelectedIndices.Item(0)

            If AxSIPClientCtl.get_CallState(lineNo) = SIPActiveXLib.CallState.CALLSTATE_FREE Then
                Dim sipUri As String = GetSipUri()
                ShowPagerForm(True, sipUri)
            Else
                Dim remoteURI As String = AxSIPClientCtl.get_RemoteURI(lineNo)
                ShowPagerForm(False, remoteURI)
            End If

        Else
            Dim sipUri As String = GetSipUri()
            ShowPagerForm(True, sipUri)
        End If

    End Sub


#End Region


#End Region

#Region "Speaker Control Panel"

    Private Sub TbSpeakerVolume_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbSpeakerVolume.Scroll

        Try
            AxSIPClientCtl.SpeakerVolume = TbSpeakerVolume.Value
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    Private Sub CbSpeakerMute_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbSpeakerMute.CheckedChanged

        Try
            AxSIPClientCtl.SpeakerMuted = CbSpeakerMute.Checked
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    Private Sub CbSpeakerDevice_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbSpeakerDevice.SelectedIndexChanged

        Try
            ' The control is given the device name shown in the list, not an index.
            Dim selectedDevice As String = CStr(CbSpeakerDevice.Items.Item(CbSpeakerDevice.SelectedIndex))
            AxSIPClientCtl.OutputDeviceName = selectedDevice
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

#End Region

#Region "Microphone Control Panel"

    Private Sub TbMicrophoneVolume_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbMicrophoneVolume.Scroll

        Try
            AxSIPClientCtl.MicrophoneVolume = TbMicrophoneVolume.Value
        Catch ex As Exception
           ReportError(ex)
        End Try

    End Sub

    Private Sub CbMicrophoneMute_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbMicrophoneMute.CheckedChanged

        Try
            AxSIPClientCtl.MicrophoneMuted = CbMicrophoneMute.Checked
        Catch ex As Exception
           ' Runs for both user clicks and the Checked value set during Initialize, so the
           ' control's mute state is written back to it once at startup.
           ReportError(ex)
        End Try

    End Sub

    Private Sub CbMicrophoneDevice_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbMicrophoneDevice.SelectedIndexChanged

        Try
            Dim selectedDevice As String = CStr(CbMicrophoneDevice.Items.Item(CbMicrophoneDevice.SelectedIndex))
            AxSIPClientCtl.InputDeviceName = selectedDevice
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

#End Region

#Region "Player"

    Private Sub BtnSelectPlayFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnSelectPlayFile.Click

        Dim dialogResult As DialogResult = OfdOpenPlayFile.ShowDialog()

        If dialogResult = DialogResult.OK Then
            TbPlayFile.Text = OfdOpenPlayFile.FileName
        End If

    End Sub

    Private Sub BtnStartPlaying_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnStartPlaying.Click

        Try

            ' An empty path skips the call, so nothing is started without a file.
            If TbPlayFile.Text.Length > 0 Then
                AxSIPClientCtl.StartPlaying(TbPlayFile.Text)
                SetStatus("Started playing file on line# " & CStr(AxSIPClientCtl.PhoneLine))
            End If

        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    Private Sub BtnStopPlaying_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnStopPlaying.Click

        Try
            AxSIPClientCtl.StopPlaying()
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

#End Region

#Region "Recorder"

    Private Sub BtnSelectRecordFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnSelectRecordFile.Click

        Dim dialogResult As DialogResult = SfdSaveRecordFile.ShowDialog()
        If dialogResult = DialogResult.OK Then
            TbRecordFile.Text = SfdSaveRecordFile.FileName
        End If

    End Sub

    Private Sub BtnStartRecording_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnStartRecording.Click

        Try

            ' Recording starts only when a target file name is set; the status names the line that
            ' was current at the time.
            If TbRecordFile.Text.Length > 0 Then
                AxSIPClientCtl.StartRecording(TbRecordFile.Text)
                SetStatus("Started recording file on line# " & CStr(AxSIPClientCtl.PhoneLine))
            End If

        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    Private Sub BtnStopRecording_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnStopRecording.Click

        Try
            AxSIPClientCtl.StopRecording()
            SetStatus("Stopped recording file on line# " & CStr(AxSIPClientCtl.PhoneLine))
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

#End Region

#Region "Audio Power Meter"

    ''' <summary>
    ''' Ticks only while the control is initialized, as UpdateControls ties the timer to
    ''' IsInitialized, and copies the current speaker and microphone energy into the meters.
    ''' </summary>
    Private Sub UpdateTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateTimer.Tick

        PbSpeakerEnergy.Value = CInt(AxSIPClientCtl.SpeakerEnergy)
        PbMicrophoneEnergy.Value = CInt(AxSIPClientCtl.MicrophoneEnergy)

    End Sub

#End Region

#Region "Codecs"


    Private Sub BtnSelectAllVoiceCodecs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSelectAllVoiceCodecs.Click

        Try

            ' The control is told first, then every list row is selected again; each added
            ' selection raises LbCodecs_SelectedIndexChanged, which rebuilds the control's codec
            ' set from the list.
            AxSIPClientCtl.SelectAllVoiceCodecs()

            LbCodecs.SelectedIndices.Clear()

            For i As Integer = 0 To LbCodecs.Items.Count - 1
                LbCodecs.SelectedIndices.Add(i)
            Next

        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    Private Sub BtnDeselectAllVoiceCodecs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDeselectAllVoiceCodecs.Click

        Try
            AxSIPClientCtl.DeselectAllVoiceCodecs()
            ' Clearing the list raises LbCodecs_SelectedIndexChanged, which deselects all again
            ' and selects nothing.
            LbCodecs.SelectedIndices.Clear()
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the control's codec set from the list each time rather than applying the single
    ''' change. For example, with rows 0 and 2 selected, all codecs are deselected and then codecs 0
    ''' and 2 are selected.
    ''' </summary>
    Private Sub LbCodecs_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LbCodecs.SelectedIndexChanged

        Try

            AxSIPClientCtl.DeselectAllVoiceCodecs()

            For Each selectedIndex As Integer In LbCodecs.SelectedIndices
                AxSIPClientCtl.SelectVoiceCodec(selectedIndex)
            Next

        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub


#End Region

#Region "SIPClientCtl"

#Region "SIPClientCtl - Registration"

    Private Sub AxSIPClientCtl_OnRegistrationSuccess(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxSIPClientCtl.OnRegistrationSuccess
        SetStatus("Successfully registered", My.Settings.SIPProxy)
    End Sub

    Private Sub AxSIPClientCtl_OnReregistration(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnReregistrationEvent) Handles AxSIPClientCtl.OnReregistration
        SetStatus("Successfully re-registered", My.Settings.SIPProxy)
    End Sub

    Private Sub AxSIPClientCtl_OnUnregistration(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxSIPClientCtl.OnUnregistration
        SetStatus("Successfully un-registered", My.Settings.SIPProxy)
    End Sub

    ''' <summary>
    ''' Shows the registrar's response code and text, for example "Failed to register: 403:
    ''' Forbidden".
    ''' </summary>
    Private Sub AxSIPClientCtl_OnRegistrationFailure(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxSIPClientCtl.OnRegistrationFailure
        SetStatus("Failed to register: " & CStr(AxSIPClientCtl.RegistrationResponseCode) & ": " & AxSIPClientCtl.RegistrationResponseText, My.Settings.SIPProxy)
    End Sub

#End Region

#Region "SIPClientCtl - STUN"

    Private Sub AxSIPClientCtl_OnStunSuccess(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxSIPClientCtl.OnStunSuccess
        SetStatus("STUN binding has been obtained successfully", My.Settings.NatServer)
    End Sub

    Private Sub AxSIPClientCtl_OnStunFailure(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxSIPClientCtl.OnStunFailure
        SetStatus("Failed to obtain STUN binding", My.Settings.NatServer)
    End Sub

#End Region

#Region "SIPClientCtl - Line Connection State"

    ''' <summary>
    ''' An incoming call selects its line, so the dial button reads "Accept" for it, and raises this
    ''' window to the front.
    ''' </summary>
    Private Sub AxSIPClientCtl_OnConnectingLine(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnConnectingLineEvent) Handles AxSIPClientCtl.OnConnectingLine
        Try
            SelectPhoneLine(e.nLine)
            Dim statusMessage As String = "Incoming call"
            SetLineStatus(e.nLine, statusMessage, e.sFromURI)
            SetStatus(statusMessage, e.sFromURI)
            UpdateCallButtons()
            Me.BringToFront()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub AxSIPClientCtl_OnAlerting(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnAlertingEvent) Handles AxSIPClientCtl.OnAlerting
        Dim statusMessage As String = "Alerting..."
        SetLineStatus(e.nLine, statusMessage, e.sFromURI)
        SetStatus(statusMessage, e.sFromURI)
        UpdateCallButtons()
    End Sub

    Private Sub AxSIPClientCtl_OnConnected(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnConnectedEvent) Handles AxSIPClientCtl.OnConnected
        Dim statusMessage As String = "Connected"
        SetLineStatus(e.nLine, statusMessage, e.sFromURI)
        SetStatus(statusMessage, e.sFromURI)
        UpdateCallButtons()
    End Sub

    ''' <summary>
    ''' Unticks the row first, leaving no conference tick on a line that is now free, then resets
    ''' the row and shows the line's final response code and text.
    ''' </summary>
    Private Sub AxSIPClientCtl_OnTerminatedLine(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnTerminatedLineEvent) Handles AxSIPClientCtl.OnTerminatedLine
        Dim item As ListViewItem = LvIncomingCalls.Items.Item(e.nLine)
        item.Checked = False
        SetLineStatus(e.nLine, "Free", String.Empty)
        SetStatus("Disconnected: " & CStr(AxSIPClientCtl.get_LineResponseCode(e.nLine)) & ": " & AxSIPClientCtl.get_LineResponseText(e.nLine), e.sFromURI)
        UpdateCallButtons()
    End Sub

    Private Sub AxSIPClientCtl_OnHold(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnHoldEvent) Handles AxSIPClientCtl.OnHold
        Dim statusMessage As String = "Local Hold"
        SetLineStatus(e.nLine, statusMessage, e.sFromURI)
        SetStatus(statusMessage, e.sFromURI)
        UpdateCallButtons()
    End Sub

    Private Sub AxSIPClientCtl_OnRemoteHold(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnRemoteHoldEvent) Handles AxSIPClientCtl.OnRemoteHold
        Dim statusMessage As String = "Remote Hold"
        SetLineStatus(e.nLine, statusMessage, e.sFromURI)
        SetStatus(statusMessage, e.sFromURI)
        UpdateCallButtons()
    End Sub

#End Region

#Region "SIPClientCtl - Call Transfer"

    Private Sub AxSIPClientCtl_OnRedirectSuccess(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnRedirectSuccessEvent) Handles AxSIPClientCtl.OnRedirectSuccess
        SetStatus("Call transfer succeeded on line# " & CStr(e.nLine))
    End Sub

    ''' <summary>
    ''' Only a failed transfer changes the row's status; a successful one is reported on the status
    ''' bar alone.
    ''' </summary>
    Private Sub AxSIPClientCtl_OnRedirectFailure(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnRedirectFailureEvent) Handles AxSIPClientCtl.OnRedirectFailure
        SetLineStatus(e.nLine, "Call transfer failed")
        SetStatus("Call transfer failed on line# " & CStr(e.nLine))
    End Sub

#End Region

#Region "SIPClientCtl - DTMF"

    Private Sub AxSIPClientCtl_OnDTMF(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnDTMFEvent) Handles AxSIPClientCtl.OnDTMF
        SetStatus("DTMF detected " & CStr(e.nSignal) & " on line# " & CStr(e.nLine), e.sFromURI)
    End Sub

#End Region

#Region "SIPClientCtl - Play file"

    Private Sub AxSIPClientCtl_OnPlayfileStop(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnPlayfileStopEvent) Handles AxSIPClientCtl.OnPlayfileStop
        SetStatus("Stopped playing file on line# " & CStr(e.nLine), e.sFromURI)
    End Sub

#End Region

#Region "SIPClientCtl - Pager"

    ''' <summary>
    ''' Messages from one address of record collect in a single pager window, created on first
    ''' contact; the sender is shown by the user part of the URI.
    ''' </summary>
    Private Sub AxSIPClientCtl_OnPIMIncomingMessage(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnPIMIncomingMessageEvent) Handles AxSIPClientCtl.OnPIMIncomingMessage
        Dim pagerForm As PagerForm = ShowPagerForm(False, e.sFromURI)
        Dim senderName As String = AxSIPClientCtl.URLGetUserName(e.sFromURI)
        pagerForm.AddMessage(senderName, e.sMessage)
    End Sub

#End Region

#Region "SIPClientCtl - Codec"

    ''' <summary>
    ''' The codec column is refreshed on each of the four media start and stop events, for either
    ''' direction.
    ''' </summary>
    Private Sub AxSIPClientCtl_OnLocalMediaStarted(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnLocalMediaStartedEvent) Handles AxSIPClientCtl.OnLocalMediaStarted
        UpdateCodecColumn(e.nLine)
    End Sub

    Private Sub AxSIPClientCtl_OnLocalMediaStoped(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnLocalMediaStopedEvent) Handles AxSIPClientCtl.OnLocalMediaStoped
        UpdateCodecColumn(e.nLine)
    End Sub

    Private Sub AxSIPClientCtl_OnRemoteMediaStarted(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnRemoteMediaStartedEvent) Handles AxSIPClientCtl.OnRemoteMediaStarted
        UpdateCodecColumn(e.nLine)
    End Sub

    Private Sub AxSIPClientCtl_OnRemoteMediaStoped(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnRemoteMediaStopedEvent) Handles AxSIPClientCtl.OnRemoteMediaStoped
        UpdateCodecColumn(e.nLine)
    End Sub

#End Region

#Region "SIPClientCtl - SIP Log"

    ''' <summary>
    ''' Each of the four SIP message events appends the raw message to the log with its direction
    ''' and the far end's address and port.
    ''' </summary>
    Private Sub AxSIPClientCtl_OnIncomingSipRequest(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnIncomingSipRequestEvent) Handles AxSIPClientCtl.OnIncomingSipRequest
        AddSipLog("Received request from", e.psSIPMessage, e.sRemoteAddress, e.nRemotePort)
    End Sub

    Private Sub AxSIPClientCtl_OnIncomingSipResponse(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnIncomingSipResponseEvent) Handles AxSIPClientCtl.OnIncomingSipResponse
        AddSipLog("Received response from", e.psSIPMessage, e.sRemoteAddress, e.nRemotePort)
    End Sub

    Private Sub AxSIPClientCtl_OnOutgoingSipRequest(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnOutgoingSipRequestEvent) Handles AxSIPClientCtl.OnOutgoingSipRequest
        AddSipLog("Request sent to", e.psSIPMessage, e.sRemoteAddress, e.nRemotePort)
    End Sub

    Private Sub AxSIPClientCtl_OnOutgoingSipResponse(ByVal sender As System.Object, ByVal e As AxSIPActiveXLib._ISIPClientCtlEvents_OnOutgoingSipResponseEvent) Handles AxSIPClientCtl.OnOutgoingSipResponse
        AddSipLog("Response sent to", e.psSIPMessage, e.sRemoteAddress, e.nRemotePort)
    End Sub

#End Region

#End Region

End Class
