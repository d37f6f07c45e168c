/*
 * Forwards the events of a SIP client control to .NET delegates. The class implements the
 * _ISIPClientCtlEvents callback interface, and each callback method reads its matching public
 * delegate field: when a handler is attached it is invoked with the same arguments, and when none
 * is attached the call returns without doing anything. Subscribers attach and detach by combining
 * or removing delegates in these fields. No state is shared between callbacks apart from the
 * fields themselves. The internal constructor starts every field empty, so an instance can be
 * created only from within this assembly.
 */
namespace SIPActiveXLib {
    /// <summary>
    /// FHidden marks the type as hidden in the type library. ClassInterfaceType.None means COM
    /// exposes no class interface for it, so COM clients reach the helper only through the event
    /// interface it implements.
    /// </summary>
    [global::System.Runtime.InteropServices.TypeLibType(global::System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    [global::System.Runtime.InteropServices.ClassInterface(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class _ISIPClientCtlEvents_SinkHelper: _ISIPClientCtlEvents {
        /// <summary>
        /// One delegate field per event, each named after its callback. A field holds either null
        /// or a delegate, possibly a combined chain of several handlers. Because the fields are
        /// public, any code holding the helper can replace a whole chain rather than only add to
        /// it.
        /// </summary>
        public _ISIPClientCtlEvents_OnStunSuccessEventHandler m_OnStunSuccessDelegate;
        public _ISIPClientCtlEvents_OnStunFailureEventHandler m_OnStunFailureDelegate;
        public _ISIPClientCtlEvents_OnRegistrationSuccessEventHandler m_OnRegistrationSuccessDelegate;
        public _ISIPClientCtlEvents_OnRegistrationFailureEventHandler m_OnRegistrationFailureDelegate;
        public _ISIPClientCtlEvents_OnUnregistrationEventHandler m_OnUnregistrationDelegate;
        public _ISIPClientCtlEvents_OnReregistrationEventHandler m_OnReregistrationDelegate;
        public _ISIPClientCtlEvents_OnAlertingEventHandler m_OnAlertingDelegate;
        public _ISIPClientCtlEvents_OnConnectedEventHandler m_OnConnectedDelegate;
        public _ISIPClientCtlEvents_OnRedirectSuccessEventHandler m_OnRedirectSuccessDelegate;
        public _ISIPClientCtlEvents_OnRedirectFailureEventHandler m_OnRedirectFailureDelegate;
        public _ISIPClientCtlEvents_OnDTMFEventHandler m_OnDTMFDelegate;
        public _ISIPClientCtlEvents_OnTerminatedLineEventHandler m_OnTerminatedLineDelegate;
        public _ISIPClientCtlEvents_OnConnectingLineEventHandler m_OnConnectingLineDelegate;
        public _ISIPClientCtlEvents_OnPlayfileStopEventHandler m_OnPlayfileStopDelegate;
        public _ISIPClientCtlEvents_OnHoldEventHandler m_OnHoldDelegate;
        public _ISIPClientCtlEvents_OnRemoteHoldEventHandler m_OnRemoteHoldDelegate;
        public _ISIPClientCtlEvents_OnPIMIncomingMessageEventHandler m_OnPIMIncomingMessageDelegate;
        public _ISIPClientCtlEvents_OnLocalMediaStartedEventHandler m_OnLocalMediaStartedDelegate;
        public _ISIPClientCtlEvents_OnLocalMediaStopedEventHandler m_OnLocalMediaStopedDelegate;
        public _ISIPClientCtlEvents_OnRemoteMediaStartedEventHandler m_OnRemoteMediaStartedDelegate;
        public _ISIPClientCtlEvents_OnRemoteMediaStopedEventHandler m_OnRemoteMediaStopedDelegate;
        public _ISIPClientCtlEvents_OnOutgoingSipRequestEventHandler m_OnOutgoingSipRequestDelegate;
        public _ISIPClientCtlEvents_OnOutgoingSipResponseEventHandler m_OnOutgoingSipResponseDelegate;
        public _ISIPClientCtlEvents_OnIncomingSipRequestEventHandler m_OnIncomingSipRequestDelegate;
        public _ISIPClientCtlEvents_OnIncomingSipResponseEventHandler m_OnIncomingSipResponseDelegate;
        /// <summary>
        /// An int that the constructor sets to zero; no method of this class reads or changes it.
        /// </summary>
        public int m_dwCookie;
        public void OnStunSuccess() {
            // When no handler is attached, the callback falls through and returns normally, so the
            // control sees the event as handled.
            if (m_OnStunSuccessDelegate != null) {
                // A combined delegate calls its handlers in the order they were added. If one
                // throws, the handlers after it are skipped, and the exception is not caught here.
                m_OnStunSuccessDelegate();
                return;
            }
        }
        public void OnStunFailure() {
            if (m_OnStunFailureDelegate != null) {
                m_OnStunFailureDelegate();
                return;
            }
        }
        public void OnRegistrationSuccess() {
            if (m_OnRegistrationSuccessDelegate != null) {
                m_OnRegistrationSuccessDelegate();
                return;
            }
        }
        public void OnRegistrationFailure() {
            if (m_OnRegistrationFailureDelegate != null) {
                m_OnRegistrationFailureDelegate();
                return;
            }
        }
        public void OnUnregistration() {
            if (m_OnUnregistrationDelegate != null) {
                m_OnUnregistrationDelegate();
                return;
            }
        }
        /// <summary>
        /// The response code reaches the handler exactly as the control supplied it, with no check
        /// against any range or set of values.
        /// </summary>
        public void OnReregistration(int nResponseCode) {
            if (m_OnReregistrationDelegate != null) {
                m_OnReregistrationDelegate(nResponseCode);
                return;
            }
        }
        /// <summary>
        /// The URI and line values come straight from the control. No range check or null check is
        /// applied to them here.
        /// </summary>
        public void OnAlerting(string sFromURI, int nLine) {
            if (m_OnAlertingDelegate != null) {
                m_OnAlertingDelegate(sFromURI, nLine);
                return;
            }
        }
        /// <summary>
        /// Same shape as OnAlerting: the URI and line number are passed on unchanged, in the order
        /// they arrived.
        /// </summary>
        public void OnConnected(string sFromURI, int nLine) {
            if (m_OnConnectedDelegate != null) {
                m_OnConnectedDelegate(sFromURI, nLine);
                return;
            }
        }
        /// <summary>
        /// Redirect events carry only a line number and no URI.
        /// </summary>
        public void OnRedirectSuccess(int nLine) {
            if (m_OnRedirectSuccessDelegate != null) {
                m_OnRedirectSuccessDelegate(nLine);
                return;
            }
        }
        /// <summary>
        /// Shares the argument shape of OnRedirectSuccess, so a single method could be attached to
        /// both fields.
        /// </summary>
        public void OnRedirectFailure(int nLine) {
            if (m_OnRedirectFailureDelegate != null) {
                m_OnRedirectFailureDelegate(nLine);
                return;
            }
        }
        /// <summary>
        /// The URI, line and signal arguments are forwarded in the same order they arrive, with no
        /// conversion.
        /// </summary>
        public void OnDTMF(string sFromURI, int nLine, int nSignal) {
            // The signal value is handed over as a raw int; turning it into a key character is
            // left to the handler.
            if (m_OnDTMFDelegate != null) {
                m_OnDTMFDelegate(sFromURI, nLine, nSignal);
                return;
            }
        }
        /// <summary>
        /// Line events from here through OnRemoteHold all take a URI followed by a line number, in
        /// the same order as OnAlerting.
        /// </summary>
        public void OnTerminatedLine(string sFromURI, int nLine) {
            if (m_OnTerminatedLineDelegate != null) {
                m_OnTerminatedLineDelegate(sFromURI, nLine);
                return;
            }
        }
        public void OnConnectingLine(string sFromURI, int nLine) {
            if (m_OnConnectingLineDelegate != null) {
                m_OnConnectingLineDelegate(sFromURI, nLine);
                return;
            }
        }
        /// <summary>
        /// Receives the same URI and line pair as the call-state events, even though it reports
        /// that file playback has stopped.
        /// </summary>
        public void OnPlayfileStop(string sFromURI, int nLine) {
            if (m_OnPlayfileStopDelegate != null) {
                m_OnPlayfileStopDelegate(sFromURI, nLine);
                return;
            }
        }
        public void OnHold(string sFromURI, int nLine) {
            if (m_OnHoldDelegate != null) {
                m_OnHoldDelegate(sFromURI, nLine);
                return;
            }
        }
        /// <summary>
        /// Kept separate from OnHold, so a subscriber can tell a hold placed from this side apart
        /// from one placed by the remote party.
        /// </summary>
        public void OnRemoteHold(string sFromURI, int nLine) {
            if (m_OnRemoteHoldDelegate != null) {
                m_OnRemoteHoldDelegate(sFromURI, nLine);
                return;
            }
        }
        /// <summary>
        /// Unlike the line events, this one carries no line number: it passes three strings, in the
        /// order source, target and message.
        /// </summary>
        public void OnPIMIncomingMessage(string source, string target, string message) {
            if (m_OnPIMIncomingMessageDelegate != null) {
                m_OnPIMIncomingMessageDelegate(source, target, message);
                return;
            }
        }
        /// <summary>
        /// The four media callbacks come in local and remote start/stop pairs, each identified only
        /// by URI and line number.
        /// </summary>
        public void OnLocalMediaStarted(string sFromURI, int nLine) {
            if (m_OnLocalMediaStartedDelegate != null) {
                m_OnLocalMediaStartedDelegate(sFromURI, nLine);
                return;
            }
        }
        public void OnLocalMediaStoped(string sFromURI, int nLine) {
            if (m_OnLocalMediaStopedDelegate != null) {
                m_OnLocalMediaStopedDelegate(sFromURI, nLine);
                return;
            }
        }
        public void OnRemoteMediaStarted(string sFromURI, int nLine) {
            if (m_OnRemoteMediaStartedDelegate != null) {
                m_OnRemoteMediaStartedDelegate(sFromURI, nLine);
                return;
            }
        }
        /// <summary>
        /// Nothing here tracks which media streams have started, so a stop can reach the handler
        /// without a matching start.
        /// </summary>
        public void OnRemoteMediaStoped(string sFromURI, int nLine) {
            if (m_OnRemoteMediaStopedDelegate != null) {
                m_OnRemoteMediaStopedDelegate(sFromURI, nLine);
                return;
            }
        }
        /// <summary>
        /// The message is passed by reference, so a handler can replace the string the control gets
        /// back. With no subscriber, it keeps the value the control passed in. With several
        /// subscribers chained, each one sees the message left by the one before it, and the last
        /// assignment wins.
        /// </summary>
        public void OnOutgoingSipRequest(string sRemoteAddress, int nRemotePort, ref string psSIPMessage) {
            if (m_OnOutgoingSipRequestDelegate != null) {
                // The handler receives the caller's variable itself, not a copy. Whatever value it
                // holds after the last handler in the chain returns is what the control gets back.
                m_OnOutgoingSipRequestDelegate(sRemoteAddress, nRemotePort, ref psSIPMessage);
                return;
            }
        }
        /// <summary>
        /// Same by-reference rule as OnOutgoingSipRequest: a subscriber can rewrite the response
        /// through psSIPMessage. Without one, the caller's value comes back unchanged.
        /// </summary>
        public void OnOutgoingSipResponse(string sRemoteAddress, int nRemotePort, ref string psSIPMessage) {
            if (m_OnOutgoingSipResponseDelegate != null) {
                // Both the address and the port are read-only to the handler; only the message
                // text can be changed.
                m_OnOutgoingSipResponseDelegate(sRemoteAddress, nRemotePort, ref psSIPMessage);
                return;
            }
        }
        /// <summary>
        /// An incoming request can be rewritten as well. An exception thrown by a subscriber
        /// is not caught here and propagates back to the caller across the COM boundary.
        /// </summary>
        public void OnIncomingSipRequest(string sRemoteAddress, int nRemotePort, ref string psSIPMessage) {
            if (m_OnIncomingSipRequestDelegate != null) {
                // Under the chaining rule, an earlier handler's rewrite is what a later handler
                // sees as the incoming request.
                m_OnIncomingSipRequestDelegate(sRemoteAddress, nRemotePort, ref psSIPMessage);
                return;
            }
        }
        /// <summary>
        /// An incoming response can be rewritten as well, under the same rules as the other
        /// three signalling callbacks.
        /// </summary>
        public void OnIncomingSipResponse(string sRemoteAddress, int nRemotePort, ref string psSIPMessage) {
            if (m_OnIncomingSipResponseDelegate != null) {
                // This is the last of the four signalling callbacks that take the message by
                // reference.
                m_OnIncomingSipResponseDelegate(sRemoteAddress, nRemotePort, ref psSIPMessage);
                return;
            }
        }
        /// <summary>
        /// Because the constructor is internal, the helper cannot be created from outside this
        /// assembly.
        /// </summary>
        internal _ISIPClientCtlEvents_SinkHelper() {
            // Starts the cookie at zero.
            m_dwCookie = 0;
            // Clearing every delegate field leaves each callback a no-op until a handler is
            // attached.
            m_OnStunSuccessDelegate = null;
            m_OnStunFailureDelegate = null;
            m_OnRegistrationSuccessDelegate = null;
            m_OnRegistrationFailureDelegate = null;
            m_OnUnregistrationDelegate = null;
            m_OnReregistrationDelegate = null;
            m_OnAlertingDelegate = null;
            m_OnConnectedDelegate = null;
            m_OnRedirectSuccessDelegate = null;
            m_OnRedirectFailureDelegate = null;
            m_OnDTMFDelegate = null;
            m_OnTerminatedLineDelegate = null;
            m_OnConnectingLineDelegate = null;
            m_OnPlayfileStopDelegate = null;
            m_OnHoldDelegate = null;
            m_OnRemoteHoldDelegate = null;
            m_OnPIMIncomingMessageDelegate = null;
            m_OnLocalMediaStartedDelegate = null;
            m_OnLocalMediaStopedDelegate = null;
            m_OnRemoteMediaStartedDelegate = null;
            m_OnRemoteMediaStopedDelegate = null;
            m_OnOutgoingSipRequestDelegate = null;
            m_OnOutgoingSipResponseDelegate = null;
            m_OnIncomingSipRequestDelegate = null;
            m_OnIncomingSipResponseDelegate = null;
        }
    }
}
