Imports System.IO
Imports VBNetDemo

''' <summary>
''' 008_VBNetDemo clicked through as a user would: its windows, against kamailio on 127.0.0.1:5080
''' and other windows of the same program as the other phones. Ports 5410-5449, user uPORT.
''' </summary>
Public Class VBNetDemoTests
    Implements IDisposable

    ''' <summary>
    ''' Each window is shut down through File &gt; Shutdown and then closed by Dispose, in that
    ''' order.
    ''' </summary>
    Private ReadOnly Phones As New List(Of VBNetDemo.MainForm)

    ''' <summary>The account a new user fills in; every other setting at its default.</summary>
    Private Shared Sub SetAccount(port As Integer, autoRegister As Boolean)
        Dim settings As VBNetDemo.My.MySettings = VBNetDemo.My.MySettings.Default
        ' MySettings.Default is shared by every window in the process. Reset returns every setting
        ' to its default before the account is filled in, so settings changed by an earlier test
        ' (do-not-disturb, echo cancellation, NAT) do not carry into this one.
        settings.Reset()
        ' The user id is "u" followed by the port: port 5414 gives "u5414". This is how
        ' CallAndAccept can dial a peer knowing only its port.
        settings.UserID = "u" & port
        settings.LoginID = "u" & port
        settings.SIPProxy = "127.0.0.1:5080"
        settings.ListenIP = "127.0.0.1"
        settings.ListenPort = CStr(port)
        settings.AutoRegister = autoRegister
    End Sub

    ''' <summary>Shows a window and initializes it (File > Initialize) with its own account.</summary>
    Private Function Phone(port As Integer, Optional autoRegister As Boolean = True, Optional form As VBNetDemo.MainForm = Nothing) As VBNetDemo.MainForm
        ' The account is written before the window is created and initialized, so the window picks
        ' up this account and not the previous phone's.
        SetAccount(port, autoRegister)
        ' The pager test passes the program's default MainForm instance; all other callers get a
        ' new window.
        If form Is Nothing Then form = New VBNetDemo.MainForm()
        Phones.Add(form)
        form.Show()
        form.InitializeToolStripMenuItem.PerformClick()
        ' With auto-register on, initializing also registers with the proxy, so the status bar
        ' only settles once registration has succeeded.
        WaitFor(Function() form.TsslStatus.Text = If(autoRegister, "Successfully registered", "Initialized"))
        Return form
    End Function

    Private Shared Function LineStatus(form As VBNetDemo.MainForm, line As Integer) As String
        ' The sub-item is found through the Status column's display position, not through a fixed
        ' index.
        Return form.LvIncomingCalls.Items(line).SubItems(form.ChStatus.DisplayIndex).Text
    End Function

    ''' <summary>Dials the user of the callee's port on the caller's selected line; the callee accepts.</summary>
    Private Shared Sub CallAndAccept(caller As VBNetDemo.MainForm, callee As VBNetDemo.MainForm, calleePort As Integer)
        Dim line As Integer = caller.AxSIPClientCtl.PhoneLine
        caller.TbSipUri.Text = "u" & calleePort
        caller.BtnDial.PerformClick()
        WaitFor(Function() callee.BtnDial.Text = "Accept")
        callee.BtnDial.PerformClick()
        ' The caller is checked on its own line, but the callee only through its status bar,
        ' because the line that takes the call on the callee side is not fixed here.
        WaitFor(Function() LineStatus(caller, line) = "Connected" AndAlso callee.TsslStatus.Text = "Connected")
    End Sub

    ''' <summary>Answers the first shown T from a timer, so a ShowDialog opened after this returns.</summary>
    Private Shared Sub WhenShown(Of T As Form)(answer As Action(Of T))
        ' This is a Windows Forms timer, so its ticks run on the UI thread. The modal loop of
        ' ShowDialog keeps pumping them while the dialog blocks the click that opened it.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each form As Form In Application.OpenForms
                    If TypeOf form Is T AndAlso form.Visible Then
                        ' The timer is disposed before answering so that it fires only once.
                        ' Otherwise it could answer a later dialog of the same type as well.
                        timer.Dispose()
                        answer(DirectCast(form, T))
                        Return
                    End If
                Next
            End Sub
        ' WhenShown must be called before the click or Show that opens the dialog, because that
        ' call does not return until the dialog is answered.
        timer.Start()
    End Sub

    ''' <summary>A WAV file of half a second of a loud tone, 8 kHz 16-bit mono.</summary>
    Private Shared Function ToneFile() As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "vbnetdemo-tone.wav")
        Using writer As New BinaryWriter(File.Create(path))
            ' RIFF size 36 + 8000 is the 36 header bytes that follow this field plus the 8000-byte
            ' data chunk.
            writer.Write("RIFF".ToCharArray()) : writer.Write(36 + 8000) : writer.Write("WAVEfmt ".ToCharArray())
            ' Format chunk of 16 bytes: format 1 (PCM), 1 channel, 8000 samples per second, 16000
            ' bytes per second (8000 × 2 bytes).
            writer.Write(16) : writer.Write(CShort(1)) : writer.Write(CShort(1)) : writer.Write(8000) : writer.Write(16000)
            ' Block align is 2 bytes and samples are 16 bits. The data chunk is 8000 bytes, which
            ' is 4000 samples, or half a second at 8000 per second.
            writer.Write(CShort(2)) : writer.Write(CShort(16)) : writer.Write("data".ToCharArray()) : writer.Write(8000)
            For i As Integer = 0 To 3999
                ' The sample flips between +20000 and -20000 every 10 samples. That is a square
                ' wave with a period of 20 samples, which is 400 Hz at 8 kHz.
                writer.Write(CShort(If((i \ 10) Mod 2 = 0, 20000, -20000)))
            Next
        End Using
        Return path
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each form As VBNetDemo.MainForm In Phones
            form.ShutdownToolStripMenuItem.PerformClick()
            form.Close()
        Next
    End Sub

    <Fact>
    Public Sub Account_settings_open_on_first_start_and_OK_saves_them()
        SetAccount(5410, False)
        ' An empty login id makes the window open the account dialog by itself when it is first
        ' shown.
        VBNetDemo.My.MySettings.Default.LoginID = ""
        WhenShown(Of AccountSettingsForm)(
            Sub(dialog)
                dialog.TbLoginID.Text = "u5410"
                dialog.TbSIPProxy.Text = "127.0.0.1:5081"
                dialog.BtnOK.PerformClick()
            End Sub)
        Dim form As New VBNetDemo.MainForm()
        Phones.Add(form)
        ' Show returns only after the timer has pressed OK in the dialog, so the settings below
        ' already hold what was typed.
        form.Show()
        Assert.Equal("u5410", VBNetDemo.My.MySettings.Default.LoginID)
        Assert.Equal("127.0.0.1:5081", VBNetDemo.My.MySettings.Default.SIPProxy)
    End Sub

    <Fact>
    Public Sub Initialize_fills_the_window_and_Shutdown_empties_it()
        Dim form As VBNetDemo.MainForm = Phone(5411, False)
        Assert.Equal(8, form.LvIncomingCalls.Items.Count)
        ' After Initialize, all five codecs are listed and all five are selected.
        Assert.Equal({"PCMU", "PCMA", "GSM", "G722", "iLBC"}, form.LbCodecs.Items.Cast(Of String)())
        Assert.Equal(5, form.LbCodecs.SelectedIndices.Count)
        Assert.True(form.BtnDial.Enabled)
        form.ShutdownToolStripMenuItem.PerformClick()
        Assert.False(form.AxSIPClientCtl.IsInitialized)
        Assert.Equal("Not initialized", form.TsslStatus.Text)
        ' Shutdown removes every line row, so the line list goes from 8 rows to none.
        Assert.Equal(0, form.LvIncomingCalls.Items.Count)
        Assert.False(form.BtnDial.Enabled)
    End Sub

    <Fact>
    Public Sub Register_and_Unregister_show_in_the_status_bar()
        Dim form As VBNetDemo.MainForm = Phone(5412, False)
        form.RegisterToolStripMenuItem.PerformClick()
        WaitFor(Function() form.TsslStatus.Text = "Successfully registered")
        form.UnregisterToolStripMenuItem.PerformClick()
        WaitFor(Function() form.TsslStatus.Text = "Successfully un-registered")
        ' After un-registering, the remote URI in the status bar shows the proxy address.
        Assert.Equal("127.0.0.1:5080", form.TsslRemoteURI.Text)
    End Sub

    <Fact>
    Public Sub The_SIP_log_shows_each_message_sent_and_received()
        Dim form As VBNetDemo.MainForm = Phone(5413)
        ' Each log entry is a direction line, a CRLF, then the first line of the SIP message. The
        ' auto-registration done by Phone already produces both the REGISTER and its 200 OK.
        Assert.Contains("Request sent to 127.0.0.1:5080" & vbCrLf & "REGISTER sip:127.0.0.1:5080", form.TbSipLog.Text)
        Assert.Contains("Received response from 127.0.0.1:5080" & vbCrLf & "SIP/2.0 200 OK", form.TbSipLog.Text)
    End Sub

    <Fact>
    Public Sub Dials_accepts_hangs_up_and_cancels_per_line()
        Dim a As VBNetDemo.MainForm = Phone(5414)
        Dim b As VBNetDemo.MainForm = Phone(5415)
        CallAndAccept(a, b, 5415)
        ' The remote URI shows the callee through the proxy, not the callee's own listen port.
        Assert.Equal("sip:u5415@127.0.0.1:5080", a.LvIncomingCalls.Items(0).SubItems(a.ChRemoteURI.DisplayIndex).Text)
        Assert.Equal("Hang Up", a.BtnHangup.Text)
        a.BtnHangup.PerformClick()
        WaitFor(Function() b.TsslStatus.Text.StartsWith("Disconnected: ") AndAlso LineStatus(a, 0) = "Free")
        Assert.Equal("Dial", a.BtnDial.Text)

        ' Cancelled while ringing out, then declined while ringing in, on line 1.
        a.LvIncomingCalls.Items(1).Selected = True
        a.BtnDial.PerformClick()
        WaitFor(Function() b.BtnDial.Text = "Accept" AndAlso a.TsslStatus.Text = "Alerting...")
        ' While the call is still ringing out, the Hang Up button reads "Cancel".
        Assert.Equal("Cancel", a.BtnHangup.Text)
        a.BtnHangup.PerformClick()
        ' Cancelling a call that is still ringing reaches the callee as 487 Request Terminated.
        WaitFor(Function() b.TsslStatus.Text = "Disconnected: 487: Request Terminated")
        a.BtnDial.PerformClick()
        WaitFor(Function() b.BtnDial.Text = "Accept")
        ' Hanging up on a ringing incoming call declines it, and the caller sees 603 Decline.
        b.BtnHangup.PerformClick()
        WaitFor(Function() a.TsslStatus.Text = "Disconnected: 603: Decline" AndAlso LineStatus(a, 1) = "Free")
    End Sub

    <Fact>
    Public Sub Hold_and_Un_Hold()
        Dim a As VBNetDemo.MainForm = Phone(5416)
        Dim b As VBNetDemo.MainForm = Phone(5417)
        CallAndAccept(a, b, 5417)
        a.BtnHold.PerformClick()
        WaitFor(Function() LineStatus(a, 0) = "Local Hold" AndAlso LineStatus(b, 0) = "Remote Hold")
        Assert.Equal("Un Hold", a.BtnHold.Text)
        ' The second click on Hold resumes the call, and both lines return to Connected.
        a.BtnHold.PerformClick()
        WaitFor(Function() LineStatus(a, 0) = "Connected" AndAlso LineStatus(b, 0) = "Connected")
        Assert.Equal("Hold", a.BtnHold.Text)
    End Sub

    <Fact>
    Public Sub The_keypad_sends_DTMF()
        Dim a As VBNetDemo.MainForm = Phone(5418)
        Dim b As VBNetDemo.MainForm = Phone(5419)
        CallAndAccept(a, b, 5419)
        a.Btn0.PerformClick()
        WaitFor(Function() b.TsslStatus.Text = "DTMF detected 0 on line# 0")
        ' The pound key is reported as tone 11.
        a.BtnPound.PerformClick()
        WaitFor(Function() b.TsslStatus.Text = "DTMF detected 11 on line# 0")
    End Sub

    <Fact>
    Public Sub Transfers_a_call_to_a_typed_URI()
        Dim a As VBNetDemo.MainForm = Phone(5420)
        Dim b As VBNetDemo.MainForm = Phone(5421)
        Dim c As VBNetDemo.MainForm = Phone(5422)
        CallAndAccept(a, b, 5421)
        a.TbSipUri.Text = "u5422"
        a.BtnTransfer.PerformClick()
        ' A blind transfer still has to be accepted by the new party before Bob connects.
        WaitFor(Function() c.BtnDial.Text = "Accept")
        c.BtnDial.PerformClick()
        WaitFor(Function() b.TsslStatus.Text = "Connected" AndAlso LineStatus(a, 0) = "Free")
        ' B now talks to C, whose user id "u5422" is shown through the proxy.
        Assert.Equal("sip:u5422@127.0.0.1:5080", b.TsslRemoteURI.Text)
    End Sub

    ''' <summary>A's lines 0 and 1 in calls with B and C.</summary>
    Private Function TwoCalls(port As Integer) As VBNetDemo.MainForm()
        ' Three consecutive ports are used: TwoCalls(5423) uses 5423, 5424 and 5425.
        Dim a As VBNetDemo.MainForm = Phone(port)
        Dim b As VBNetDemo.MainForm = Phone(port + 1)
        Dim c As VBNetDemo.MainForm = Phone(port + 2)
        CallAndAccept(a, b, port + 1)
        a.LvIncomingCalls.Items(1).Selected = True
        CallAndAccept(a, c, port + 2)
        Return {a, b, c}
    End Function

    <Fact>
    Public Sub Transfers_a_call_to_another_line()
        Dim phones() As VBNetDemo.MainForm = TwoCalls(5423)
        Dim a As VBNetDemo.MainForm = phones(0)
        a.LvIncomingCalls.Items(0).Selected = True
        ' With the URI box empty, Transfer asks which line to transfer to by opening the
        ' line-selection dialog, which WhenShown has been armed to answer.
        a.TbSipUri.Text = ""
        WhenShown(Of SelectLineForm)(
            Sub(dialog)
                dialog.LvCallList.Items(1).Selected = True
                dialog.BtnTransfer.PerformClick()
            End Sub)
        a.BtnTransfer.PerformClick()
        WaitFor(Function() phones(2).BtnDial.Text = "Accept")
        phones(2).BtnDial.PerformClick()
        WaitFor(Function() phones(1).TsslStatus.Text = "Connected" AndAlso LineStatus(a, 0) = "Free" AndAlso LineStatus(a, 1) = "Free")
        ' B is now connected to C, whose user id is u5425 (5423 + 2).
        Assert.Equal("sip:u5425@127.0.0.1:5080", phones(1).TsslRemoteURI.Text)
    End Sub

    <Fact>
    Public Sub Ticking_lines_makes_a_conference()
        Dim a As VBNetDemo.MainForm = TwoCalls(5426)(0)
        a.LvIncomingCalls.Items(0).Checked = True
        a.LvIncomingCalls.Items(1).Checked = True
        ' Both ticked lines join the conference.
        Assert.Equal(SIPActiveXLib.CallState.CALLSTATE_CONFERENCED, a.AxSIPClientCtl.get_CallState(0))
        Assert.Equal(SIPActiveXLib.CallState.CALLSTATE_CONFERENCED, a.AxSIPClientCtl.get_CallState(1))
        a.LvIncomingCalls.Items(1).Checked = False
        Assert.Equal(SIPActiveXLib.CallState.CALLSTATE_CONNECTED, a.AxSIPClientCtl.get_CallState(1))
        ' A free line cannot join: its tick is taken back.
        a.LvIncomingCalls.Items(2).Checked = True
        Assert.False(a.LvIncomingCalls.Items(2).Checked)
    End Sub

    <Fact>
    Public Sub The_pager_window_sends_and_receives()
        ' The pager sends through the program's main window, its default instance.
        Dim a As VBNetDemo.MainForm = Phone(5429, form:=VBNetDemo.My.MyProject.Forms.MainForm)
        Dim b As VBNetDemo.MainForm = Phone(5430)
        a.TbSipUri.Text = "u5430"
        a.BtnPager.PerformClick()
        Dim sent As PagerForm = Application.OpenForms.OfType(Of PagerForm)().Single()
        sent.TbMessage.Text = "hello"
        sent.BtnSendMessage.PerformClick()
        ' Item 0 of the conversation is a header line; item 1 is the message text.
        Assert.Equal("hello", sent.LbConversation.Items(1))
        ' The second pager window is the one B's window opens when the message arrives.
        WaitFor(Function() Application.OpenForms.OfType(Of PagerForm)().Count() = 2)
        Dim received As PagerForm = Application.OpenForms.OfType(Of PagerForm)().First(Function(p) p IsNot sent)
        ' The receiving pager is titled with the sender's user id, and its header line ends with
        ' "u5429 said:".
        Assert.Equal("u5429", received.Text)
        Assert.EndsWith("u5429 said:", CStr(received.LbConversation.Items(0)))
        Assert.Equal("hello", received.LbConversation.Items(1))
    End Sub

    <Fact>
    Public Sub Audio_settings_apply_and_save()
        Dim form As VBNetDemo.MainForm = Phone(5431, False)
        WhenShown(Of AudioSettingsForm)(
            Sub(dialog)
                ' The dialog takes 60 for minimum prefetch. The asserts below expect the control
                ' to get 6 while the saved setting keeps 60.
                dialog.NudMinPrefetch.Value = 60
                dialog.ChkAEC.Checked = False
                dialog.BtnOk.PerformClick()
            End Sub)
        form.AudioToolStripMenuItem.PerformClick()
        Assert.Equal(6, form.AxSIPClientCtl.MinPrefetchCount)
        Assert.False(form.AxSIPClientCtl.AEC)
        ' OK both applies the values to the control and saves them to the settings.
        Assert.Equal(60, VBNetDemo.My.MySettings.Default.MinPrefetch)
        Assert.False(VBNetDemo.My.MySettings.Default.AEC)
    End Sub

    <Fact>
    Public Sub Phone_settings_Do_Not_Disturb_turns_calls_away()
        Dim a As VBNetDemo.MainForm = Phone(5432)
        Dim b As VBNetDemo.MainForm = Phone(5433)
        WhenShown(Of PhoneSettingsForm)(
            Sub(dialog)
                dialog.ChkDND.Checked = True
                dialog.BtnOk.PerformClick()
            End Sub)
        ' The phone settings are B's, so it is B who turns A's call away with 486 Busy Here.
        b.PhoneToolStripMenuItem.PerformClick()
        a.TbSipUri.Text = "u5433"
        a.BtnDial.PerformClick()
        WaitFor(Function() a.TsslStatus.Text = "Disconnected: 486: Busy Here")

        ' A keep-alive interval that is not a number is reported.
        WhenShown(Of PhoneSettingsForm)(
            Sub(dialog)
                dialog.TbKeepaliveInterval.Text = "abc"
                dialog.BtnOk.PerformClick()
            End Sub)
        ' Set by the timer when it finds the error box, and read after the menu click has
        ' returned.
        Dim reported As Boolean
        Dim closer As New Timer With {.Interval = 50}
        AddHandler closer.Tick,
            Sub()
                ' The error box is recognized by the name of its form type. ToList takes a
                ' snapshot because closing the box changes Application.OpenForms.
                For Each box As Form In Application.OpenForms.OfType(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                    reported = True
                    box.Close()
                Next
            End Sub
        closer.Start()
        ' This click returns only after the settings dialog has closed, and it cannot close while
        ' the error box is open. So by the time closer is disposed, the box has been seen and
        ' closed.
        b.PhoneToolStripMenuItem.PerformClick()
        closer.Dispose()
        Assert.True(reported)
    End Sub

    <Fact>
    Public Sub NAT_settings_ask_the_STUN_or_TURN_server()
        Dim form As VBNetDemo.MainForm = Phone(5434, False)
        ' Each case holds a NAT type, a server port and the status the window is expected to show
        ' after the account dialog is closed with OK.
        For Each natCase In {({"TURN", "3478", "STUN binding has been obtained successfully"}),
                             ({"STUN", "5498", "Failed to obtain STUN binding"})}
            ' A new WhenShown is armed on each pass, because the timer stops itself after
            ' answering once.
            WhenShown(Of AccountSettingsForm)(
                Sub(dialog)
                    dialog.TbNatServer.Text = "127.0.0.1"
                    dialog.TbNatPort.Text = natCase(1)
                    dialog.CbNatType.SelectedItem = natCase(0)
                    dialog.BtnOK.PerformClick()
                End Sub)
            form.SIPAccountToolStripMenuItem.PerformClick()
            WaitFor(Function() form.TsslStatus.Text = natCase(2))
        Next
    End Sub

    <Fact>
    Public Sub Devices_volumes_mutes_and_meters()
        Dim form As VBNetDemo.MainForm = Phone(5435, False)
        Assert.Equal("Stand-in speaker", form.CbSpeakerDevice.Text)
        Assert.Equal("Stand-in microphone", form.CbMicrophoneDevice.Text)
        form.TbSpeakerVolume.Value = 100
        ' Setting Value does not raise Scroll. OnScroll is called through reflection so that the
        ' form's scroll handler passes the volume on to the control.
        GetType(TrackBar).GetMethod("OnScroll", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form.TbSpeakerVolume, {EventArgs.Empty})
        Assert.Equal(100, form.AxSIPClientCtl.SpeakerVolume)
        form.CbMicrophoneMute.Checked = True
        Assert.True(form.AxSIPClientCtl.MicrophoneMuted)
        form.TbPlayFile.Text = ToneFile()
        form.BtnStartPlaying.PerformClick()
        ' The loud tone file drives the speaker meter above 50. The microphone meter stays at 0
        ' while the microphone is muted.
        WaitFor(Function() form.PbSpeakerEnergy.Value > 50)
        Assert.Equal(0, form.PbMicrophoneEnergy.Value)
    End Sub

    <Fact>
    Public Sub Plays_and_records_a_file()
        Dim form As VBNetDemo.MainForm = Phone(5436, False)
        form.TbPlayFile.Text = ToneFile()
        form.BtnStartPlaying.PerformClick()
        Assert.Equal("Started playing file on line# 0", form.TsslStatus.Text)
        ' The half-second file ends by itself, and the status then reports that playback has
        ' stopped.
        WaitFor(Function() form.TsslStatus.Text = "Stopped playing file on line# 0")
        Dim recorded As String = IO.Path.Combine(IO.Path.GetTempPath(), "vbnetdemo-record.wav")
        ' The old recording is deleted first, so the RIFF check below proves that this run wrote
        ' the file.
        File.Delete(recorded)
        form.TbRecordFile.Text = recorded
        form.BtnStartRecording.PerformClick()
        ' Recording stops right after it starts, and the file still gets a WAV header.
        form.BtnStopRecording.PerformClick()
        Assert.Equal("Stopped recording file on line# 0", form.TsslStatus.Text)
        Assert.Equal("RIFF", New String(Text.Encoding.ASCII.GetChars(File.ReadAllBytes(recorded), 0, 4)))
    End Sub

    <Fact>
    Public Sub The_selected_codec_is_the_one_negotiated()
        Dim a As VBNetDemo.MainForm = Phone(5437)
        Dim b As VBNetDemo.MainForm = Phone(5438)
        ' Only GSM is left selected, so it is the one codec A can offer and the only one that can
        ' be negotiated.
        a.BtnDeselectAllVoiceCodecs.PerformClick()
        a.LbCodecs.SelectedIndices.Add(a.LbCodecs.Items.IndexOf("GSM"))
        CallAndAccept(a, b, 5438)
        WaitFor(Function() a.LvIncomingCalls.Items(0).SubItems(a.ChCodec.DisplayIndex).Text = "GSM")
    End Sub

    <Fact>
    Public Sub A_bare_user_gets_the_proxy_appended()
        ' FormatSipUri reads the proxy from the shared settings, so the proxy is set first.
        VBNetDemo.My.MySettings.Default.SIPProxy = "127.0.0.1:5080"
        ' A user with no host gets "@" plus the proxy appended. A URI that already has a host is
        ' left as it is, and an empty input stays empty.
        Assert.Equal("1001@127.0.0.1:5080", VBNetDemo.MainForm.FormatSipUri("1001"))
        Assert.Equal("1001@host", VBNetDemo.MainForm.FormatSipUri("1001@host"))
        Assert.Equal("", VBNetDemo.MainForm.FormatSipUri(""))
    End Sub
End Class
