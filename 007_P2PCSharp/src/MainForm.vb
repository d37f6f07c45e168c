' Runs a Windows Forms front end over a SIP client ActiveX control: it starts and stops the
' control, places, accepts, holds, transfers and ends calls, sends DTMF, sets ICE, STUN or TURN,
' do-not-disturb and forwarding, and reflects the control's events in a status bar and a list with
' one row per phone line. Row index and line number are kept equal, because the rows are built in
' line order at Initialize. The call actions take no line number; they rely on the control's
' PhoneLine, which SelectPhoneLine and the list selection handler set first. Pager windows are
' kept in a dictionary keyed per remote party, filled by ShowPagerForm and emptied by
' RemovePagerForm.
Imports AxSIPActiveXLib
Imports SIPActiveXLib

Public Class MainForm
    ''' <summary>
    ''' One pager window per remote party, keyed by GetPagerKey; entries leave only through
    ''' RemovePagerForm, and the shutdown loop in BtnInitialize_Click relies on that.
    ''' </summary>
    Private ReadOnly _pagerForms As New Dictionary(Of String, PagerForm)()

    Public Sub New()
        InitializeComponent()
        UpdateControls()
        ' Entry i of the combo box pairs the address and adapter at index i, so
        ' BtnInitialize_Click can pass the combo box's SelectedIndex straight to get_LocalIP.
        For i As Integer = 0 To _axSIPClientCtl.LocalIPsCount - 1
            Dim localIP As String = _axSIPClientCtl.get_LocalIP(i)
            Dim networkAdapter As String = _axSIPClientCtl.get_NetworkAdapter(i)
            Me._localIP.Items.Add(String.Format("{0} / {1}", localIP, networkAdapter))
        Next
        ' Assumes the control reports at least one local address; with an empty list, setting
        ' index 0 throws.
        Me._localIP.SelectedIndex = 0
    End Sub

    Private Function GetPagerKey(remoteURI As String) As String
        Dim user As String = _axSIPClientCtl.URLGetUserName(remoteURI)
        Dim host As String = _axSIPClientCtl.URLGetHost(remoteURI)
        Dim port As Integer = _axSIPClientCtl.URLGetPort(remoteURI)
        Return String.Format("{0}@{1}:{2}", user, host, port)
    End Function

    ''' <summary>
    ''' Gets or creates the window for the party, then refreshes its title and destination on every
    ''' call, so the latest URI form wins. The Tag must hold the same URI the key came from, because
    ''' RemovePagerForm recomputes the key from it.
    ''' </summary>
    Private Function ShowPagerForm(isOffline As Boolean, remoteURI As String) As PagerForm
        Dim key As String = GetPagerKey(remoteURI)
        Dim pagerForm As PagerForm
        If Not _pagerForms.ContainsKey(key) Then
            pagerForm = New PagerForm(Me)
            _pagerForms.Add(key, pagerForm)
        Else
            pagerForm = _pagerForms(key)
        End If
        pagerForm.Text = _axSIPClientCtl.URLGetUserName(remoteURI)
        pagerForm._destinationURI.Tag = remoteURI
        pagerForm._destinationURI.Text = remoteURI
        ' A hidden window is shown; one already visible is only raised, keeping its typed text.
        If Not pagerForm.Visible Then
            pagerForm.Show()
        Else
            pagerForm.BringToFront()
        End If
        Return pagerForm
    End Function

    Private Function GetSipUri() As String
        Return _sipUri.Text
    End Function

    ''' <summary>
    ''' Rebuilds the key from the Tag set in ShowPagerForm; Dictionary.Remove on a key that is
    ''' absent just returns False.
    ''' </summary>
    Friend Sub RemovePagerForm(pagerForm As PagerForm)
        Dim remoteURI As String = pagerForm._destinationURI.Tag.ToString()
        Dim key As String = GetPagerKey(remoteURI)
        _pagerForms.Remove(key)
    End Sub

    ''' <summary>
    ''' The one-argument form also blanks the remote URI label, so an earlier party is not left
    ''' beside an unrelated message.
    ''' </summary>
    Private Sub SetStatus(message As String)
        Me._status.Text = message
        Me._remoteURI.Text = String.Empty
    End Sub

    Friend Sub SetStatus(message As String, remoteURI As String)
        Me._status.Text = message
        Me._remoteURI.Text = remoteURI
    End Sub

    ''' <summary>
    ''' Row lineNo is that line's row; the column is found through the header's DisplayIndex rather
    ''' than a fixed number. This form leaves the remote URI cell as it was.
    ''' </summary>
    Private Sub SetLineStatus(lineNo As Integer, message As String)
        Dim item As ListViewItem = Me._incomingCalls.Items(lineNo)
        item.SubItems(_statusHeader.DisplayIndex).Text = message
    End Sub

    Private Sub SetLineStatus(lineNo As Integer, message As String, remoteURI As String)
        Dim item As ListViewItem = Me._incomingCalls.Items(lineNo)
        item.SubItems(_statusHeader.DisplayIndex).Text = message
        item.SubItems(_remoteURIHeader.DisplayIndex).Text = remoteURI
    End Sub

    ''' <summary>
    ''' Sets the control's active line before the list selection, so any button update it leads to
    ''' reads the state of the right line.
    ''' </summary>
    Private Sub SelectPhoneLine(lineNo As Integer)
        _axSIPClientCtl.PhoneLine = lineNo
        Me._incomingCalls.SelectedIndices.Clear()
        Me._incomingCalls.SelectedIndices.Add(lineNo)
        UpdateCallButtons()
    End Sub

    ''' <summary>
    ''' Address and port are read only while starting the control, so they are editable only while
    ''' it is down; everything else is enabled wholesale while it is up. UpdateCallButtons and
    ''' UpdateNatControls must run afterwards to narrow the call and credential controls.
    ''' </summary>
    Private Sub UpdateControls()
        Dim isInitialized As Boolean = _axSIPClientCtl.IsInitialized
        Me._localIP.Enabled = Not isInitialized
        Me._listenPort.Enabled = Not isInitialized
        Me._btn0.Enabled = isInitialized
        Me._btn1.Enabled = isInitialized
        Me._btn2.Enabled = isInitialized
        Me._btn3.Enabled = isInitialized
        Me._btn4.Enabled = isInitialized
        Me._btn5.Enabled = isInitialized
        Me._btn6.Enabled = isInitialized
        Me._btn7.Enabled = isInitialized
        Me._btn8.Enabled = isInitialized
        Me._btn9.Enabled = isInitialized
        Me._btnStar.Enabled = isInitialized
        Me._btnPound.Enabled = isInitialized
        Me._btnDial.Enabled = isInitialized
        Me._btnHold.Enabled = isInitialized
        Me._btnHangup.Enabled = isInitialized
        Me._btnTransfer.Enabled = isInitialized
        Me._btnPager.Enabled = isInitialized
        Me._sipUri.Enabled = isInitialized
        Me._forwardURI.Enabled = isInitialized
        Me._ice.Enabled = isInitialized
        Me._btnEnableNat.Enabled = isInitialized
        Me._natType.Enabled = isInitialized
        Me._natServer.Enabled = isInitialized
        Me._natPort.Enabled = isInitialized
        Me._natUsername.Enabled = isInitialized
        Me._natPassword.Enabled = isInitialized
        Me._dnd.Enabled = isInitialized
        Me._playRingtone.Enabled = isInitialized
    End Sub

    ''' <summary>
    ''' The button labels are also the state that BtnDial_Click and BtnHold_Click branch on. Idle
    ''' gives Dial with Hang Up off; offering, an incoming call, turns Dial into Accept; any other
    ''' state disables Dial and labels Hang Up "Cancel" while initialising and "Hang Up" otherwise.
    ''' With no row selected, all four call buttons go off.
    ''' </summary>
    Private Sub UpdateCallButtons()
        If Me._incomingCalls.SelectedIndices.Count > 0 Then
            Me._btnHold.Enabled = True
            Me._btnTransfer.Enabled = True
            Dim lineNo As Integer = Me._incomingCalls.SelectedIndices(0)
            Dim state As CallState = _axSIPClientCtl.get_CallState(lineNo)
            If state = CallState.CP_IDLE Then
                Me._btnDial.Enabled = True
                Me._btnHangup.Enabled = False
                Me._btnDial.Text = "Dial"
                Me._btnHangup.Text = "Cancel"
            ElseIf state = CallState.CP_OFFERING Then
                Me._btnHangup.Enabled = True
                Me._btnDial.Enabled = True
                Me._btnDial.Text = "Accept"
                Me._btnHangup.Text = "Cancel"
            Else
                Me._btnDial.Enabled = False
                Me._btnHangup.Enabled = True
                Me._btnDial.Text = "Dial"
                Me._btnHangup.Text = If(state = CallState.CP_INITIALISING, "Cancel", "Hang Up")
            End If
            ' Both local and remote hold count as held, so the one button offers "Un Hold" for
            ' either.
            If state <> CallState.CP_HOLD AndAlso state <> CallState.CP_NA_HOLD Then
                Me._btnHold.Text = "Hold"
            Else
                Me._btnHold.Text = "Un Hold"
            End If
        Else
            Me._btnDial.Enabled = False
            Me._btnHangup.Enabled = False
            Me._btnHold.Enabled = False
            Me._btnTransfer.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' STUN takes no credentials, so only TURN enables the username and password boxes.
    ''' </summary>
    Private Sub UpdateNatControls()
        If Me._natType.SelectedItem.ToString() = "STUN" Then
            Me._natUsername.Enabled = False
            Me._natPassword.Enabled = False
        Else
            Me._natUsername.Enabled = True
            Me._natPassword.Enabled = True
        End If
    End Sub

    Friend Sub ReportError(ex As Exception)
        ' Puts the control's own LastError text under the exception message, with a blank line
        ' between.
        Dim message As String = ex.Message & vbCr & vbLf & vbCr & vbLf & _axSIPClientCtl.LastError
        MessageBox.Show(message)
    End Sub

    ''' <summary>
    ''' One button toggles the control: Initialize when it is down, Shutdown when it is up, with its
    ''' label showing the next action. Any exception, such as a non-numeric port, is reported and
    ''' stops the remaining steps.
    ''' </summary>
    Public Sub BtnInitialize_Click(sender As Object, e As EventArgs)
        Try
            If Not _axSIPClientCtl.IsInitialized Then
                ' The line count is set before Initialize, and the rows below are built from it.
                _axSIPClientCtl.MaxPhoneLines = 8
                Dim localIP As String = _axSIPClientCtl.get_LocalIP(_localIP.SelectedIndex)
                Dim listenPort As Integer = 5060
                Dim proxy As String = localIP
                If Not String.IsNullOrEmpty(_listenPort.Text) Then
                    listenPort = Integer.Parse(Me._listenPort.Text)
                    proxy &= ":" & _listenPort.Text
                End If
                _axSIPClientCtl.UserID = _userId.Text
                _axSIPClientCtl.RegistrationProxy = proxy
                _axSIPClientCtl.UDPPort = listenPort
                _axSIPClientCtl.Initialize(localIP)
                ' Rows are rebuilt in line order, so row i is line i; the empty item text, line
                ' number, "Free" and blank remote URI fill the cells that SetLineStatus addresses.
                Me._incomingCalls.Items.Clear()

                For i As Integer = 0 To _axSIPClientCtl.MaxPhoneLines - 1
                    Dim item As ListViewItem = Me._incomingCalls.Items.Add(String.Empty)
                    item.SubItems.Add(i.ToString())
                    item.SubItems.Add("Free")
                    item.SubItems.Add("")
                Next

                SelectPhoneLine(0)
                UpdateControls()

                ' The check boxes are loaded from the control's current values;
                ' SetStatus("Initialized") comes last, so its text is the one left shown.
                Me._ice.Checked = _axSIPClientCtl.ICE
                Me._dnd.Checked = _axSIPClientCtl.DndEnabled
                Me._playRingtone.Checked = _axSIPClientCtl.PlayRingtone

                UpdateCallButtons()
                ' This gives _natType a selection, which UpdateNatControls and BtnEnableNat_Click
                ' need because they call SelectedItem.ToString(). UpdateNatControls then disables
                ' the username and password boxes for STUN after UpdateControls enabled them; the
                ' index may already be 0 from an earlier Initialize, which raises no event.
                _natType.SelectedIndex = 0
                UpdateNatControls()

                Me._btnInitialize.Text = "Shutdown"
                SetStatus("Initialized")
            Else
                ' After Shutdown, UpdateControls turns every control off and frees the address and
                ' port boxes again; the line rows stay.
                _axSIPClientCtl.Shutdown()
                UpdateControls()

                ' One window is closed per pass, and the For Each is left at once because closing
                ' is expected to remove the entry and so change the dictionary under enumeration.
                ' The loop ends only when each close removes its own entry.
                While _pagerForms.Count > 0
                    For Each pagerForm As PagerForm In _pagerForms.Values
                        pagerForm.Close()
                        Exit For
                    Next
                End While

                Me._btnInitialize.Text = "Initialize"
                SetStatus("Not initialized")
            End If
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Each keypad handler sends one tone, with no line number, to the control's current PhoneLine.
    ''' </summary>
    Public Sub Btn1_Click(sender As Object, e As EventArgs)
        Try
            _axSIPClientCtl.SendDTMF("1")
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Public Sub Btn2_Click(sender As Object, e As EventArgs)
        Try
            _axSIPClientCtl.SendDTMF("2")
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Public Sub Btn3_Click(sender As Object, e As EventArgs)
        Try
            _axSIPClientCtl.SendDTMF("3")
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Public Sub Btn4_Click(sender As Object, e As EventArgs)
        Try
            _axSIPClientCtl.SendDTMF("4")
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Public Sub Btn5_Click(sender As Object, e As EventArgs)
        Try
            _axSIPClientCtl.SendDTMF("5")
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Public Sub Btn6_Click(sender As Object, e As EventArgs)
        Try
            _axSIPClientCtl.SendDTMF("6")
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Public Sub Btn7_Click(sender As Object, e As EventArgs)
        Try
            _axSIPClientCtl.SendDTMF("7")
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Public Sub Btn8_Click(sender As Object, e As EventArgs)
        Try
            _axSIPClientCtl.SendDTMF("8")
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Public Sub Btn9_Click(sender As Object, e As EventArgs)
        Try
            _axSIPClientCtl.SendDTMF("9")
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Public Sub Btn0_Click(sender As Object, e As EventArgs)
        Try
            _axSIPClientCtl.SendDTMF("0")
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Public Sub BtnStar_Click(sender As Object, e As EventArgs)
        Try
            _axSIPClientCtl.SendDTMF("*")
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Public Sub BtnPound_Click(sender As Object, e As EventArgs)
        Try
            _axSIPClientCtl.SendDTMF("#")
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Public Sub BtnDial_Click(sender As Object, e As EventArgs)
        Try
            ' The label set by UpdateCallButtons chooses the action: "Dial" places a call to the
            ' typed URI on the current line, and "Accept" answers the one offering there.
            If Me._btnDial.Text = "Dial" Then
                Dim remoteURI As String = GetSipUri()
                _axSIPClientCtl.Connect(remoteURI)
                ' The row of the control's current line is marked at once, before any progress
                ' event from the control arrives.
                SetLineStatus(_axSIPClientCtl.PhoneLine, "Dialing...", remoteURI)
                SetStatus("Dialing...", remoteURI)
                UpdateCallButtons()
            Else
                _axSIPClientCtl.AcceptCall()
                UpdateCallButtons()
            End If
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Public Sub BtnHangup_Click(sender As Object, e As EventArgs)
        Try
            ' No display changes here; the row goes back to Free in
            ' AxSIPClientCtl_OnTerminatedLine.
            _axSIPClientCtl.Disconnect()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Public Sub BtnHold_Click(sender As Object, e As EventArgs)
        Try
            If Me._btnHold.Text = "Un Hold" Then
                _axSIPClientCtl.Unhold()
            Else
                _axSIPClientCtl.Hold()
            End If
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The target comes from the same box used for dialing; the result is shown by the
    ''' OnRedirectSuccess and OnRedirectFailure handlers.
    ''' </summary>
    Public Sub BtnTransfer_Click(sender As Object, e As EventArgs)
        Try
            Dim remoteURI As String = GetSipUri()
            _axSIPClientCtl.TransferCall(remoteURI)
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Public Sub BtnPager_Click(sender As Object, e As EventArgs)
        ' A selected line with a call in any non-idle state addresses the pager to that call's
        ' remote URI; otherwise the typed URI is used. No Try block is here.
        If Me._incomingCalls.SelectedIndices.Count > 0 Then
            Dim lineNo As Integer = Me._incomingCalls.SelectedIndices(0)
            If _axSIPClientCtl.get_CallState(lineNo) <> CallState.CP_IDLE Then
                Dim remoteURI As String = _axSIPClientCtl.get_RemoteURI(lineNo)
                ShowPagerForm(False, remoteURI)
            Else
                Dim remoteURI As String = GetSipUri()
                ShowPagerForm(True, remoteURI)
            End If
        Else
            Dim remoteURI As String = GetSipUri()
            ShowPagerForm(True, remoteURI)
        End If
    End Sub

    Public Sub CbDND_CheckedChanged(sender As Object, e As EventArgs)
        Try
            _axSIPClientCtl.DndEnabled = Me._dnd.Checked
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Public Sub CbPlayRingtone_CheckedChanged(sender As Object, e As EventArgs)
        Try
            _axSIPClientCtl.PlayRingtone = Me._playRingtone.Checked
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Public Sub BtnSetForwardURI_Click(sender As Object, e As EventArgs)
        Try
            _axSIPClientCtl.ForwardURI = Me._forwardURI.Text
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Public Sub LvIncomingCalls_SelectedIndexChanged(sender As Object, e As EventArgs)
        ' The rows stay after Shutdown; selecting one then leaves the buttons off.
        If Me._incomingCalls.SelectedIndices.Count > 0 AndAlso _axSIPClientCtl.IsInitialized Then
            ' Selecting a row makes its line the control's PhoneLine, so later keypad, hold,
            ' transfer and hang-up actions address it.
            Dim lineNo As Integer = Me._incomingCalls.SelectedIndices(0)
            _axSIPClientCtl.PhoneLine = lineNo
            UpdateCallButtons()
        End If
    End Sub

    ''' <summary>
    ''' A row's check box stands for conference membership: checking a connected or held line joins
    ''' it, and unchecking a line in conference removes it. Any other pairing is ignored, and the
    ''' box keeps its new value. No Try block is here.
    ''' </summary>
    Public Sub LvIncomingCalls_ItemChecked(sender As Object, e As ItemCheckedEventArgs)
        Dim state As CallState = _axSIPClientCtl.get_CallState(e.Item.Index)
        If e.Item.Checked AndAlso (state = CallState.CP_CONNECTED OrElse state = CallState.CP_HOLD OrElse state = CallState.CP_NA_HOLD) Then
            _axSIPClientCtl.PhoneLine = e.Item.Index
            _axSIPClientCtl.ConferenceJoin()
        ElseIf Not e.Item.Checked AndAlso state = CallState.CP_CONFERENCE Then
            _axSIPClientCtl.PhoneLine = e.Item.Index
            _axSIPClientCtl.ConferenceRemove()
        End If
    End Sub

    Public Sub CbNatType_SelectedIndexChanged(sender As Object, e As EventArgs)
        UpdateNatControls()
    End Sub

    Public Sub CbICE_CheckedChanged(sender As Object, e As EventArgs)
        Try
            If Me._ice.Checked Then
                _axSIPClientCtl.ICE = True
                SetStatus("ICE enabled")
            Else
                _axSIPClientCtl.ICE = False
                SetStatus("ICE disabled")
            End If
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Public Sub BtnEnableNat_Click(sender As Object, e As EventArgs)
        Try
            ' Reading SelectedItem requires the selection that BtnInitialize_Click gives the NAT
            ' type list.
            If Me._natType.SelectedItem.ToString() = "STUN" Then
                ' A blank port box gives 3478, and a non-numeric one throws into the Catch below.
                ' The TURN branch uses the same rule.
                Dim port As Integer = 3478
                If Me._natPort.Text.Length > 0 Then
                    port = Integer.Parse(Me._natPort.Text)
                End If
                Dim server As String = Me._natServer.Text
                ' An empty server box disables the chosen method instead, matching the Enable or
                ' Disable label kept by TbNatServer_TextChanged.
                If server.Length > 0 Then
                    _axSIPClientCtl.EnableSTUN(server, port)
                    SetStatus("Obtaining STUN binding...", server)
                Else
                    _axSIPClientCtl.DisableSTUN()
                    SetStatus("STUN disabled")
                End If
            Else
                Dim port As Integer = 3478
                If Me._natPort.Text.Length > 0 Then
                    port = Integer.Parse(Me._natPort.Text)
                End If
                Dim server As String = Me._natServer.Text
                If server.Length > 0 Then
                    _axSIPClientCtl.EnableTURN(server, port, _
                        Me._natUsername.Text, Me._natPassword.Text)
                    SetStatus("TURN enabled", server)
                Else
                    _axSIPClientCtl.DisableTURN()
                    SetStatus("TURN disabled")
                End If
            End If
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Public Sub TbNatServer_TextChanged(sender As Object, e As EventArgs)
        ' The label tells in advance which branch BtnEnableNat_Click will take.
        Me._btnEnableNat.Text = If(Me._natServer.Text.Length > 0, "Enable", "Disable")
    End Sub

    ''' <summary>
    ''' Saves the form's fields into the settings object and stops the control if it is running. Any
    ''' exception is swallowed, so the form still closes.
    ''' </summary>
    Public Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs)
        Try
            My.Settings.Default.UserId = Me._userId.Text
            My.Settings.Default.ListenPort = Me._listenPort.Text
            My.Settings.Default.NatServer = Me._natServer.Text
            My.Settings.Default.NatPort = Me._natPort.Text
            My.Settings.Default.SipUri = Me._sipUri.Text
            My.Settings.Default.ForwardURI = Me._forwardURI.Text
            My.Settings.Default.NatUsername = Me._natUsername.Text
            My.Settings.Default.NatPassword = Me._natPassword.Text
            If _axSIPClientCtl.IsInitialized Then
                _axSIPClientCtl.Shutdown()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub AxSIPClientCtl_OnStunSuccess(sender As Object, e As EventArgs)
        ' Shows the server box as it reads now, which may differ from the server given to
        ' EnableSTUN if it was edited since.
        SetStatus("STUN binding has been obtained successfully", Me._natServer.Text)
    End Sub

    Public Sub AxSIPClientCtl_OnStunFailure(sender As Object, e As EventArgs)
        SetStatus("Failed to obtain STUN binding", Me._natServer.Text)
    End Sub

    ''' <summary>
    ''' Makes the ringing line the current one and refreshes the buttons, so Dial reads "Accept" for
    ''' it, then raises the window.
    ''' </summary>
    Private Sub AxSIPClientCtl_OnConnectingLine(sender As Object, e As _ISIPClientCtlEvents_OnConnectingLineEvent)
        Try
            SelectPhoneLine(e.nLine)
            SetLineStatus(e.nLine, "Incoming call", e.sFromURI)
            SetStatus("Incoming call", e.sFromURI)
            UpdateCallButtons()
            Me.BringToFront()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Public Sub AxSIPClientCtl_OnAlerting(sender As Object, e As _ISIPClientCtlEvents_OnAlertingEvent)
        SetLineStatus(e.nLine, "Alerting...", e.sFromURI)
        SetStatus("Alerting...", e.sFromURI)
        UpdateCallButtons()
    End Sub

    Public Sub AxSIPClientCtl_OnConnected(sender As Object, e As _ISIPClientCtlEvents_OnConnectedEvent)
        SetLineStatus(e.nLine, "Connected", e.sFromURI)
        SetStatus("Connected", e.sFromURI)
        UpdateCallButtons()
    End Sub

    Public Sub AxSIPClientCtl_OnTerminatedLine(sender As Object, e As _ISIPClientCtlEvents_OnTerminatedLineEvent)
        ' The row is reset to its Initialize state: Tag cleared, unchecked from any conference,
        ' status Free and remote URI blank.
        Dim item As ListViewItem = Me._incomingCalls.Items(e.nLine)
        item.Tag = Nothing
        item.Checked = False
        SetLineStatus(e.nLine, "Free", String.Empty)
        SetStatus("Disconnected", e.sFromURI)
        UpdateCallButtons()
    End Sub

    ''' <summary>
    ''' Local and remote hold share one button; UpdateCallButtons labels it "Un Hold" for both.
    ''' </summary>
    Public Sub AxSIPClientCtl_OnHold(sender As Object, e As _ISIPClientCtlEvents_OnHoldEvent)
        SetLineStatus(e.nLine, "Local Hold", e.sFromURI)
        SetStatus("Local Hold", e.sFromURI)
        UpdateCallButtons()
    End Sub

    Public Sub AxSIPClientCtl_OnRemoteHold(sender As Object, e As _ISIPClientCtlEvents_OnRemoteHoldEvent)
        SetLineStatus(e.nLine, "Remote Hold", e.sFromURI)
        SetStatus("Remote Hold", e.sFromURI)
        UpdateCallButtons()
    End Sub

    Public Sub AxSIPClientCtl_OnRedirectSuccess(sender As Object, e As _ISIPClientCtlEvents_OnRedirectSuccessEvent)
        SetStatus("Call transfer succeeded on line# " & e.nLine)
    End Sub

    Public Sub AxSIPClientCtl_OnRedirectFailure(sender As Object, e As _ISIPClientCtlEvents_OnRedirectFailureEvent)
        ' Uses the two-argument overload, so the row keeps the remote URI it had.
        SetLineStatus(e.nLine, "Call transfer failed")
        SetStatus("Call transfer failed on line# " & e.nLine)
    End Sub

    Public Sub AxSIPClientCtl_OnDTMF(sender As Object, e As _ISIPClientCtlEvents_OnDTMFEvent)
        ' Puts the detected tone and its line in the status bar only; no row is changed.
        SetStatus("DTMF detected " & e.nSignal & " on line# " & e.nLine, e.sFromURI)
    End Sub

    Public Sub AxSIPClientCtl_OnPIMIncomingMessage(sender As Object, e As _ISIPClientCtlEvents_OnPIMIncomingMessageEvent)
        ' Incoming messages go through the same window lookup as the Pager button, so a reply
        ' window already open for that party is reused.
        Dim pagerForm As PagerForm = ShowPagerForm(False, e.sFromURI)
        Dim user As String = _axSIPClientCtl.URLGetUserName(e.sFromURI)
        pagerForm.AddMessage(user, e.sMessage)
    End Sub
End Class
