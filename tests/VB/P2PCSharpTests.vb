Imports P2PCSharp
Imports SIPActiveXLib

''' <summary>
''' 007's window, clicked through its own handlers. Phones listen on 127.0.0.1 ports 5510-5514;
''' STUN/TURN go to coturn on 127.0.0.1:3478, and nothing listens on 5599.
''' </summary>
Public Class P2PCSharpTests
    Implements IDisposable

    ''' <summary>
    ''' Every window a test opens. Dispose closes them all.
    ''' </summary>
    Private ReadOnly _phones As New List(Of MainForm)()

    ''' <summary>Opens a window and initializes it with a user and port, as a user does.</summary>
    Private Function Phone(user As String, port As Integer) As MainForm
        ' A fresh MainForm for each phone, so several independent phones run in one process.
        Dim form As New MainForm()
        _phones.Add(form)
        form.Show()
        form._userId.Text = user
        ' The fields are filled before the Initialize click, which reads them. The port becomes
        ' the control's UDPPort.
        form._listenPort.Text = port.ToString()
        ' The same button toggles between Initialize and Shutdown, as shown by its text.
        form._btnInitialize.PerformClick()
        Return form
    End Function

    Private Shared Function LineStatus(form As MainForm, lineNo As Integer) As String
        ' Column 2 of a line's row holds the status text.
        Return form._incomingCalls.Items(lineNo).SubItems(2).Text
    End Function

    Private Shared Function Pagers() As List(Of PagerForm)
        ' ToList takes a copy, so pagers can be closed while the loop runs.
        Return Application.OpenForms.OfType(Of PagerForm)().ToList()
    End Function

    Private Shared Sub Connect(caller As MainForm, callee As MainForm, uri As String)
        caller._sipUri.Text = uri
        caller._btnDial.PerformClick()
        ' The callee's Dial button reading Accept means the call is ringing there.
        WaitFor(Function() callee._btnDial.Text = "Accept")
        callee._btnDial.PerformClick()
        ' Both status labels must show Connected before a test goes on.
        WaitFor(Function() caller._status.Text = "Connected" AndAlso callee._status.Text = "Connected")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Pagers are closed before the main windows, so each pager's FormClosed handler reaches a
        ' MainForm that is still open.
        For Each pager As PagerForm In Pagers()
            pager.Close()
        Next
        For Each form As MainForm In _phones
            form.Close()
        Next
    End Sub

    <Fact>
    Public Sub StartListsTheLocalAddresses()
        ' Never shown or initialized. Constructing the form alone fills the list of local
        ' addresses.
        Dim form As New MainForm()
        _phones.Add(form)
        Assert.Equal(form._axSIPClientCtl.LocalIPsCount, form._localIP.Items.Count)
        ' The first entry, which is selected, is the loopback address followed by " / ".
        Assert.StartsWith("127.0.0.1 / ", form._localIP.SelectedItem.ToString())
    End Sub

    <Fact>
    Public Sub InitializeListensAndShutdownClosesThePagers()
        Dim alice As MainForm = Phone("alice", 5510)
        Assert.True(alice._axSIPClientCtl.IsInitialized)
        Assert.Equal(5510, alice._axSIPClientCtl.UDPPort)
        Assert.Equal(8, alice._incomingCalls.Items.Count)
        Assert.Equal("Shutdown", alice._btnInitialize.Text)
        alice._sipUri.Text = "bob@127.0.0.1:5512"
        alice._btnPager.PerformClick()
        Assert.Single(Pagers())

        alice._btnInitialize.PerformClick()
        Assert.False(alice._axSIPClientCtl.IsInitialized)
        Assert.Equal("Not initialized", alice._status.Text)
        ' Shutting down closes the window's pagers.
        Assert.Empty(Pagers())
    End Sub

    <Fact>
    Public Sub DialAcceptAndHangUp()
        Dim alice As MainForm = Phone("alice", 5510), bob As MainForm = Phone("bob", 5512)
        Connect(alice, bob, "bob@127.0.0.1:5512")
        ' The callee sees the caller's URI with "sip:" in front of it.
        Assert.Equal("sip:alice@127.0.0.1:5510", bob._remoteURI.Text)
        Assert.Equal("Hang Up", alice._btnHangup.Text)

        alice._btnHangup.PerformClick()
        WaitFor(Function() bob._status.Text = "Disconnected" AndAlso LineStatus(alice, 0) = "Free")
        ' Once the call has ended, the Accept button turns back into Dial.
        Assert.Equal("Dial", bob._btnDial.Text)
    End Sub

    <Fact>
    Public Sub HoldAndUnhold()
        Dim alice As MainForm = Phone("alice", 5510), bob As MainForm = Phone("bob", 5512)
        Connect(alice, bob, "bob@127.0.0.1:5512")
        alice._btnHold.PerformClick()
        WaitFor(Function() LineStatus(alice, 0) = "Local Hold" AndAlso LineStatus(bob, 0) = "Remote Hold")
        Assert.Equal("Un Hold", alice._btnHold.Text)

        alice._btnHold.PerformClick()
        WaitFor(Function() LineStatus(alice, 0) = "Connected" AndAlso LineStatus(bob, 0) = "Connected")
        Assert.Equal("Hold", alice._btnHold.Text)
    End Sub

    <Fact>
    Public Sub KeypadSendsDtmf()
        Dim alice As MainForm = Phone("alice", 5510), bob As MainForm = Phone("bob", 5512)
        Connect(alice, bob, "bob@127.0.0.1:5512")
        alice._btnPound.PerformClick()
        ' Pound arrives as DTMF signal 11.
        WaitFor(Function() bob._status.Text = "DTMF detected 11 on line# 0")
    End Sub

    <Fact>
    Public Sub TransferSendsThePeerToTheUri()
        Dim alice As MainForm = Phone("alice", 5510), bob As MainForm = Phone("bob", 5512)
        Dim carol As MainForm = Phone("carol", 5514)
        Connect(alice, bob, "bob@127.0.0.1:5512")
        bob._sipUri.Text = "carol@127.0.0.1:5514"
        bob._btnTransfer.PerformClick()
        ' The transferee is sent on to the third phone, and the line that did the transfer is
        ' freed.
        WaitFor(Function() carol._status.Text = "Incoming call" AndAlso LineStatus(bob, 0) = "Free")
        Assert.Equal("sip:alice@127.0.0.1:5510", carol._remoteURI.Text)
    End Sub

    ''' <summary>A tick joins the ticked line, not the selected one; an untick removes it.</summary>
    <Fact>
    Public Sub TickingLinesMakesAConference()
        Dim carol As MainForm = Phone("carol", 5514)
        Dim alice As MainForm = Phone("alice", 5510), bob As MainForm = Phone("bob", 5512)
        Connect(alice, carol, "carol@127.0.0.1:5514")
        Connect(bob, carol, "carol@127.0.0.1:5514")
        Assert.Equal(1, carol._axSIPClientCtl.PhoneLine)

        carol._incomingCalls.Items(0).Checked = True
        Assert.Equal(CallState.CP_CONFERENCE, carol._axSIPClientCtl.get_CallState(0))
        Assert.Equal(CallState.CP_CONNECTED, carol._axSIPClientCtl.get_CallState(1))
        carol._incomingCalls.Items(1).Checked = True
        carol._incomingCalls.Items(0).Checked = False
        Assert.Equal(CallState.CP_CONNECTED, carol._axSIPClientCtl.get_CallState(0))
        Assert.Equal(CallState.CP_CONFERENCE, carol._axSIPClientCtl.get_CallState(1))
    End Sub

    <Fact>
    Public Sub DndRefusesCallsAndRingtoneReachesTheControl()
        Dim alice As MainForm = Phone("alice", 5510), bob As MainForm = Phone("bob", 5512)
        bob._dnd.Checked = True
        ' The ringtone checkbox sets the control's PlayRingtone property directly.
        bob._playRingtone.Checked = True
        Assert.True(bob._axSIPClientCtl.PlayRingtone)
        alice._sipUri.Text = "bob@127.0.0.1:5512"
        alice._btnDial.PerformClick()
        ' Do-not-disturb refuses the call: the caller is disconnected, and the callee's line never
        ' leaves Free.
        WaitFor(Function() alice._status.Text = "Disconnected")
        Assert.Equal("Free", LineStatus(bob, 0))
    End Sub

    <Fact>
    Public Sub ForwardSendsCallersToTheForwardUri()
        Dim alice As MainForm = Phone("alice", 5510), bob As MainForm = Phone("bob", 5512)
        Dim carol As MainForm = Phone("carol", 5514)
        bob._forwardURI.Text = "carol@127.0.0.1:5514"
        ' The forward URI takes effect only when this button is clicked.
        bob.BtnSetForwardURI.PerformClick()
        alice._sipUri.Text = "bob@127.0.0.1:5512"
        alice._btnDial.PerformClick()
        WaitFor(Function() carol._status.Text = "Incoming call")
        Assert.Equal("sip:alice@127.0.0.1:5510", carol._remoteURI.Text)
        Assert.Equal("Free", LineStatus(bob, 0))
    End Sub

    ''' <summary>STUN without a server answering fails; TURN at coturn succeeds; no server disables.</summary>
    <Fact>
    Public Sub NatSettingsEnableAndDisable()
        Dim alice As MainForm = Phone("alice", 5510)
        ' The button reads Disable while the server box is empty and Enable once it holds text.
        Assert.Equal("Disable", alice._btnEnableNat.Text)
        alice._natServer.Text = "127.0.0.1"
        Assert.Equal("Enable", alice._btnEnableNat.Text)
        ' Nothing listens on 5599, so the STUN request fails.
        alice._natPort.Text = "5599"
        alice._btnEnableNat.PerformClick()
        WaitFor(Function() alice._status.Text = "Failed to obtain STUN binding")

        ' Index 1 is TURN, which enables the user name and password boxes.
        alice._natType.SelectedIndex = 1
        Assert.True(alice._natUsername.Enabled)
        alice._natPort.Text = "3478"
        alice._btnEnableNat.PerformClick()
        WaitFor(Function() alice._status.Text = "STUN binding has been obtained successfully")
        alice._ice.Checked = True
        Assert.True(alice._axSIPClientCtl.ICE)
        Assert.Equal("ICE enabled", alice._status.Text)

        ' With the server box cleared, the button disables NAT traversal.
        alice._natServer.Text = ""
        alice._btnEnableNat.PerformClick()
        Assert.Equal("TURN disabled", alice._status.Text)
    End Sub

    ''' <summary>
    ''' A reply comes back to the window that sent, whose URI had no "sip:"; a message that gets no
    ''' 2xx stays in the box.
    ''' </summary>
    <Fact>
    Public Sub PagerSendsAndReceives()
        Dim alice As MainForm = Phone("alice", 5510), bob As MainForm = Phone("bob", 5512)
        alice._sipUri.Text = "bob@127.0.0.1:5512"
        alice._btnPager.PerformClick()
        Dim alicePager As PagerForm = Pagers().Single()
        alicePager._message.Text = "hello bob"
        alicePager._btnSendMessage.PerformClick()
        ' Item 0 is the timestamped header and item 1 is the text that was sent.
        Assert.Equal("hello bob", alicePager._conversation.Items(1))
        Assert.Equal("", alicePager._message.Text)
        ' Receiving a message makes the callee's window open its own pager.
        WaitFor(Function() Pagers().Count = 2)
        Dim bobPager As PagerForm = Pagers().Single(Function(p) p IsNot alicePager)
        Assert.Equal("sip:alice@127.0.0.1:5510", bobPager._destinationURI.Text)
        Assert.Equal("hello bob", bobPager._conversation.Items(1))

        bobPager._message.Text = "hi alice"
        bobPager._btnSendMessage.PerformClick()
        ' Each message adds two items, a header and one text line, so the reply takes the sender's
        ' list to 4.
        WaitFor(Function() alicePager._conversation.Items.Count = 4)
        Assert.Equal("hi alice", alicePager._conversation.Items(3))
        Assert.Equal(2, Pagers().Count)

        ' Ctrl+Enter sends what was typed, without the line break the Enter key typed.
        bobPager._message.Text = "a" & vbLf
        bobPager.TbMessage_KeyUp(bobPager._message, New KeyEventArgs(Keys.Control Or Keys.Enter))
        WaitFor(Function() alicePager._conversation.Items.Count = 6)
        Assert.Equal("a", alicePager._conversation.Items(5))

        alice._sipUri.Text = "nobody@127.0.0.1:5599"
        alice._btnPager.PerformClick()
        Dim lostPager As PagerForm = Pagers().Single(Function(p) p IsNot alicePager AndAlso p IsNot bobPager)
        lostPager._message.Text = "anyone?"
        lostPager._btnSendMessage.PerformClick()
        ' The send waits for its reply, so the timeout shows as the status as soon as the click
        ' returns, and the text stays in the box.
        Assert.Equal("Failed to send message: Request Timeout", alice._status.Text)
        Assert.Equal("anyone?", lostPager._message.Text)
    End Sub
End Class
