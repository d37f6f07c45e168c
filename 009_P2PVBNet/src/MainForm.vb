Imports AxSIPActiveXLib
Imports SIPActiveXLib

''' <summary>
''' Main softphone window. It owns the SIP control, and list row N always stands for SDK line N.
''' </summary>
Public Class MainForm
    REM Create and recover PagerForm objects
    REM We store it in a Dictionary using as key the concatenation of user@host:port
    REM This is a good way to manage this because PagerForm objects potentially could
    REM invoke PagerForm constructor passing Me (MainForm) as parameter and this doesn't
    REM allows garbage collector correctly release MainForm object and could lead
    REM to a leak memory.
    Private PagerForms As New Dictionary(Of String, PagerForm)

    Public Sub New()
        InitializeComponent()

        ' Runs before any Initialize, so the phone and NAT controls start disabled and only the IP
        ' and port settings are editable.
        UpdateControls()

        REM Init drop down with list of Local IPs
        Dim localIpsCount As Integer = AxSIPClientCtl.LocalIPsCount
        Dim localIP As String
        Dim networkAdapter As String

        ' Index i here must line up with LocalIP(i), because BtnInitialize maps
        ' CbLocalIP.SelectedIndex back through LocalIP. With no adapters the list stays empty, and
        ' selecting index 0 below throws.
        For i As Integer = 0 To localIpsCount - 1
            localIP = AxSIPClientCtl.get_LocalIP(i)
            networkAdapter = AxSIPClientCtl.get_NetworkAdapter(i)
            CbLocalIP.Items.Add(String.Format("{0} / {1}", localIP, networkAdapter))
        Next

        REM select by default the first item of drop down list
        CbLocalIP.SelectedIndex = 0

    End Sub

    REM Pager would be instantiated per user@host:port
    REM we use this as a Key in Dictionary
    Private Function GetPagerKey(ByVal RemoteURI As String) As String
        Dim username As String
        Dim host As String
        Dim port As Integer

        username = AxSIPClientCtl.URLGetUserName(RemoteURI)
        host = AxSIPClientCtl.URLGetHost(RemoteURI)
        port = AxSIPClientCtl.URLGetPort(RemoteURI)

        Return String.Format("{0}@{1}:{2}", username, host, port)

    End Function

    REM Create PagerForm (if needed) and show/activate Pager for RemoteURI
    REM If Pager already exist just activate the form.
    REM Return instance of PagerForm object. This is useful to add the incoming
    REM message (if IsOffline = False) to Pager
    Private Function ShowPagerForm(ByVal IsOffline As Boolean, ByVal RemoteURI As String) As PagerForm
        Dim pagerForm As PagerForm
        Dim key As String

        ' Different URIs for the same user, host and port share one window, because only those
        ' three parts form the key.
        key = GetPagerKey(RemoteURI)
        ' Reuse the existing form. Calling Add with a key already present would throw.
        If PagerForms.ContainsKey(key) Then
            pagerForm = PagerForms(key)
        Else
            pagerForm = New PagerForm(Me)
            PagerForms.Add(key, pagerForm)
        End If

        pagerForm.Text = AxSIPClientCtl.URLGetUserName(RemoteURI)
        ' Tag is rewritten on every show, so it always holds the URI this key was last opened for.
        pagerForm.TbDestinationURI.Tag = RemoteURI
        pagerForm.TbDestinationURI.Text = RemoteURI

        ' A hidden form is shown again; a visible one is only raised.
        If Not pagerForm.Visible Then
            pagerForm.Show()
        Else
            pagerForm.BringToFront()
        End If

        Return pagerForm

    End Function

    REM get full SIP URI
    Private Function GetSipUri() As String
        ' The text is returned as typed; an empty box is passed on as is.
        Return TbSipUri.Text
    End Function

    REM called by PagerForm when closing
    Friend Sub RemovePagerForm(ByVal pagerForm As PagerForm)

        Dim destinationURI As String
        Dim key As String

        ' Use Tag rather than Text. The user can edit the Text box, while Tag keeps the URI the
        ' key was built from, so Remove finds the same entry Add created.
        destinationURI = pagerForm.TbDestinationURI.Tag
        key = GetPagerKey(destinationURI)
        ' A missing key makes Remove return False without throwing.
        PagerForms.Remove(key)

    End Sub

    REM set status global message (line status also cleared)
    Private Sub SetStatus(ByVal message As String)

        TsslStatus.Text = message
        ' The remote URI is cleared so the URI from an earlier message is not left beside this
        ' one.
        TsslRemoteURI.Text = String.Empty

    End Sub

    REM set status global message and remoteURI (line status also cleared)
    Friend Sub SetStatus(ByVal message As String, ByVal remoteURI As String)
        TsslStatus.Text = message
        TsslRemoteURI.Text = remoteURI
    End Sub

    REM set line status
    Private Sub SetLineStatus(ByVal lineNo As Integer, ByVal message As String)
        Dim lvi As ListViewItem
        ' lineNo must be an existing row, 0 to 7 after initialization; otherwise Items throws.
        lvi = LvIncomingCalls.Items(lineNo)
        lvi.SubItems(ChStatus.DisplayIndex).Text = message
    End Sub

    REM set line status (and remoteURI)
    Private Sub SetLineStatus(ByVal lineNo As Integer, ByVal message As String, ByVal remoteURI As String)
        Dim lvi As ListViewItem
        lvi = LvIncomingCalls.Items(lineNo)
        lvi.SubItems(ChStatus.DisplayIndex).Text = message
        lvi.SubItems(ChRemoteURI.DisplayIndex).Text = remoteURI
    End Sub

    REM Highlights the phone line in UI, select it in SIP Client API
    REM So all after operations are over this line
    Private Sub SelectPhoneLine(ByVal lineNo As Integer)

        AxSIPClientCtl.PhoneLine = lineNo

        REM highlight the row in UI
        LvIncomingCalls.SelectedIndices.Clear()
        ' Adding the index raises SelectedIndexChanged, which sets the same PhoneLine again and
        ' refreshes the buttons.
        LvIncomingCalls.SelectedIndices.Add(lineNo)

        UpdateCallButtons()

    End Sub

    REM enable/disable all UI controls depending on State of Client component
    Private Sub UpdateControls()
        Dim initialized As Boolean

        initialized = AxSIPClientCtl.IsInitialized

        REM Global setting should be enable only when client is not initiaized
        CbLocalIP.Enabled = Not initialized
        ' Local IP and port are only read at Initialize, so they are locked while running.
        TbListenPort.Enabled = Not initialized

        REM SIP Phone should be enable only then client is initialized
        Btn0.Enabled = initialized
        Btn1.Enabled = initialized
        Btn2.Enabled = initialized
        Btn3.Enabled = initialized
        Btn4.Enabled = initialized
        Btn5.Enabled = initialized
        Btn6.Enabled = initialized
        Btn7.Enabled = initialized
        Btn8.Enabled = initialized
        Btn9.Enabled = initialized
        BtnStar.Enabled = initialized
        BtnPound.Enabled = initialized
        BtnDial.Enabled = initialized
        BtnHold.Enabled = initialized
        BtnHangup.Enabled = initialized
        BtnTransfer.Enabled = initialized
        BtnPager.Enabled = initialized
        TbSipUri.Enabled = initialized
        TbForwardURI.Enabled = initialized

        REM NAT settings should be enable only when client is initiaized
        CbICE.Enabled = initialized
        BtnEnableNat.Enabled = initialized
        CbNatType.Enabled = initialized
        TbNatServer.Enabled = initialized
        TbNatPort.Enabled = initialized
        TbNatUsername.Enabled = initialized
        TbNatPassword.Enabled = initialized

        REM Re initilize for every call
        CbDND.Enabled = initialized
        CbPlayRingtone.Enabled = initialized

    End Sub

    REM enable/disable all call realted buttons (except Pager)
    REM depending on status of currently selected line and state of Client component
    Private Sub UpdateCallButtons()
        ' With no row selected, all four call buttons are disabled.
        If LvIncomingCalls.SelectedIndices.Count > 0 Then
            Dim state As CallState
            Dim lineNo As Integer
            BtnHold.Enabled = True
            BtnTransfer.Enabled = True

            ' MultiSelect is off, so at most one index is selected.
            lineNo = LvIncomingCalls.SelectedIndices(0)
            ' The state comes from the SDK, not from the row's status text.
            state = AxSIPClientCtl.get_CallState(lineNo)

            If state = CallState.CALLSTATE_FREE Then
                BtnDial.Enabled = True
                BtnHangup.Enabled = False
                BtnDial.Text = "Dial"
                BtnHangup.Text = "Cancel"
            ElseIf state = CallState.CALLSTATE_RINGING_IN Then
                BtnHangup.Enabled = True
                BtnDial.Enabled = True
                BtnDial.Text = "Accept"
                BtnHangup.Text = "Cancel"
            Else
                BtnDial.Enabled = False
                BtnHangup.Enabled = True
                BtnDial.Text = "Dial"
                If state = CallState.CALLSTATE_RINGING_OUT Then
                    BtnHangup.Text = "Cancel"
                Else
                    BtnHangup.Text = "Hang Up"
                End If
            End If

            ' This caption is what BtnHold_Click tests to choose Hold or UnHold.
            If state = CallState.CALLSTATE_LOCALHOLD Or state = CallState.CALLSTATE_REMOTEHOLD Then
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
    REM enable/disable some NAT Controls that is not used by STUN protocol
    Private Sub UpdateNatControls()
        ' SelectedItem is Nothing until an index is chosen, and ToString would then throw.
        ' Initialization selects index 0, which raises this through SelectedIndexChanged.
        If CbNatType.SelectedItem.ToString() = "STUN" Then
            TbNatUsername.Enabled = False
            TbNatPassword.Enabled = False
        Else
            TbNatUsername.Enabled = True
            TbNatPassword.Enabled = True
        End If
    End Sub

    Friend Sub ReportError(ByVal ex As Exception)
        ' Format: the exception message, a blank line, then the SDK's LastError text.
        Dim errorMessage As String = ex.Message + vbNewLine + ControlChars.NewLine + AxSIPClientCtl.LastError

        MsgBox(errorMessage)
    End Sub

    REM Initialize/Shutdown SIP Client SDK
    Private Sub BtnInitialize_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnInitialize.Click
        Try
            If Not AxSIPClientCtl.IsInitialized Then
                REM Limiting number call is MANDATORY for our UI
                REM if you use more than 8, you have to modify the UI itself
                AxSIPClientCtl.MaxPhoneLines = 8

                Dim localIP As String
                Dim listenPort As Integer
                Dim registrationProxy As String

                REM Set local IP in codebehind (we can't do this in UI designer)
                localIP = AxSIPClientCtl.get_LocalIP(CbLocalIP.SelectedIndex)

                REM Set default listen port
                listenPort = 5060

                REM Set Registration proxy (we don't use registration)
                registrationProxy = localIP
                REM overwrite listen port if user-defined value is not empty
                If (Not String.IsNullOrEmpty(TbListenPort.Text)) Then
                    listenPort = CInt(TbListenPort.Text)
                    registrationProxy = String.Concat(registrationProxy, ":", TbListenPort.Text)
                End If

                ' All properties are assigned before Initialize. If Initialize throws, the list
                ' and controls below are left untouched and the error is reported.
                AxSIPClientCtl.UserID = TbUserId.Text
                AxSIPClientCtl.RegistrationProxy = registrationProxy
                AxSIPClientCtl.UDPPort = listenPort

                REM Start SDK
                AxSIPClientCtl.Initialize(localIP)

                REM Add lines as ListView Item
                REM and populate ListView
                LvIncomingCalls.Items.Clear()
                ' Last line index: with 8 lines this is 7, so the loop adds rows 0 to 7. Row index
                ' equals SDK line number everywhere else.
                Dim lastLineNo As Integer = AxSIPClientCtl.MaxPhoneLines - 1
                For i As Integer = 0 To lastLineNo
                    Dim item As ListViewItem

                    item = LvIncomingCalls.Items.Add(String.Empty)
                    ' Subitems follow column order: the checkbox text, then line number, status
                    ' and remote URI. SetLineStatus relies on DisplayIndex matching this position.
                    item.SubItems.Add(i)
                    item.SubItems.Add("Free")
                    item.SubItems.Add("")
                Next

                SelectPhoneLine(0)
                UpdateControls()

                ' Setting Checked raises the CheckedChanged handlers when the value differs. They
                ' write the same value back and may set the status, which the "Initialized" status
                ' below then replaces.
                CbICE.Checked = AxSIPClientCtl.ICE
                CbDND.Checked = AxSIPClientCtl.DndEnabled
                CbPlayRingtone.Checked = AxSIPClientCtl.PlayRingtone

                ' UpdateControls just enabled every call button; this narrows them to the selected
                ' line's state, so it must run after it.
                UpdateCallButtons()

                REM cause UI events
                CbNatType.SelectedIndex = 0
                ' An index already 0 from an earlier Initialize raises no event.
                UpdateNatControls()

                BtnInitialize.Text = "Shutdown"
                SetStatus("Initialized")
            Else
                ' Shut down before UpdateControls, because that method reads IsInitialized to
                ' decide what to enable.
                AxSIPClientCtl.Shutdown()
                UpdateControls()

                ' Closing a pager is expected to call RemovePagerForm and so change the
                ' dictionary, which would break a running For Each. So close one form, leave the
                ' enumeration, and restart it. The loop ends only once every closed pager has
                ' removed its own entry.
                Do While PagerForms.Count > 0
                    For Each pagerForm As PagerForm In PagerForms.Values
                        pagerForm.Close()
                        Exit For
                    Next
                Loop
                BtnInitialize.Text = "Initialize"
                SetStatus("Not initialized")
            End If
        Catch ex As Exception
            ReportError(ex)
        End Try


    End Sub

#Region "DTMF Control Buttons"
    Private Sub Btn1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn1.Click
        Try
            AxSIPClientCtl.SendDTMF("1")
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    Private Sub Btn2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn2.Click
        Try
            AxSIPClientCtl.SendDTMF("2")
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub Btn3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn3.Click
        Try
            AxSIPClientCtl.SendDTMF("3")
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub Btn4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn4.Click
        Try
            AxSIPClientCtl.SendDTMF("4")
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub Btn5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn5.Click
        Try
            AxSIPClientCtl.SendDTMF("5")
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub Btn6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn6.Click
        Try
            AxSIPClientCtl.SendDTMF("6")
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub Btn7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn7.Click
        Try
            AxSIPClientCtl.SendDTMF("7")
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub Btn8_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn8.Click
        Try
            AxSIPClientCtl.SendDTMF("8")
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub Btn9_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn9.Click
        Try
            AxSIPClientCtl.SendDTMF("9")
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub Btn0_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn0.Click
        Try
            AxSIPClientCtl.SendDTMF("0")
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub BtnStar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnStar.Click
        Try
            AxSIPClientCtl.SendDTMF("*")
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub BtnPound_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnPound.Click
        Try
            AxSIPClientCtl.SendDTMF("#")
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

#End Region
    Private Sub BtnDial_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnDial.Click
        Try
            ' The caption chooses the action. UpdateCallButtons shows "Dial" for a free line and
            ' "Accept" for an incoming ring, and disables the button in every other state.
            If BtnDial.Text = "Dial" Then
                Dim sipUri As String
                sipUri = GetSipUri()
                AxSIPClientCtl.Connect(sipUri)

                Dim message As String = "Dialing..."
                ' Connect acted on the SDK's current line, which is the row last selected.
                SetLineStatus(AxSIPClientCtl.PhoneLine, message, sipUri)
                SetStatus(message, sipUri)

                UpdateCallButtons()
            Else
                REM Just Accept the call or resume it
                REM (we use this button for both operations)
                AxSIPClientCtl.AcceptCall()
                UpdateCallButtons()
            End If
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub BtnHangup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnHangup.Click
        Try
            ' The row and buttons are not changed here; they are updated when OnTerminatedLine
            ' fires.
            AxSIPClientCtl.Disconnect()
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    Private Sub BtnHold_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnHold.Click
        Try
            ' The caption set by UpdateCallButtons is the only hold state this handler reads. The
            ' row updates later through OnHold or OnRemoteHold.
            If BtnHold.Text = "Un Hold" Then
                AxSIPClientCtl.UnHold()
            Else
                AxSIPClientCtl.Hold()
            End If
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    Private Sub BtnTransfer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnTransfer.Click
        Try
            Dim sipUri As String
            sipUri = GetSipUri()
            ' The target is the SIP URI box. The outcome arrives through OnRedirectSuccess or
            ' OnRedirectFailure.
            AxSIPClientCtl.TransferCall(sipUri)
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub BtnPager_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnPager.Click
        REM we show the Pager for line currently selected in ListView
        REM destination URI depends on line state
        REM (we want to avoid direction on IMing the host were we are on call with
        REM because IMs are always forwarded to ForwardURI and this could lead people
        REM loose some IMs
        If LvIncomingCalls.SelectedIndices.Count > 0 Then
            Dim lineNo As Integer
            Dim state As CallState
            lineNo = LvIncomingCalls.SelectedIndices(0)
            state = AxSIPClientCtl.get_CallState(lineNo)
            ' A free line messages the typed URI. A busy line messages that call's remote party.
            If state = CallState.CALLSTATE_FREE Then
                Dim sipUri As String
                sipUri = GetSipUri()
                ShowPagerForm(True, sipUri)
            Else
                Dim remoteURI As String
                remoteURI = AxSIPClientCtl.get_RemoteURI(lineNo)
                ShowPagerForm(False, remoteURI)
            End If
        Else
            REM We are always able to IM ourself and
            REM we must to receive IMs forwarded to ForwardURI.
            REM This way we can IM our ForwardURI once
            REM it receives a call. We could test well
            REM IMs could be sent/recieved between same client
            REM doing a Call. We know so that our client and ForwardURI could be
            REM the same.
            Dim sipUri As String
            sipUri = GetSipUri()
            ShowPagerForm(True, sipUri)
        End If
    End Sub

    Private Sub CbDND_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CbDND.CheckedChanged
        Try
            AxSIPClientCtl.DndEnabled = CbDND.Checked

        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    Private Sub CbPlayRingtone_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CbPlayRingtone.CheckedChanged
        Try
            AxSIPClientCtl.PlayRingtone = CbPlayRingtone.Checked
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub BtnSetForwardURI_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnSetForwardURI.Click
        Try
            AxSIPClientCtl.ForwardURI = TbForwardURI.Text
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub LvIncomingCalls_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles LvIncomingCalls.SelectedIndexChanged
        If LvIncomingCalls.SelectedIndices.Count > 0 AndAlso AxSIPClientCtl.IsInitialized Then
            Dim lineNo As Integer
            lineNo = LvIncomingCalls.SelectedIndices(0)
            ' The SDK's current line follows the user's row. When a click leaves nothing selected,
            ' or the rows are left over from a Shutdown, the line and buttons stay as they were.
            AxSIPClientCtl.PhoneLine = lineNo
            UpdateCallButtons()
        End If
    End Sub


    Private Sub LvIncomingCalls_ItemChecked(ByVal sender As Object, ByVal e As ItemCheckedEventArgs) Handles LvIncomingCalls.ItemChecked
        Dim lineNo As Integer
        Dim state As CallState

        lineNo = e.Item.Index
        ' The row index is the line number.
        state = AxSIPClientCtl.get_CallState(lineNo)

        ' Only a talking or held line can join the conference, and only a conferenced line can be
        ' removed by unchecking it. Any other check change is reverted.
        If e.Item.Checked And (state = CallState.CALLSTATE_TALKING_ACTIVE Or state = CallState.CALLSTATE_LOCALHOLD _
        Or state = CallState.CALLSTATE_REMOTEHOLD) Then
            REM set the phone line
            AxSIPClientCtl.PhoneLine = lineNo
            AxSIPClientCtl.ConferenceJoin()

        ElseIf Not e.Item.Checked And state = CallState.CALLSTATE_IN_CONFERENCE Then
            REM set the phone line
            AxSIPClientCtl.PhoneLine = lineNo
            AxSIPClientCtl.ConferenceRemove()

        Else
            ' Reverting raises ItemChecked again with Checked False. That pass lands here again
            ' and writes the same value, so it does not recurse further.
            e.Item.Checked = False
        End If
    End Sub


    Private Sub CbNatType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CbNatType.SelectedIndexChanged
        UpdateNatControls()
    End Sub

    Private Sub CbICE_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CbICE.CheckedChanged
        Try
            If CbICE.Checked Then
                AxSIPClientCtl.ICE = True
                SetStatus("ICE enabled")
            Else
                AxSIPClientCtl.ICE = False
                SetStatus("ICE disabled")
            End If
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub


    Private Sub BtnEnableNat_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnEnableNat.Click
        Try
            REM STUN
            If CbNatType.SelectedItem.ToString() = "STUN" Then
                REM setup STUN
                Dim port As Integer = 3478
                Dim server As String

                ' An empty port keeps 3478. Non-numeric text makes CInt throw, which is reported
                ' below.
                If TbNatPort.Text.Length > 0 Then
                    port = CInt(TbNatPort.Text)
                End If

                server = TbNatServer.Text
                ' An empty server disables the chosen protocol instead of enabling it. The button
                ' caption set in TbNatServer_TextChanged mirrors this.
                If server.Length > 0 Then
                    AxSIPClientCtl.EnableSTUN(server, port)
                    SetStatus("Obtaining STUN binding...", server)
                Else
                    AxSIPClientCtl.DisableSTUN()
                    SetStatus("STUN disabled")
                End If
            Else
                REM Setup TURN
                Dim port As Integer = 3478
                Dim server As String

                If TbNatPort.Text.Length > 0 Then
                    port = CInt(TbNatPort.Text)
                End If

                server = TbNatServer.Text
                If server.Length > 0 Then
                    AxSIPClientCtl.EnableTURN(server, port, TbNatUsername.Text, TbNatPassword.Text)
                    SetStatus("TURN enabled", server)
                Else
                    AxSIPClientCtl.DisableTURN()
                    SetStatus("TURN disabled")
                End If
            End If
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub TbNatServer_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TbNatServer.TextChanged
        ' The caption matches what BtnEnableNat_Click will do with the current server text.
        If TbNatServer.Text.Length > 0 Then
            BtnEnableNat.Text = "Enable"
        Else
            BtnEnableNat.Text = "Disable"
        End If
    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            My.Settings.UserId = TbUserId.Text
            My.Settings.ListenPort = TbListenPort.Text
            My.Settings.NatServer = TbNatServer.Text
            My.Settings.NatPort = TbNatPort.Text
            My.Settings.SipUri = TbSipUri.Text
            My.Settings.ForwardURI = TbForwardURI.Text
            My.Settings.NatUsername = TbNatUsername.Text
            My.Settings.NatPassword = TbNatPassword.Text

            ' Any exception while saving or shutting down is discarded, so the form still closes.
            If AxSIPClientCtl.IsInitialized Then AxSIPClientCtl.Shutdown()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub AxSIPClientCtl_OnStunSuccess(ByVal sender As Object, ByVal e As EventArgs) Handles AxSIPClientCtl.OnStunSuccess
        SetStatus("STUN binding has been obtained successfully", TbNatServer.Text)
    End Sub

    Private Sub AxSIPClientCtl_OnStunFailure(ByVal sender As Object, ByVal e As EventArgs) Handles AxSIPClientCtl.OnStunFailure
        SetStatus("Failed to obtain STUN binding", TbNatServer.Text)
    End Sub

    Private Sub AxSIPClientCtl_OnConnectingLine(ByVal sender As Object, ByVal e As _ISIPClientCtlEvents_OnConnectingLineEvent) Handles AxSIPClientCtl.OnConnectingLine
        ' The incoming line becomes the current line. The next Accept, Hang Up or keypad press
        ' then acts on it instead of on the row the user had chosen.
        Try

            REM select incoming line on UI and on SDK
            SelectPhoneLine(e.nLine)

            Dim message As String = "Incoming call"

            SetLineStatus(e.nLine, message, e.sFromURI)
            SetStatus(message, e.sFromURI)

            UpdateCallButtons()

            REM Raise Main Form to front
            Me.BringToFront()

        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub AxSIPClientCtl_OnAlerting(ByVal sender As Object, ByVal e As _ISIPClientCtlEvents_OnAlertingEvent) Handles AxSIPClientCtl.OnAlerting
        Dim message As String = "Alerting..."
        SetLineStatus(e.nLine, message, e.sFromURI)
        SetStatus(message, e.sFromURI)

        UpdateCallButtons()
    End Sub

    Private Sub AxSIPClientCtl_OnConnected(ByVal sender As Object, ByVal e As _ISIPClientCtlEvents_OnConnectedEvent) Handles AxSIPClientCtl.OnConnected
        Dim message As String = "Connected"

        SetLineStatus(e.nLine, message, e.sFromURI)
        SetStatus(message, e.sFromURI)

        UpdateCallButtons()
    End Sub

    Private Sub AxSIPClientCtl_OnTerminatedLine(ByVal sender As Object, ByVal e As _ISIPClientCtlEvents_OnTerminatedLineEvent) Handles AxSIPClientCtl.OnTerminatedLine
        REM when line get terminated we clear the Tag and uncheck it
        REM further if it was conferenced we raise also AxSIPClientCtl_OnRemoveFromConference event
        Dim lvi As ListViewItem
        ' Setting Checked to False raises ItemChecked for this row.
        lvi = LvIncomingCalls.Items(e.nLine)
        lvi.Tag = Nothing
        lvi.Checked = False

        ' Resets the row to the same text it had when created.
        SetLineStatus(e.nLine, "Free", String.Empty)
        SetStatus("Disconnected", e.sFromURI)

        UpdateCallButtons()
    End Sub

    Private Sub AxSIPClientCtl_OnHold(ByVal sender As Object, ByVal e As _ISIPClientCtlEvents_OnHoldEvent) Handles AxSIPClientCtl.OnHold
        Dim message As String = "Local Hold"

        SetLineStatus(e.nLine, message, e.sFromURI)
        SetStatus(message, e.sFromURI)

        UpdateCallButtons()

    End Sub

    Private Sub AxSIPClientCtl_OnRemoteHold(ByVal sender As Object, ByVal e As _ISIPClientCtlEvents_OnRemoteHoldEvent) Handles AxSIPClientCtl.OnRemoteHold
        Dim message As String = "Remote Hold"

        SetLineStatus(e.nLine, message, e.sFromURI)
        SetStatus(message, e.sFromURI)

        UpdateCallButtons()
    End Sub

    Private Sub AxSIPClientCtl_OnRedirectSuccess(ByVal sender As Object, ByVal e As _ISIPClientCtlEvents_OnRedirectSuccessEvent) Handles AxSIPClientCtl.OnRedirectSuccess
        SetStatus("Call transfer succeeded on line# " & e.nLine)
    End Sub

    Private Sub AxSIPClientCtl_OnRedirectFailure(ByVal sender As Object, ByVal e As _ISIPClientCtlEvents_OnRedirectFailureEvent) Handles AxSIPClientCtl.OnRedirectFailure
        ' Only a failure marks the line's row; a success updates just the global status.
        SetLineStatus(e.nLine, "Call transfer failed")
        SetStatus("Call transfer failed on line# " & e.nLine)
    End Sub

#Region "DTMF"
    Private Sub AxSIPClientCtl_OnDTMF(ByVal sender As Object, ByVal e As _ISIPClientCtlEvents_OnDTMFEvent) Handles AxSIPClientCtl.OnDTMF
        SetStatus("DTMF detected " & e.nSignal & " on line# " & e.nLine, e.sFromURI)
    End Sub
#End Region

#Region "PIM"
    Private Sub AxSIPClientCtl_OnPIMIncomingMessage(ByVal sender As Object, ByVal e As _ISIPClientCtlEvents_OnPIMIncomingMessageEvent) Handles AxSIPClientCtl.OnPIMIncomingMessage
        REM Find, create and show pager if already exist
        Dim pagerForm As PagerForm
        Dim username As String

        ' Messages from the same user, host and port go to one reused window.
        pagerForm = ShowPagerForm(False, e.sFromURI)
        username = AxSIPClientCtl.URLGetUserName(e.sFromURI)
        pagerForm.AddMessage(username, e.sMessage)

    End Sub
#End Region

End Class
