Imports System.IO
Imports System.Reflection
Imports CSharpDemo
Imports SIPActiveXLib

''' <summary>
''' The jobs of 003's softphone window, clicked on the form the application starts (My.Forms.MainForm,
''' which MainForm.Default also returns), against kamailio on 127.0.0.1:5080. The other phones are
''' stand-in controls named u{port}. Ports 5311-5360.
''' </summary>
Public Class CSharpDemoTests
   Implements IDisposable

   ''' <summary>
   ''' NewPort increments before it returns, so the first port handed out is 5311. The counter is
   ''' Shared, so ports keep rising across every test of a run and no two phones share one.
   ''' </summary>
   Private Shared nextPort As Integer = 5310
   ''' <summary>
   ''' The main form under test. Dispose shuts its control down and closes it when a test opened
   ''' one.
   ''' </summary>
   Private form As MainForm
   ''' <summary>
   ''' The form's UDP port, which is also the number in its user and login IDs. Address(formPort)
   ''' therefore reaches the form directly.
   ''' </summary>
   Private formPort As Integer
   ''' <summary>
   ''' Every phone made by NewRemote, kept so that Dispose can shut each one down.
   ''' </summary>
   Private ReadOnly remotes As New List(Of SIPClientCtlClass)
   ''' <summary>
   ''' Texts of message boxes caught by guard. Dispose asserts that this list is empty, so any error
   ''' box shown during a test fails that test.
   ''' </summary>
   Private ReadOnly errors As New List(Of String)
   ''' <summary>
   ''' This is a WinForms timer, so it ticks on the UI thread every 200 ms, but only while that
   ''' thread pumps messages, for example inside a modal loop or while waiting.
   ''' </summary>
   Private ReadOnly guard As New Timer() With {.Interval = 200}

   ''' <summary>
   ''' Shortcut to the application's shared settings. They persist between tests, which is why the
   ''' constructor resets them.
   ''' </summary>
   Private Shared ReadOnly Property Settings As CSharpDemo.My.MySettings
      Get
         Return CSharpDemo.My.MySettings.Default
      End Get
   End Property

   Public Sub New()
      ' A message box (ReportError) would block the test: it is closed and its text kept as an error.
      AddHandler guard.Tick, Sub()
                                ' ToList takes a copy, because closing a form inside the loop
                                ' changes Application.OpenForms.
                                For Each f As Form In Application.OpenForms.OfType(Of Form)().ToList()
                                   ' The box is matched by its type's name, and its text is read
                                   ' from a non-public field through reflection. This works only
                                   ' where the message box is a form with that name and that
                                   ' field.
                                   If f.GetType().Name = "MessageBoxForm" Then
                                      errors.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                      f.Close()
                                   End If
                                Next
                             End Sub
      ' Started before any test step runs, so a box raised during Start is caught as well.
      guard.Start()
      ' A new user's settings.
      Settings.Reset()
   End Sub

   Public Sub Dispose() Implements IDisposable.Dispose
      guard.Stop()
      If form IsNot Nothing Then
         ' The shutdown handler is called directly, with no sender and empty arguments, so the
         ' control is shut down even when the test left it initialized.
         form.ShutdownToolStripMenuItem_Click(Nothing, EventArgs.Empty)
         form.Close()
      End If
      For Each r As SIPClientCtlClass In remotes
         r.Shutdown()
      Next
      ' Asserted last, after all cleanup. An error box from anywhere in the test fails it here.
      Assert.Empty(errors)
   End Sub

   ''' <summary>
   ''' Example: the first call returns 5311 and the next returns 5312. Start takes one port and each
   ''' NewRemote takes another. A port drawn but never listened on serves as an address where
   ''' nothing answers.
   ''' </summary>
   Private Shared Function NewPort() As Integer
      nextPort += 1
      Return nextPort
   End Function

   Private Shared Function Address(port As Integer) As String
      Return "u" & port & "@127.0.0.1:" & port
   End Function

   ''' <summary>
   ''' Opens the application's main form. The form of an earlier test has closed, but it keeps
   ''' MainForm.Default (as the first form of an application run does), so that slot is cleared.
   ''' </summary>
   Private Sub OpenMainForm()
      ' The field is looked up by name. If it were absent, GetField would return Nothing and
      ' SetValue would throw at once, failing the test.
      GetType(MainForm).GetField("defaultInstance", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, Nothing)
      form = CSharpDemo.My.MyProject.Forms.MainForm
      ' With a new user's empty settings, showing the form opens the account dialog modally. A
      ' test that expects that dialog must arm OnDialog before calling this.
      form.Show()
   End Sub

   ''' <summary>A user with an account on the proxy opens the window and initializes.</summary>
   Private Sub Start(Optional autoRegister As Boolean = False, Optional proxy As String = "127.0.0.1:5080")
      formPort = NewPort()
      ' User and login ID both follow the port, matching how NewRemote names its phones, so
      ' Address(formPort) calls this form.
      Settings.UserID = "u" & formPort
      Settings.LoginID = "u" & formPort
      Settings.SIPProxy = proxy
      Settings.ListenPort = formPort.ToString()
      ' Off by default here, so a test registers only when it clicks Register itself.
      Settings.AutoRegister = autoRegister
      OpenMainForm()
      ' PerformClick runs the handler synchronously, so IsInitialized can be asserted straight
      ' after.
      form.InitializeToolStripMenuItem.PerformClick()
      Assert.True(form.AxSIPClientCtl.IsInitialized)
   End Sub

   ''' <summary>Another phone; it answers calls unless told not to.</summary>
   Private Function NewRemote(Optional answer As Boolean = True) As SIPClientCtlClass
      Dim port As Integer = NewPort()
      ' UDPPort and UserID follow the same port, so Address(port) reaches this phone.
      ' RegistrationProxy lets Register succeed where a test calls it.
      Dim r As New SIPClientCtlClass() With {.UDPPort = port, .UserID = "u" & port, .RegistrationProxy = "127.0.0.1:5080"}
      r.Initialize("127.0.0.1")
      If answer Then
         ' The ringing line is made current before AcceptCall, so the accept applies to the call
         ' that is ringing and not to whichever line was current before.
         AddHandler r.OnConnectingLine, Sub(uri, line)
                                           r.PhoneLine = line
                                           r.AcceptCall()
                                        End Sub
      End If
      remotes.Add(r)
      Return r
   End Function

   ''' <summary>Whether the phone has a connected call with the other.</summary>
   Private Shared Function Talks(r As SIPClientCtlClass, other As SIPClientCtlClass) As Boolean
      ' Checks every line from 0 to MaxPhoneLines - 1. For a peer on port 5315, it looks for a
      ' connected line whose remote URI contains "u5315@".
      Return Enumerable.Range(0, r.MaxPhoneLines).Any(Function(n) r.get_CallState(n) = CallState.Lcs_Connected AndAlso r.get_RemoteURI(n).Contains("u" & other.UDPPort & "@"))
   End Function

   ''' <summary>Runs the action on the dialog T once it is shown (from inside its modal loop).</summary>
   Private Shared Sub OnDialog(Of T As Form)(action As Action(Of T))
      ' PerformClick on the opening button does not return until the modal dialog closes, so this
      ' must be armed before that click. The tick still runs because the dialog's loop pumps
      ' messages. The action must close the dialog, or the test hangs.
      Dim timer As New Timer() With {.Interval = 100}
      AddHandler timer.Tick, Sub()
                                Dim dlg As T = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                                ' The dialog can be in OpenForms before it is shown, so it is
                                ' acted on only once it is visible.
                                If dlg IsNot Nothing AndAlso dlg.Visible Then
                                   ' Stopped before the action runs, so the action fires only once
                                   ' even if it pumps messages itself.
                                   timer.Stop()
                                   action(dlg)
                                End If
                             End Sub
      timer.Start()
   End Sub

   ''' <summary>Selects the line in the list and dials the phone from it; waits until it answers.</summary>
   Private Sub Dial(line As Integer, r As SIPClientCtlClass)
      ' Selecting the row makes that line the one the form dials on.
      form.LvIncomingCalls.Items(line).Selected = True
      form.TbSipUri.Text = Address(r.UDPPort)
      form.BtnDial.PerformClick()
      UI.WaitFor(Function() LineStatus(line) = "Connected")
   End Sub

   Private ReadOnly Property Status As String
      Get
         Return form.TsslStatus.Text
      End Get
   End Property

   Private Function LineStatus(line As Integer) As String
      ' Column 2 of a line's row holds its status text. Column 4 shows the codec, as
      ' CodecSelection reads it.
      Return form.LvIncomingCalls.Items(line).SubItems(2).Text
   End Function

   ''' <summary>A WAV file of a loud 8-bit square wave.</summary>
   Private Shared Function SquareWave(seconds As Integer) As String
      Dim path As String = IO.Path.GetTempFileName()
      ' Samples alternate 0 and 255 at 8000 per second, giving 8000 × seconds bytes. For example,
      ' 3 seconds gives 24000 bytes.
      Dim samples As Byte() = Enumerable.Range(0, 8000 * seconds).Select(Function(i) CByte((i Mod 2) * 255)).ToArray()
      Using w As New BinaryWriter(File.Create(path))
         w.Write(Text.Encoding.ASCII.GetBytes("RIFF"))
         ' RIFF size counts everything after this field: the 4 bytes of "WAVE", the 8-byte fmt
         ' header and its 16 bytes, and the 8-byte data header, which is 36, plus the samples.
         w.Write(36 + samples.Length)
         w.Write(Text.Encoding.ASCII.GetBytes("WAVEfmt "))
         ' fmt chunk of 16 bytes. Then comes format 1 for PCM, one channel, 8000 samples a second,
         ' 8000 bytes a second, 1-byte blocks, and 8 bits per sample.
         w.Write(16)
         w.Write(CShort(1))
         w.Write(CShort(1))
         w.Write(8000)
         w.Write(8000)
         w.Write(CShort(1))
         w.Write(CShort(8))
         w.Write(Text.Encoding.ASCII.GetBytes("data"))
         w.Write(samples.Length)
         w.Write(samples)
      End Using
      Return path
   End Function

   <Fact>
   Public Sub AccountSettingsOpenOnFirstStartAndOkSavesThem()
      ' After Reset no account is saved, so showing the form opens the account dialog. The armed
      ' action fills it with a fresh port and clicks OK.
      Dim port As Integer = NewPort()
      OnDialog(Of AccountSettingsForm)(Sub(dlg)
                                          dlg.TbUserID.Text = "u" & port
                                          dlg.TbLoginID.Text = "u" & port
                                          dlg.TbSIPProxy.Text = "127.0.0.1:5080"
                                          dlg.TbListenPort.Text = port.ToString()
                                          dlg.BtnOK.PerformClick()
                                       End Sub)
      OpenMainForm()

      ' Checked after OpenMainForm returns, that is after OK has closed the dialog and stored the
      ' values.
      Assert.Equal("u" & port, Settings.LoginID)
      Assert.Equal("127.0.0.1:5080", Settings.SIPProxy)
      Assert.Equal(port.ToString(), Settings.ListenPort)
      ' Registering at start is on for a new user.
      form.InitializeToolStripMenuItem.PerformClick()
      ' Start is not used here, so AutoRegister keeps its value after Reset. Initializing
      ' therefore registers without a Register click.
      UI.WaitFor(Function() Status = "Successfully registered")
   End Sub

   <Fact>
   Public Sub InitializeAndShutdown()
      Start()
      Assert.Equal("Initialized", Status)
      ' One row per line. The last one, index 7, is Free right after initializing.
      Assert.Equal(8, form.LvIncomingCalls.Items.Count)
      Assert.Equal("Free", LineStatus(7))
      Assert.Equal(form.AxSIPClientCtl.VoiceCodecCount, form.LbCodecs.SelectedIndices.Count)
      Assert.False(form.InitializeToolStripMenuItem.Enabled)

      form.ShutdownToolStripMenuItem.PerformClick()
      Assert.False(form.AxSIPClientCtl.IsInitialized)
      Assert.Equal("Not initialized", Status)
      Assert.Empty(form.LvIncomingCalls.Items)
      Assert.True(form.InitializeToolStripMenuItem.Enabled)
   End Sub

   <Fact>
   Public Sub RegisterAndUnregister()
      Start()
      form.RegisterToolStripMenuItem.PerformClick()
      UI.WaitFor(Function() Status = "Successfully registered")
      Assert.Equal("127.0.0.1:5080", form.TsslRemoteURI.Text)
      form.UnregisterToolStripMenuItem.PerformClick()
      UI.WaitFor(Function() Status = "Successfully un-registered")
   End Sub

   <Fact>
   Public Sub RegisteringAtStartWithNoProxyAnsweringShowsTheFailure()
      ' The proxy points at a freshly drawn port where nothing listens, so registration ends in a
      ' 408 timeout.
      Start(autoRegister:=True, proxy:="127.0.0.1:" & NewPort())
      ' The status is set while Initialize still runs, before any reply can arrive.
      Assert.Equal("Registering...", Status)
      UI.WaitFor(Function() Status = "Failed to register: 408: Request Timeout")
   End Sub

   <Fact>
   Public Sub DialCancelAcceptAndHangUpPerLine()
      Start()
      ' This remote does not answer, so the call stays ringing long enough to be cancelled.
      Dim r As SIPClientCtlClass = NewRemote(answer:=False)
      r.Register()
      ' Registering lets the proxy route the bare user name "u{port}" to this phone.
      UI.WaitFor(Function() r.RegistrationResponseCode = 200)

      ' A bare user name is called at the proxy; Cancel ends the call while it rings.
      form.TbSipUri.Text = "u" & r.UDPPort
      form.BtnDial.PerformClick()
      UI.WaitFor(Function() LineStatus(0) = "Alerting...")
      Assert.Equal("Cancel", form.BtnHangup.Text)
      form.BtnHangup.PerformClick()
      UI.WaitFor(Function() LineStatus(0) = "Free")
      ' 487 is the SIP response to a cancelled INVITE.
      Assert.StartsWith("Disconnected: 487", Status)

      ' An incoming call is taken with Accept.
      r.Connect(Address(formPort))
      UI.WaitFor(Function() LineStatus(0) = "Incoming call")
      Assert.Equal("Accept", form.BtnDial.Text)
      form.BtnDial.PerformClick()
      UI.WaitFor(Function() LineStatus(0) = "Connected" AndAlso r.get_CallState(0) = CallState.Lcs_Connected)

      ' A second one rings on line 1, which gets selected; Cancel declines it.
      r.PhoneLine = 1
      r.Connect(Address(formPort))
      UI.WaitFor(Function() LineStatus(1) = "Incoming call")
      Assert.Equal(1, form.AxSIPClientCtl.PhoneLine)
      form.BtnHangup.PerformClick()
      UI.WaitFor(Function() LineStatus(1) = "Free" AndAlso r.get_LineResponseCode(1) = 603)

      ' Line 0 is hung up.
      form.LvIncomingCalls.Items(0).Selected = True
      Assert.Equal("Hang Up", form.BtnHangup.Text)
      form.BtnHangup.PerformClick()
      UI.WaitFor(Function() LineStatus(0) = "Free" AndAlso r.get_CallState(0) = CallState.Lcs_Free)
   End Sub

   <Fact>
   Public Sub HoldAndUnhold()
      Start()
      Dim r As SIPClientCtlClass = NewRemote()
      Dial(0, r)
      form.BtnHold.PerformClick()
      ' The form's hold shows on the remote as RemoteHold on the same call.
      UI.WaitFor(Function() LineStatus(0) = "Local Hold" AndAlso r.get_CallState(0) = CallState.Lcs_RemoteHold)
      Assert.Equal("Un Hold", form.BtnHold.Text)
      form.BtnHold.PerformClick()
      UI.WaitFor(Function() LineStatus(0) = "Connected" AndAlso r.get_CallState(0) = CallState.Lcs_Connected)
      Assert.Equal("Hold", form.BtnHold.Text)
   End Sub

   <Fact>
   Public Sub KeypadSendsDtmf()
      Start()
      Dim r As SIPClientCtlClass = NewRemote()
      Dim signals As New List(Of Integer)
      AddHandler r.OnDTMF, Sub(uri, line, signal)
                              SyncLock signals
                                 signals.Add(signal)
                              End SyncLock
                           End Sub
      Dial(0, r)
      ' Pressed in this order, the keys map to 1 to 9, then 0, with star as 10 and pound as 11.
      For Each b As Button In {form.Btn1, form.Btn2, form.Btn3, form.Btn4, form.Btn5, form.Btn6, form.Btn7, form.Btn8, form.Btn9, form.Btn0, form.BtnStar, form.BtnPound}
         b.PerformClick()
      Next
      UI.WaitFor(Function() signals.Count = 12)
      Assert.Equal({1, 2, 3, 4, 5, 6, 7, 8, 9, 0, 10, 11}, signals)
   End Sub

   <Fact>
   Public Sub TransferToAUriAndToAnotherLine()
      Start()
      ' To the URI in the box.
      Dim a As SIPClientCtlClass = NewRemote()
      Dim b As SIPClientCtlClass = NewRemote()
      Dial(0, a)
      form.TbSipUri.Text = Address(b.UDPPort)
      form.BtnTransfer.PerformClick()
      UI.WaitFor(Function() Talks(a, b) AndAlso LineStatus(0) = "Free")

      ' With the box empty, to the call on another line, picked in the Select Line dialog.
      Dim c As SIPClientCtlClass = NewRemote()
      Dim d As SIPClientCtlClass = NewRemote()
      Dial(0, c)
      form.BtnHold.PerformClick()
      UI.WaitFor(Function() LineStatus(0) = "Local Hold")
      Dial(1, d)
      form.TbSipUri.Text = String.Empty
      ' Values are captured inside the dialog and asserted after it closes. An assertion failing
      ' inside the timer tick would not fail the test at its own line.
      Dim canTransfer, canTransferToNoLine As Boolean
      OnDialog(Of SelectLineForm)(Sub(dlg)
                                     ' With no call selected, the dialog's Transfer button is
                                     ' disabled.
                                     dlg.LvCallList.SelectedIndices.Clear()
                                     canTransferToNoLine = dlg.BtnTransfer.Enabled
                                     dlg.LvCallList.SelectedIndices.Add(0)
                                     canTransfer = dlg.BtnTransfer.Enabled
                                     dlg.BtnTransfer.PerformClick()
                                  End Sub)
      ' The number box is empty, so this click opens the line-selection dialog instead of
      ' transferring to a URI.
      form.BtnTransfer.PerformClick()
      Assert.True(canTransfer)
      Assert.False(canTransferToNoLine)
      ' c and d end up talking to each other, and both of the form's lines are freed.
      UI.WaitFor(Function() Talks(c, d) AndAlso LineStatus(0) = "Free" AndAlso LineStatus(1) = "Free")
   End Sub

   <Fact>
   Public Sub ConferenceByTickingLines()
      Start()
      Dial(0, NewRemote())
      Dial(1, NewRemote())
      form.LvIncomingCalls.Items(0).Checked = True
      form.LvIncomingCalls.Items(1).Checked = True
      ' Ticking runs the form's handler at once, so the conference state can be read right after.
      Assert.Equal(CallState.Lcs_InConference, form.AxSIPClientCtl.get_CallState(0))
      Assert.Equal(CallState.Lcs_InConference, form.AxSIPClientCtl.get_CallState(1))

      ' A free line cannot join; an unticked line leaves.
      form.LvIncomingCalls.Items(2).Checked = True
      ' A free line is unticked again by the form.
      Assert.False(form.LvIncomingCalls.Items(2).Checked)
      form.LvIncomingCalls.Items(0).Checked = False
      Assert.Equal(CallState.Lcs_Connected, form.AxSIPClientCtl.get_CallState(0))
   End Sub

   <Fact>
   Public Sub PagerSendsAndReceives()
      Start()
      Dim r As SIPClientCtlClass = NewRemote()
      Dim received As String = Nothing
      AddHandler r.OnPIMIncomingMessage, Sub(fromUri, toUri, message) received = message
      form.TbSipUri.Text = Address(r.UDPPort)
      form.BtnPager.PerformClick()
      ' Single also asserts that exactly one pager window is open.
      Dim pager As PagerForm = Application.OpenForms.OfType(Of PagerForm)().Single()
      pager.TbMessage.Text = "Hello"
      pager.BtnSendMessage.PerformClick()
      UI.WaitFor(Function() received = "Hello")
      Assert.Contains("Hello", pager.LbConversation.Items.Cast(Of String)())
      Assert.Equal(String.Empty, pager.TbMessage.Text)

      ' Ctrl+Enter sends what was typed, without the line break the Enter key typed.
      received = Nothing
      pager.TbMessage.Text = "hello" & vbLf
      ' The handler is called directly. The Control flag makes e.Control True, which together with
      ' Enter triggers the send.
      pager.TbMessage_KeyUp(pager.TbMessage, New KeyEventArgs(Keys.Control Or Keys.Enter))
      UI.WaitFor(Function() received IsNot Nothing)
      Assert.Equal("hello", received)

      r.SendPagerMessage(Address(formPort), "Hi there", String.Empty)
      ' Any open pager may show the incoming text, so every pager is searched.
      UI.WaitFor(Function() Application.OpenForms.OfType(Of PagerForm)().Any(Function(p) p.LbConversation.Items.Contains("Hi there")))
   End Sub

   <Fact>
   Public Sub PagerShowsWhyAMessageFailed()
      Start()
      ' A bare name gets the proxy added. The proxy knows no such user, and its reason phrase
      ' becomes the status.
      form.TbSipUri.Text = "nobody"
      form.BtnPager.PerformClick()
      Dim pager As PagerForm = Application.OpenForms.OfType(Of PagerForm)().Single()
      pager.TbMessage.Text = "Hello"
      pager.BtnSendMessage.PerformClick()
      ' The status is set synchronously, because SendPagerMessage returns the reply.
      Assert.Equal("Failed to send message: Not Found", Status)
      Assert.Equal("Hello", pager.TbMessage.Text)
   End Sub

   <Fact>
   Public Sub AudioSettings()
      Start()
      ' The defaults are the control's own.
      Assert.Equal(4, form.AxSIPClientCtl.MinPrefetchCount)
      Assert.Equal(20, form.AxSIPClientCtl.MaxPrefetchCount)
      Dim shown As Decimal
      OnDialog(Of AudioSettingsForm)(Sub(dlg)
                                        shown = dlg.NudMaxPrefetch.Value
                                        dlg.ChkAGC.Checked = True
                                        dlg.NudMinPrefetch.Value = 60
                                        dlg.BtnOk.PerformClick()
                                     End Sub)
      form.AudioToolStripMenuItem.PerformClick()
      ' The dialog shows values ten times the control's counts. A max of 20 appears as 200, and 60
      ' entered for the min becomes 6.
      Assert.Equal(200D, shown)
      Assert.True(form.AxSIPClientCtl.AGC)
      Assert.Equal(6, form.AxSIPClientCtl.MinPrefetchCount)
      Assert.Equal(60, Settings.MinPrefetch)
   End Sub

   <Fact>
   Public Sub PhoneSettings()
      Start()
      OnDialog(Of PhoneSettingsForm)(Sub(dlg)
                                        dlg.ChkDND.Checked = True
                                        dlg.TbForwardURI.Text = "fwd"
                                        dlg.BtnOk.PerformClick()
                                     End Sub)
      form.PhoneToolStripMenuItem.PerformClick()
      ' The bare "fwd" gets the proxy added, as FormatSipUri does for a user name without a host.
      Assert.Equal("fwd@127.0.0.1:5080", form.AxSIPClientCtl.ForwardURI)
      ' Do not disturb: a caller gets busy.
      Dim r As SIPClientCtlClass = NewRemote()
      r.Connect(Address(formPort))
      ' With do-not-disturb on, the caller gets 486 Busy Here.
      UI.WaitFor(Function() r.get_LineResponseCode(0) = 486)
   End Sub

   <Fact>
   Public Sub NatSettings()
      Start()
      Dim accountLocked As Boolean
      OnDialog(Of AccountSettingsForm)(Sub(dlg)
                                          ' While the phone is initialized, the user ID box is
                                          ' disabled.
                                          accountLocked = Not dlg.TbUserID.Enabled
                                          dlg.TbNatServer.Text = "127.0.0.1"
                                          dlg.TbNatPort.Text = "3478"
                                          dlg.BtnOK.PerformClick()
                                       End Sub)
      form.SIPAccountToolStripMenuItem.PerformClick()
      Assert.True(accountLocked)
      UI.WaitFor(Function() Status = "STUN binding has been obtained successfully")

      ' TURN, with a server that does not answer.
      OnDialog(Of AccountSettingsForm)(Sub(dlg)
                                          ' Index 1 selects TURN, which is stored as NatType 1.
                                          dlg.CbNatType.SelectedIndex = 1
                                          dlg.TbNatUsername.Text = "user"
                                          dlg.TbNatPassword.Text = "password"
                                          dlg.TbNatPort.Text = NewPort().ToString()
                                          dlg.BtnOK.PerformClick()
                                       End Sub)
      form.SIPAccountToolStripMenuItem.PerformClick()
      Assert.Equal(1, Settings.NatType)
      Assert.Equal("user", Settings.NatUsername)
      UI.WaitFor(Function() Status = "Failed to obtain STUN binding")
   End Sub

   <Fact>
   Public Sub DevicesVolumesMutesAndMeters()
      ' A saved speaker that is no longer there leaves the control's own.
      Settings.SpeakerDevice = 5
      Start()
      Assert.Equal("Initialized", Status)
      Assert.Equal(form.AxSIPClientCtl.OutputDeviceName, form.CbSpeakerDevice.Text)
      Assert.Equal(form.AxSIPClientCtl.InputDeviceName, form.CbMicrophoneDevice.Text)
      form.TbSpeakerVolume.Value = 80
      ' Setting Value does not raise Scroll, so each handler is called by hand.
      form.TbSpeakerVolume_Scroll(form.TbSpeakerVolume, EventArgs.Empty)
      form.TbMicrophoneVolume.Value = 30
      form.TbMicrophoneVolume_Scroll(form.TbMicrophoneVolume, EventArgs.Empty)
      form.CbSpeakerMute.Checked = True
      Assert.Equal(80, form.AxSIPClientCtl.SpeakerVolume)
      Assert.Equal(30, form.AxSIPClientCtl.MicrophoneVolume)
      Assert.True(form.AxSIPClientCtl.SpeakerMuted)

      ' The meters show what plays; the muted speaker shows nothing.
      form.TbPlayFile.Text = SquareWave(3)
      form.BtnStartPlaying.PerformClick()
      ' The played file feeds the microphone meter.
      UI.WaitFor(Function() form.PbMicrophoneEnergy.Value > 0)
      Assert.Equal(0, form.PbSpeakerEnergy.Value)
      form.CbSpeakerMute.Checked = False
      UI.WaitFor(Function() form.PbSpeakerEnergy.Value > 0)

      ' The devices in use are kept at shutdown.
      Settings.SpeakerDevice = -1
      form.ShutdownToolStripMenuItem.PerformClick()
      Assert.Equal(0, Settings.SpeakerDevice)
      Assert.Equal(0, Settings.MicrophoneDevice)
   End Sub

   <Fact>
   Public Sub PlayAndRecordAFile()
      Start()
      form.TbPlayFile.Text = SquareWave(1)
      form.BtnStartPlaying.PerformClick()
      Assert.Equal("Started playing file on line# 0", Status)
      UI.WaitFor(Function() Status = "Stopped playing file on line# 0")

      Dim record As String = Path.GetTempFileName()
      form.TbRecordFile.Text = record
      form.BtnStartRecording.PerformClick()
      Assert.Equal("Started recording file on line# 0", Status)
      form.BtnStopRecording.PerformClick()
      Assert.Equal("Stopped recording file on line# 0", Status)
      ' A recording exists once its file starts with the WAV "RIFF" tag.
      Assert.Equal("RIFF", Text.Encoding.ASCII.GetString(File.ReadAllBytes(record), 0, 4))
   End Sub

   <Fact>
   Public Sub CodecSelection()
      Start()
      form.BtnDeselectAllVoiceCodecs.PerformClick()
      Assert.Empty(form.LbCodecs.SelectedIndices)
      ' Only PCMA is left selected, so the call must settle on it, as shown in column 4.
      form.LbCodecs.SelectedIndices.Add(form.LbCodecs.Items.IndexOf("PCMA"))
      Dial(0, NewRemote())
      UI.WaitFor(Function() form.LvIncomingCalls.Items(0).SubItems(4).Text = "PCMA")
      form.BtnSelectAllVoiceCodecs.PerformClick()
      Assert.Equal(form.LbCodecs.Items.Count, form.LbCodecs.SelectedIndices.Count)
   End Sub

   <Fact>
   Public Sub SipLogShowsEveryMessage()
      Start()
      Dim r As SIPClientCtlClass = NewRemote()
      Dial(0, r)
      r.Disconnect()
      UI.WaitFor(Function() LineStatus(0) = "Free")
      Dim log As String = form.TbSipLog.Text
      ' The log heads each SIP message with its direction and peer, then a CRLF, then the start
      ' line.
      Assert.Contains("Request sent to 127.0.0.1:" & r.UDPPort & vbCrLf & "INVITE sip:", log)
      Assert.Contains("Received response from 127.0.0.1:" & r.UDPPort & vbCrLf & "SIP/2.0 200 OK", log)
      Assert.Contains("Received request from 127.0.0.1:" & r.UDPPort & vbCrLf & "BYE sip:", log)
      Assert.Contains("Response sent to 127.0.0.1:" & r.UDPPort & vbCrLf & "SIP/2.0 200 OK", log)
   End Sub

   <Fact>
   Public Sub FormatSipUriAddsTheProxyToABareUserOnly()
      ' FormatSipUri is Shared and reads the proxy from the settings.
      Settings.SIPProxy = "127.0.0.1:5080"
      Assert.Equal("bob@127.0.0.1:5080", MainForm.FormatSipUri("bob"))
      Assert.Equal("bob@host", MainForm.FormatSipUri("bob@host"))
      ' An empty box stays empty: Transfer then picks another line.
      Assert.Equal(String.Empty, MainForm.FormatSipUri(String.Empty))
   End Sub

End Class
