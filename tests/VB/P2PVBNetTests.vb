Imports P2PVBNet
Imports SIPActiveXLib

''' <summary>
''' 009's phone window, clicked as a user would: each phone is a real MainForm listening on its
''' own port, and the peers are further windows of the same kind.
''' </summary>
Public Class P2PVBNetTests
    Implements IDisposable

    ''' <summary>
    ''' Windows opened by the current test, closed in Dispose; xUnit makes a new instance of the
    ''' class for each test, so this list only ever holds that one test's windows.
    ''' </summary>
    Private ReadOnly opened As New List(Of Form)

    ''' <summary>Shows the window (or the one given), types the port and user, clicks Initialize.</summary>
    Private Function Phone(port As Integer, user As String, Optional form As MainForm = Nothing) As MainForm
        ' The pager test passes the application's default MainForm instance here; every other
        ' caller gets a fresh window.
        If form Is Nothing Then form = New MainForm()
        ' The window is recorded before Show and the Initialize click, so Dispose still closes it
        ' if either of them throws.
        opened.Add(form)
        form.Show()
        form.TbListenPort.Text = port.ToString()
        form.TbUserId.Text = user
        form.BtnInitialize.PerformClick()
        Return form
    End Function

    Private Shared Function Row(form As MainForm, line As Integer) As String
        ' Sub-item 2 is the column whose text the tests compare against call states such as
        ' "Free", "Connected", "Local Hold" and "Incoming call".
        Return form.LvIncomingCalls.Items(line).SubItems(2).Text
    End Function

    Private Shared Sub Dial(form As MainForm, uri As String)
        form.TbSipUri.Text = uri
        form.BtnDial.PerformClick()
    End Sub

    ''' <summary>a dials b at the uri, b clicks Accept; both rows show Connected.</summary>
    Private Shared Sub Talk(a As MainForm, b As MainForm, uri As String)
        Dial(a, uri)
        ' The callee's Dial button turning into "Accept" is the sign that the incoming call has
        ' reached it. Pressing Accept any earlier would find no call to answer.
        WaitFor(Function() b.BtnDial.Text = "Accept")
        b.BtnDial.PerformClick()
        WaitFor(Function() Row(a, 0) = "Connected" AndAlso Row(b, 0) = "Connected")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList takes a snapshot first, because closing a form removes it from
        ' Application.OpenForms and would otherwise change the collection during enumeration.
        ' Pager windows are included because they are not in the opened list.
        For Each form As Form In opened.Concat(Application.OpenForms.OfType(Of PagerForm)()).ToList()
            form.Close()
        Next
    End Sub

    <Fact>
    Public Sub The_local_IP_list_is_filled_at_start()
        Dim form As New MainForm()
        opened.Add(form)
        ' No Show and no Initialize happen here, so the local IP list is already filled when the
        ' window is constructed, with one entry for each address the control reports.
        Assert.Equal(form.AxSIPClientCtl.LocalIPsCount, form.CbLocalIP.Items.Count)
        Assert.StartsWith("127.0.0.1 / ", form.CbLocalIP.Text)
    End Sub

    <Fact>
    Public Sub Initialize_listens_on_the_port_and_Shutdown_stops()
        ' Each test listens on its own ports, so no two tests' windows bind the same UDP port.
        Dim form As MainForm = Phone(5610, "alice")
        Assert.Equal("Initialized", form.TsslStatus.Text)
        Assert.Equal(8, form.LvIncomingCalls.Items.Count)
        Assert.False(form.TbListenPort.Enabled)
        Assert.Equal(5610, form.AxSIPClientCtl.UDPPort)

        ' A second click on the same button shuts down. The button toggles, as its text going back
        ' to "Initialize" confirms.
        form.BtnInitialize.PerformClick()
        Assert.False(form.AxSIPClientCtl.IsInitialized)
        Assert.Equal("Not initialized", form.TsslStatus.Text)
        Assert.Equal("Initialize", form.BtnInitialize.Text)
        Assert.False(form.BtnDial.Enabled)
    End Sub

    <Fact>
    Public Sub Dial_accept_and_hang_up()
        Dim alice As MainForm = Phone(5612, "alice")
        Dim bob As MainForm = Phone(5614, "bob")
        Talk(alice, bob, "bob@127.0.0.1:5614")
        Assert.Equal("Hang Up", alice.BtnHangup.Text)
        ' Bob sees Alice's full URI, which carries the port she listens on (5612).
        Assert.Equal("sip:alice@127.0.0.1:5612", bob.TsslRemoteURI.Text)

        alice.BtnHangup.PerformClick()
        WaitFor(Function() Row(alice, 0) = "Free" AndAlso Row(bob, 0) = "Free")
        Assert.Equal("Disconnected", bob.TsslStatus.Text)
        Assert.Equal("Dial", alice.BtnDial.Text)
    End Sub

    <Fact>
    Public Sub Hold_and_unhold_show_at_both_ends()
        Dim alice As MainForm = Phone(5616, "alice")
        Dim bob As MainForm = Phone(5618, "bob")
        Talk(alice, bob, "bob@127.0.0.1:5618")

        alice.BtnHold.PerformClick()
        WaitFor(Function() Row(alice, 0) = "Local Hold" AndAlso Row(bob, 0) = "Remote Hold")
        Assert.Equal("Un Hold", alice.BtnHold.Text)

        ' Hold toggles as well: the second click resumes the call, and both ends return to
        ' Connected.
        alice.BtnHold.PerformClick()
        WaitFor(Function() Row(alice, 0) = "Connected" AndAlso Row(bob, 0) = "Connected")
        Assert.Equal("Hold", alice.BtnHold.Text)
    End Sub

    <Fact>
    Public Sub Keypad_sends_DTMF_to_the_peer()
        Dim alice As MainForm = Phone(5620, "alice")
        Dim bob As MainForm = Phone(5622, "bob")
        Talk(alice, bob, "bob@127.0.0.1:5622")

        alice.Btn7.PerformClick()
        WaitFor(Function() bob.TsslStatus.Text = "DTMF detected 7 on line# 0")
        ' The pound key is reported to the peer as tone 11, not as the "#" character.
        alice.BtnPound.PerformClick()
        WaitFor(Function() bob.TsslStatus.Text = "DTMF detected 11 on line# 0")
    End Sub

    <Fact>
    Public Sub Transfer_sends_the_peer_to_the_typed_URI()
        Dim alice As MainForm = Phone(5624, "alice")
        Dim bob As MainForm = Phone(5626, "bob")
        Dim carol As MainForm = Phone(5628, "carol")
        Talk(alice, bob, "bob@127.0.0.1:5626")

        alice.TbSipUri.Text = "carol@127.0.0.1:5628"
        alice.BtnTransfer.PerformClick()
        ' Carol is never asked to answer. Her row showing an incoming call with Bob as the remote
        ' party is enough to show that the transfer sent Bob to her, and Alice's line becomes free
        ' once she hands him over.
        WaitFor(Function() Row(carol, 0) = "Incoming call" AndAlso Row(alice, 0) = "Free")
        Assert.Equal("sip:bob@127.0.0.1:5626", carol.TsslRemoteURI.Text)
    End Sub

    <Fact>
    Public Sub Ticking_a_talking_line_joins_the_conference_and_a_free_line_stays_unticked()
        Dim alice As MainForm = Phone(5630, "alice")
        Dim bob As MainForm = Phone(5632, "bob")
        Talk(alice, bob, "bob@127.0.0.1:5632")

        alice.LvIncomingCalls.Items(0).Checked = True
        Assert.Equal(CallState.CALLSTATE_IN_CONFERENCE, alice.AxSIPClientCtl.get_CallState(0))
        alice.LvIncomingCalls.Items(1).Checked = True
        Assert.False(alice.LvIncomingCalls.Items(1).Checked)

        alice.LvIncomingCalls.Items(0).Checked = False
        ' Unticking takes the call out of the conference and returns it to talking-active, not to
        ' some other state.
        Assert.Equal(CallState.CALLSTATE_TALKING_ACTIVE, alice.AxSIPClientCtl.get_CallState(0))
    End Sub

    <Fact>
    Public Sub DND_turns_calls_away()
        Dim alice As MainForm = Phone(5634, "alice")
        Dim bob As MainForm = Phone(5636, "bob")
        ' Do-not-disturb is set before Alice dials, so Bob's window never rings.
        bob.CbDND.Checked = True

        Dial(alice, "bob@127.0.0.1:5636")
        WaitFor(Function() alice.TsslStatus.Text = "Disconnected")
        ' SIP response 486 is Busy Here. The row on Bob's side stays Free, which shows the call
        ' was refused without ringing.
        Assert.Equal(486, alice.AxSIPClientCtl.get_LineResponseCode(0))
        Assert.Equal("Free", Row(bob, 0))
    End Sub

    <Fact>
    Public Sub The_ringtone_box_sets_the_control()
        Dim bob As MainForm = Phone(5650, "bob")
        bob.CbPlayRingtone.Checked = True
        Assert.True(bob.AxSIPClientCtl.PlayRingtone)
        bob.CbPlayRingtone.Checked = False
        Assert.False(bob.AxSIPClientCtl.PlayRingtone)
    End Sub

    <Fact>
    Public Sub A_set_forward_URI_sends_callers_there()
        Dim alice As MainForm = Phone(5638, "alice")
        Dim bob As MainForm = Phone(5640, "bob")
        Dim carol As MainForm = Phone(5642, "carol")
        bob.TbForwardURI.Text = "carol@127.0.0.1:5642"
        ' Forwarding only takes effect after the Set button is clicked. Typing the URI in the box
        ' alone is not enough.
        bob.BtnSetForwardURI.PerformClick()

        Dial(alice, "bob@127.0.0.1:5640")
        WaitFor(Function() Row(carol, 0) = "Incoming call")
        ' Carol sees Alice, the original caller, and not Bob, who forwarded the call.
        Assert.Equal("sip:alice@127.0.0.1:5638", carol.TsslRemoteURI.Text)
        Assert.Equal("Free", Row(bob, 0))
    End Sub

    <Fact>
    Public Sub STUN_is_enabled_against_the_server_and_disabled_by_an_empty_server()
        Dim alice As MainForm = Phone(5644, "alice")
        Assert.False(alice.TbNatUsername.Enabled)
        alice.TbNatServer.Text = "127.0.0.1"
        alice.TbNatPort.Text = "3478"
        ' The button offers "Enable" once a server is typed in.
        Assert.Equal("Enable", alice.BtnEnableNat.Text)
        alice.BtnEnableNat.PerformClick()
        WaitFor(Function() alice.TsslStatus.Text = "STUN binding has been obtained successfully")

        alice.CbICE.Checked = True
        Assert.True(alice.AxSIPClientCtl.ICE)
        Assert.Equal("ICE enabled", alice.TsslStatus.Text)

        alice.TbNatServer.Text = ""
        ' Clearing the server turns the same button into "Disable", and clicking it then turns
        ' STUN off.
        Assert.Equal("Disable", alice.BtnEnableNat.Text)
        alice.BtnEnableNat.PerformClick()
        Assert.Equal("STUN disabled", alice.TsslStatus.Text)

        alice.CbNatType.SelectedIndex = 1
        ' Index 1 of the NAT type list is the choice that enables the username box, which starts
        ' out disabled.
        Assert.True(alice.TbNatUsername.Enabled)
    End Sub

    <Fact>
    Public Sub Pager_messages_go_both_ways_and_a_closed_pager_opens_again()
        ' The pager sends through the application's main window, My.Forms.MainForm.
        Dim alice As MainForm = Phone(5646, "alice", P2PVBNet.My.MyProject.Forms.MainForm)
        ' Only Alice has to be the default instance, because she is the one sending through the
        ' pager.
        Dim bob As MainForm = Phone(5648, "bob")

        alice.TbSipUri.Text = "bob@127.0.0.1:5648"
        alice.BtnPager.PerformClick()
        Dim pager As PagerForm = Application.OpenForms.OfType(Of PagerForm)().Single()
        Assert.Equal("bob@127.0.0.1:5648", pager.TbDestinationURI.Text)
        pager.TbMessage.Text = "hello bob"
        pager.BtnSendMessage.PerformClick()
        Assert.Contains("hello bob", pager.LbConversation.Items.Cast(Of String)())

        ' Bob's window opens a pager of its own when the message arrives, titled with the sender's
        ' user id "alice".
        WaitFor(Function() Application.OpenForms.OfType(Of PagerForm)().Any(Function(p) p.Text = "alice"))
        Dim bobsPager As PagerForm = Application.OpenForms.OfType(Of PagerForm)().First(Function(p) p.Text = "alice")
        Assert.Contains("hello bob", bobsPager.LbConversation.Items.Cast(Of String)())

        ' Bob answers through the control directly. The reply must land in Alice's pager that is
        ' already open, not in a new one.
        bob.AxSIPClientCtl.SendPagerMessage("sip:alice@127.0.0.1:5646", "hi alice", "")
        WaitFor(Function() pager.LbConversation.Items.Contains("hi alice"))

        pager.Close()
        alice.BtnPager.PerformClick()
        Dim reopened As PagerForm = Application.OpenForms.OfType(Of PagerForm)().First(Function(p) p.Text = "bob")
        ' Clicking Pager again after a close opens a new window rather than reusing the closed
        ' one.
        Assert.NotSame(pager, reopened)

        ' Shutdown closes the open pagers.
        alice.BtnInitialize.PerformClick()
        Assert.True(reopened.IsDisposed)
    End Sub

    <Fact>
    Public Sub Settings_are_kept_on_close()
        Dim form As New MainForm()
        form.Show()
        form.TbUserId.Text = "kept"
        form.TbSipUri.Text = "bob@127.0.0.1:5699"
        ' Closing the window writes the typed values into the settings. Save then stores them, and
        ' Reload reads them back, so the next window gets them from the stored settings rather
        ' than from values left in memory.
        form.Close()
        P2PVBNet.My.MySettings.Default.Save()
        P2PVBNet.My.MySettings.Default.Reload()

        Dim again As New MainForm()
        ' Only this second window is recorded. The first has already been closed.
        opened.Add(again)
        Assert.Equal("kept", again.TbUserId.Text)
        Assert.Equal("bob@127.0.0.1:5699", again.TbSipUri.Text)
    End Sub
End Class
