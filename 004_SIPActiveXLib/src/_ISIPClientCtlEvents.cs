/*
 * Declares the outgoing side of the control. _ISIPClientCtlEvents lists the notifications the
 * control sends: NAT probe results, registration outcomes, per-line call progress, DTMF, hold,
 * playback end, pager messages, media start and stop, and each SIP request or response in and out.
 * _ISIPClientCtlEvents_Event exposes the same notifications as .NET events, and one delegate per
 * event gives each handler its parameter list. A caller subscribes on the event interface, and the
 * control then calls a sink that implements _ISIPClientCtlEvents, such as the Windows Forms
 * wrapper's event multicaster.
 */
namespace SIPActiveXLib
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// The control's source (event) interface. Its Guid is the one
    /// _ISIPClientCtlEvents_EventProvider.Init asks the connection point container for.
    /// </summary>
    [ComImport, Guid("B55B9385-2A97-4761-BDA1-18EA0709ACA4"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface _ISIPClientCtlEvents
    {
        /// <summary>
        /// This is an IDispatch-only interface: the control calls these methods through IDispatch
        /// rather than a vtable, so argument types must stay ones that travel in a VARIANT, as int
        /// and BSTR do.
        /// </summary>
        void OnStunSuccess();
        void OnStunFailure();
        void OnRegistrationSuccess();
        void OnRegistrationFailure();
        void OnUnregistration();
        /// <summary>
        /// nResponseCode is the only argument among the registration events; the other four carry
        /// none.
        /// </summary>
        void OnReregistration([In] int nResponseCode);
        /// <summary>
        /// Call events carry a URI string and the int line number they concern, so a handler can
        /// match them with get_CallState and the other per-line getters.
        /// </summary>
        void OnAlerting([MarshalAs(UnmanagedType.BStr), In] string sFromURI, [In] int nLine);
        void OnConnected([MarshalAs(UnmanagedType.BStr), In] string sFromURI, [In] int nLine);
        /// <summary>
        /// Redirect results carry only the line number, with no URI.
        /// </summary>
        void OnRedirectSuccess([In] int nLine);
        void OnRedirectFailure([In] int nLine);
        /// <summary>
        /// nSignal arrives as a plain int beside the URI and the line.
        /// </summary>
        void OnDTMF([MarshalAs(UnmanagedType.BStr), In] string sFromURI, [In] int nLine, [In] int nSignal);
        void OnTerminatedLine([MarshalAs(UnmanagedType.BStr), In] string sFromURI, [In] int nLine);
        void OnConnectingLine([MarshalAs(UnmanagedType.BStr), In] string sFromURI, [In] int nLine);
        void OnPlayfileStop([MarshalAs(UnmanagedType.BStr), In] string sFromURI, [In] int nLine);
        void OnHold([MarshalAs(UnmanagedType.BStr), In] string sFromURI, [In] int nLine);
        void OnRemoteHold([MarshalAs(UnmanagedType.BStr), In] string sFromURI, [In] int nLine);
        /// <summary>
        /// This is the only event that carries three strings and no line number.
        /// </summary>
        void OnPIMIncomingMessage([MarshalAs(UnmanagedType.BStr), In] string sFromURI, [MarshalAs(UnmanagedType.BStr), In] string sToURI, [MarshalAs(UnmanagedType.BStr), In] string sMessage);
        void OnLocalMediaStarted([MarshalAs(UnmanagedType.BStr), In] string sFromURI, [In] int nLine);
        /// <summary>
        /// A sink class that implements this interface must use these exact method names to
        /// compile.
        /// </summary>
        void OnLocalMediaStoped([MarshalAs(UnmanagedType.BStr), In] string sFromURI, [In] int nLine);
        void OnRemoteMediaStarted([MarshalAs(UnmanagedType.BStr), In] string sFromURI, [In] int nLine);
        void OnRemoteMediaStoped([MarshalAs(UnmanagedType.BStr), In] string sFromURI, [In] int nLine);
        /// <summary>
        /// [In, Out] ref BStr: the sink receives the SIP message, and whatever string it leaves in
        /// psSIPMessage is marshaled back to the control as a BSTR when the call returns.
        /// </summary>
        void OnOutgoingSipRequest([MarshalAs(UnmanagedType.BStr), In] string sRemoteAddress, [In] int nRemotePort, [MarshalAs(UnmanagedType.BStr), In, Out] ref string psSIPMessage);
        void OnOutgoingSipResponse([MarshalAs(UnmanagedType.BStr), In] string sRemoteAddress, [In] int nRemotePort, [MarshalAs(UnmanagedType.BStr), In, Out] ref string psSIPMessage);
        void OnIncomingSipRequest([MarshalAs(UnmanagedType.BStr), In] string sRemoteAddress, [In] int nRemotePort, [MarshalAs(UnmanagedType.BStr), In, Out] ref string psSIPMessage);
        /// <summary>
        /// Incoming messages follow the same by-ref rule as outgoing ones.
        /// </summary>
        void OnIncomingSipResponse([MarshalAs(UnmanagedType.BStr), In] string sRemoteAddress, [In] int nRemotePort, [MarshalAs(UnmanagedType.BStr), In, Out] ref string psSIPMessage);
    }

    /// <summary>
    /// The events of the control as .NET events; _ISIPClientCtlEvents_EventProvider connects them
    /// to the control's connection point.
    /// </summary>
    [ComEventInterface(typeof(_ISIPClientCtlEvents), typeof(_ISIPClientCtlEvents_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public interface _ISIPClientCtlEvents_Event
    {
        /// <summary>
        /// Each event's delegate repeats the parameter list of the method of the same name above,
        /// so the two lists must change together.
        /// </summary>
        event _ISIPClientCtlEvents_OnStunSuccessEventHandler OnStunSuccess;
        event _ISIPClientCtlEvents_OnStunFailureEventHandler OnStunFailure;
        event _ISIPClientCtlEvents_OnRegistrationSuccessEventHandler OnRegistrationSuccess;
        event _ISIPClientCtlEvents_OnRegistrationFailureEventHandler OnRegistrationFailure;
        event _ISIPClientCtlEvents_OnUnregistrationEventHandler OnUnregistration;
        event _ISIPClientCtlEvents_OnReregistrationEventHandler OnReregistration;
        event _ISIPClientCtlEvents_OnAlertingEventHandler OnAlerting;
        event _ISIPClientCtlEvents_OnConnectedEventHandler OnConnected;
        event _ISIPClientCtlEvents_OnRedirectSuccessEventHandler OnRedirectSuccess;
        event _ISIPClientCtlEvents_OnRedirectFailureEventHandler OnRedirectFailure;
        event _ISIPClientCtlEvents_OnDTMFEventHandler OnDTMF;
        event _ISIPClientCtlEvents_OnTerminatedLineEventHandler OnTerminatedLine;
        event _ISIPClientCtlEvents_OnConnectingLineEventHandler OnConnectingLine;
        event _ISIPClientCtlEvents_OnPlayfileStopEventHandler OnPlayfileStop;
        event _ISIPClientCtlEvents_OnHoldEventHandler OnHold;
        event _ISIPClientCtlEvents_OnRemoteHoldEventHandler OnRemoteHold;
        event _ISIPClientCtlEvents_OnPIMIncomingMessageEventHandler OnPIMIncomingMessage;
        event _ISIPClientCtlEvents_OnLocalMediaStartedEventHandler OnLocalMediaStarted;
        event _ISIPClientCtlEvents_OnLocalMediaStopedEventHandler OnLocalMediaStoped;
        event _ISIPClientCtlEvents_OnRemoteMediaStartedEventHandler OnRemoteMediaStarted;
        event _ISIPClientCtlEvents_OnRemoteMediaStopedEventHandler OnRemoteMediaStoped;
        /// <summary>
        /// Handlers of the four SIP message events receive the message by ref through their
        /// delegates, so any handler may replace it.
        /// </summary>
        event _ISIPClientCtlEvents_OnOutgoingSipRequestEventHandler OnOutgoingSipRequest;
        event _ISIPClientCtlEvents_OnOutgoingSipResponseEventHandler OnOutgoingSipResponse;
        event _ISIPClientCtlEvents_OnIncomingSipRequestEventHandler OnIncomingSipRequest;
        event _ISIPClientCtlEvents_OnIncomingSipResponseEventHandler OnIncomingSipResponse;
    }

    /// <summary>
    /// ComVisible(false) keeps these delegates out of what the assembly exposes to COM; they serve
    /// .NET subscribers only.
    /// </summary>
    [ComVisible(false)]
    public delegate void _ISIPClientCtlEvents_OnStunSuccessEventHandler();
    [ComVisible(false)]
    public delegate void _ISIPClientCtlEvents_OnStunFailureEventHandler();
    [ComVisible(false)]
    public delegate void _ISIPClientCtlEvents_OnRegistrationSuccessEventHandler();
    [ComVisible(false)]
    public delegate void _ISIPClientCtlEvents_OnRegistrationFailureEventHandler();
    [ComVisible(false)]
    public delegate void _ISIPClientCtlEvents_OnUnregistrationEventHandler();
    [ComVisible(false)]
    public delegate void _ISIPClientCtlEvents_OnReregistrationEventHandler(int nResponseCode);
    [ComVisible(false)]
    public delegate void _ISIPClientCtlEvents_OnAlertingEventHandler(string sFromURI, int nLine);
    [ComVisible(false)]
    public delegate void _ISIPClientCtlEvents_OnConnectedEventHandler(string sFromURI, int nLine);
    [ComVisible(false)]
    public delegate void _ISIPClientCtlEvents_OnRedirectSuccessEventHandler(int nLine);
    [ComVisible(false)]
    public delegate void _ISIPClientCtlEvents_OnRedirectFailureEventHandler(int nLine);
    [ComVisible(false)]
    public delegate void _ISIPClientCtlEvents_OnDTMFEventHandler(string sFromURI, int nLine, int nSignal);
    [ComVisible(false)]
    public delegate void _ISIPClientCtlEvents_OnTerminatedLineEventHandler(string sFromURI, int nLine);
    [ComVisible(false)]
    public delegate void _ISIPClientCtlEvents_OnConnectingLineEventHandler(string sFromURI, int nLine);
    [ComVisible(false)]
    public delegate void _ISIPClientCtlEvents_OnPlayfileStopEventHandler(string sFromURI, int nLine);
    [ComVisible(false)]
    public delegate void _ISIPClientCtlEvents_OnHoldEventHandler(string sFromURI, int nLine);
    [ComVisible(false)]
    public delegate void _ISIPClientCtlEvents_OnRemoteHoldEventHandler(string sFromURI, int nLine);
    /// <summary>
    /// The three strings come in the same order as the pager method passes them: from, to, message.
    /// </summary>
    [ComVisible(false)]
    public delegate void _ISIPClientCtlEvents_OnPIMIncomingMessageEventHandler(string sFromURI, string sToURI, string sMessage);
    [ComVisible(false)]
    public delegate void _ISIPClientCtlEvents_OnLocalMediaStartedEventHandler(string sFromURI, int nLine);
    [ComVisible(false)]
    public delegate void _ISIPClientCtlEvents_OnLocalMediaStopedEventHandler(string sFromURI, int nLine);
    [ComVisible(false)]
    public delegate void _ISIPClientCtlEvents_OnRemoteMediaStartedEventHandler(string sFromURI, int nLine);
    [ComVisible(false)]
    public delegate void _ISIPClientCtlEvents_OnRemoteMediaStopedEventHandler(string sFromURI, int nLine);
    /// <summary>
    /// With a ref parameter, the handlers of one multicast delegate run in turn on the same
    /// variable, so each sees the message as the previous handler left it.
    /// </summary>
    [ComVisible(false)]
    public delegate void _ISIPClientCtlEvents_OnOutgoingSipRequestEventHandler(string sRemoteAddress, int nRemotePort, ref string psSIPMessage);
    [ComVisible(false)]
    public delegate void _ISIPClientCtlEvents_OnOutgoingSipResponseEventHandler(string sRemoteAddress, int nRemotePort, ref string psSIPMessage);
    [ComVisible(false)]
    public delegate void _ISIPClientCtlEvents_OnIncomingSipRequestEventHandler(string sRemoteAddress, int nRemotePort, ref string psSIPMessage);
    [ComVisible(false)]
    public delegate void _ISIPClientCtlEvents_OnIncomingSipResponseEventHandler(string sRemoteAddress, int nRemotePort, ref string psSIPMessage);
}
