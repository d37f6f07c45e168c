/*
 * Implements the .NET event interface on the event provider: every event's add and remove accessor
 * forwards the handler to the add_ or remove_ method of the same name. Finalize is the teardown
 * side. It works on the provider's connection point and its list of sink helpers, each holding the
 * cookie its advise returned. It unadvises all of them before letting go of the connection point,
 * leaving the provider unconnected.
 */
using System;
using System.Runtime.InteropServices;

namespace SIPActiveXLib
{
    sealed partial class _ISIPClientCtlEvents_EventProvider
    {
        // The events of _ISIPClientCtlEvents_Event, each routed to its add_/remove_ method.
        event _ISIPClientCtlEvents_OnStunSuccessEventHandler _ISIPClientCtlEvents_Event.OnStunSuccess
        {
            // These are explicit interface implementations: the events are reached only through an
            // _ISIPClientCtlEvents_Event reference, not as public members of the provider.
            add { add_OnStunSuccess(value); }
            remove { remove_OnStunSuccess(value); }
        }
        event _ISIPClientCtlEvents_OnStunFailureEventHandler _ISIPClientCtlEvents_Event.OnStunFailure
        {
            add { add_OnStunFailure(value); }
            remove { remove_OnStunFailure(value); }
        }
        event _ISIPClientCtlEvents_OnRegistrationSuccessEventHandler _ISIPClientCtlEvents_Event.OnRegistrationSuccess
        {
            add { add_OnRegistrationSuccess(value); }
            remove { remove_OnRegistrationSuccess(value); }
        }
        event _ISIPClientCtlEvents_OnRegistrationFailureEventHandler _ISIPClientCtlEvents_Event.OnRegistrationFailure
        {
            add { add_OnRegistrationFailure(value); }
            remove { remove_OnRegistrationFailure(value); }
        }
        event _ISIPClientCtlEvents_OnUnregistrationEventHandler _ISIPClientCtlEvents_Event.OnUnregistration
        {
            add { add_OnUnregistration(value); }
            remove { remove_OnUnregistration(value); }
        }
        event _ISIPClientCtlEvents_OnReregistrationEventHandler _ISIPClientCtlEvents_Event.OnReregistration
        {
            add { add_OnReregistration(value); }
            remove { remove_OnReregistration(value); }
        }
        event _ISIPClientCtlEvents_OnAlertingEventHandler _ISIPClientCtlEvents_Event.OnAlerting
        {
            // Call-progress events forward the same way as the parameterless ones; only the
            // delegate type differs.
            add { add_OnAlerting(value); }
            remove { remove_OnAlerting(value); }
        }
        event _ISIPClientCtlEvents_OnConnectedEventHandler _ISIPClientCtlEvents_Event.OnConnected
        {
            add { add_OnConnected(value); }
            remove { remove_OnConnected(value); }
        }
        event _ISIPClientCtlEvents_OnRedirectSuccessEventHandler _ISIPClientCtlEvents_Event.OnRedirectSuccess
        {
            add { add_OnRedirectSuccess(value); }
            remove { remove_OnRedirectSuccess(value); }
        }
        event _ISIPClientCtlEvents_OnRedirectFailureEventHandler _ISIPClientCtlEvents_Event.OnRedirectFailure
        {
            add { add_OnRedirectFailure(value); }
            remove { remove_OnRedirectFailure(value); }
        }
        event _ISIPClientCtlEvents_OnDTMFEventHandler _ISIPClientCtlEvents_Event.OnDTMF
        {
            add { add_OnDTMF(value); }
            remove { remove_OnDTMF(value); }
        }
        event _ISIPClientCtlEvents_OnTerminatedLineEventHandler _ISIPClientCtlEvents_Event.OnTerminatedLine
        {
            add { add_OnTerminatedLine(value); }
            remove { remove_OnTerminatedLine(value); }
        }
        event _ISIPClientCtlEvents_OnConnectingLineEventHandler _ISIPClientCtlEvents_Event.OnConnectingLine
        {
            add { add_OnConnectingLine(value); }
            remove { remove_OnConnectingLine(value); }
        }
        event _ISIPClientCtlEvents_OnPlayfileStopEventHandler _ISIPClientCtlEvents_Event.OnPlayfileStop
        {
            add { add_OnPlayfileStop(value); }
            remove { remove_OnPlayfileStop(value); }
        }
        event _ISIPClientCtlEvents_OnHoldEventHandler _ISIPClientCtlEvents_Event.OnHold
        {
            add { add_OnHold(value); }
            remove { remove_OnHold(value); }
        }
        event _ISIPClientCtlEvents_OnRemoteHoldEventHandler _ISIPClientCtlEvents_Event.OnRemoteHold
        {
            add { add_OnRemoteHold(value); }
            remove { remove_OnRemoteHold(value); }
        }
        event _ISIPClientCtlEvents_OnPIMIncomingMessageEventHandler _ISIPClientCtlEvents_Event.OnPIMIncomingMessage
        {
            add { add_OnPIMIncomingMessage(value); }
            remove { remove_OnPIMIncomingMessage(value); }
        }
        event _ISIPClientCtlEvents_OnLocalMediaStartedEventHandler _ISIPClientCtlEvents_Event.OnLocalMediaStarted
        {
            add { add_OnLocalMediaStarted(value); }
            remove { remove_OnLocalMediaStarted(value); }
        }
        event _ISIPClientCtlEvents_OnLocalMediaStopedEventHandler _ISIPClientCtlEvents_Event.OnLocalMediaStoped
        {
            add { add_OnLocalMediaStoped(value); }
            remove { remove_OnLocalMediaStoped(value); }
        }
        event _ISIPClientCtlEvents_OnRemoteMediaStartedEventHandler _ISIPClientCtlEvents_Event.OnRemoteMediaStarted
        {
            add { add_OnRemoteMediaStarted(value); }
            remove { remove_OnRemoteMediaStarted(value); }
        }
        event _ISIPClientCtlEvents_OnRemoteMediaStopedEventHandler _ISIPClientCtlEvents_Event.OnRemoteMediaStoped
        {
            add { add_OnRemoteMediaStoped(value); }
            remove { remove_OnRemoteMediaStoped(value); }
        }
        event _ISIPClientCtlEvents_OnOutgoingSipRequestEventHandler _ISIPClientCtlEvents_Event.OnOutgoingSipRequest
        {
            // The by-ref SIP message events forward exactly like the others; the ref parameter
            // lives in the delegate type, not in the accessor.
            add { add_OnOutgoingSipRequest(value); }
            remove { remove_OnOutgoingSipRequest(value); }
        }
        event _ISIPClientCtlEvents_OnOutgoingSipResponseEventHandler _ISIPClientCtlEvents_Event.OnOutgoingSipResponse
        {
            add { add_OnOutgoingSipResponse(value); }
            remove { remove_OnOutgoingSipResponse(value); }
        }
        event _ISIPClientCtlEvents_OnIncomingSipRequestEventHandler _ISIPClientCtlEvents_Event.OnIncomingSipRequest
        {
            add { add_OnIncomingSipRequest(value); }
            remove { remove_OnIncomingSipRequest(value); }
        }
        event _ISIPClientCtlEvents_OnIncomingSipResponseEventHandler _ISIPClientCtlEvents_Event.OnIncomingSipResponse
        {
            add { add_OnIncomingSipResponse(value); }
            // All 25 events follow this one pattern, so a new event needs its own pair of
            // forwarding accessors with matching names.
            remove { remove_OnIncomingSipResponse(value); }
        }

        /// <summary>
        /// Unadvises every listed sink helper and releases the connection point. The container
        /// stays, so a later add can run Init again.
        /// </summary>
        public void Finalize()
        {
            // Locking keeps the teardown from interleaving with any other code that locks this
            // same provider object.
            lock(this)
            {
                // A null connection point means nothing is advised yet or teardown already ran, so
                // a second Finalize call does nothing.
                if (m_ConnectionPoint != null)
                {
                    // Each helper's m_dwCookie is the token its advise produced; passing it to
                    // Unadvise makes the control stop calling that helper. An empty list unadvises
                    // nothing.
                    foreach (_ISIPClientCtlEvents_SinkHelper helper in m_aEventSinkHelpers)
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    // ReleaseComObject throws on an object that is not a COM wrapper, so the check
                    // limits the release to a runtime callable wrapper. The release drops that
                    // wrapper's reference to the connection point.
                    if (Marshal.IsComObject(m_ConnectionPoint))
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                    // Clearing both fields returns the provider to the unconnected state that the
                    // null check above tests for.
                    m_ConnectionPoint = null;
                    m_aEventSinkHelpers = null;
                }
            }
        }
    }
}
