namespace SIPActiveXLib
{
    /// <summary>
    /// State of a phone line. The demos name the seven states in four families (Lcs_*, CP_*,
    /// CALLSTATE_* and CallState_*); names of one state share its value. Visual Basic compares
    /// names without case, so CallState_Ringing and CALLSTATE_RINGING must stay equal.
    /// </summary>
    public enum CallState
    {
        Lcs_Free = 0,
        Lcs_Waiting = 1,
        Lcs_Ringing = 2,
        Lcs_Connected = 3,
        Lcs_Hold = 4,
        Lcs_RemoteHold = 5,
        Lcs_InConference = 6,

        CP_IDLE = Lcs_Free,
        CP_OFFERING = Lcs_Waiting,
        CP_INITIALISING = Lcs_Ringing,
        CP_CONNECTED = Lcs_Connected,
        CP_HOLD = Lcs_Hold,
        CP_NA_HOLD = Lcs_RemoteHold,
        CP_CONFERENCE = Lcs_InConference,

        CALLSTATE_FREE = Lcs_Free,
        CALLSTATE_RINGING = Lcs_Waiting,
        CALLSTATE_RINGING_IN = Lcs_Waiting,
        CALLSTATE_RINGING_OUT = Lcs_Ringing,
        CALLSTATE_CONNECTING = Lcs_Ringing,
        CALLSTATE_CONNECTED = Lcs_Connected,
        CALLSTATE_TALKING_ACTIVE = Lcs_Connected,
        CALLSTATE_HELD = Lcs_Hold,
        CALLSTATE_LOCALHOLD = Lcs_Hold,
        CALLSTATE_HELD_BY_REMOTE = Lcs_RemoteHold,
        CALLSTATE_REMOTEHOLD = Lcs_RemoteHold,
        CALLSTATE_CONFERENCED = Lcs_InConference,
        CALLSTATE_IN_CONFERENCE = Lcs_InConference,

        CallState_Incoming = Lcs_Waiting,
        CallState_Ringing = CALLSTATE_RINGING,
        CallState_Connected = CALLSTATE_CONNECTED,
        CallState_Talking = Lcs_Connected,
        CallState_Held = CALLSTATE_HELD
    }
}
