/*
 * Turns the control's COM event calls into events on the AxSIPClientCtl wrapper. Each method of
 * the event interface builds an argument object from its parameters and passes it, with the
 * wrapper as sender, to the wrapper's matching RaiseOn... method. The only state is the wrapper
 * reference given at construction. The four SIP message methods are the only ones that write data
 * back to their caller.
 */
namespace AxSIPActiveXLib
{
	/// <summary>
	/// The sink of the control's events: each call of the COM event interface becomes a call of the
	/// wrapper's RaiseOn... method, with the event's arguments. A by-ref SIP message comes back as
	/// the handlers leave it.
	/// </summary>
	public class AxSIPClientCtlEventMulticaster : SIPActiveXLib._ISIPClientCtlEvents
	{
		/// <summary>
		/// This is the wrapper every event is raised on; it also serves as the sender argument.
		/// </summary>
		private AxSIPClientCtl parent;

		/// <summary>
		/// parent must be the wrapper whose RaiseOn... methods will run; it is stored as given.
		/// </summary>
		public AxSIPClientCtlEventMulticaster(AxSIPClientCtl parent)
		{
			this.parent = parent;
		}

		/// <summary>
		/// Like every method here, this is virtual, so a subclass can intercept a single event
		/// before raising it or instead of raising it.
		/// </summary>
		public virtual void OnStunSuccess()
		{
			// Events with no data pass a fresh System.EventArgs each time.
			parent.RaiseOnOnStunSuccess(parent, new System.EventArgs());
		}

		public virtual void OnStunFailure()
		{
			parent.RaiseOnOnStunFailure(parent, new System.EventArgs());
		}

		public virtual void OnRegistrationSuccess()
		{
			parent.RaiseOnOnRegistrationSuccess(parent, new System.EventArgs());
		}

		public virtual void OnRegistrationFailure()
		{
			parent.RaiseOnOnRegistrationFailure(parent, new System.EventArgs());
		}

		public virtual void OnUnregistration()
		{
			parent.RaiseOnOnUnregistration(parent, new System.EventArgs());
		}

		public virtual void OnReregistration(int nResponseCode)
		{
			// Events with data wrap their parameters in the matching _ISIPClientCtlEvents_...Event
			// object, in the order the control passed them.
			parent.RaiseOnOnReregistration(parent, new _ISIPClientCtlEvents_OnReregistrationEvent(nResponseCode));
		}

		public virtual void OnAlerting(string sFromURI, int nLine)
		{
			parent.RaiseOnOnAlerting(parent, new _ISIPClientCtlEvents_OnAlertingEvent(sFromURI, nLine));
		}

		public virtual void OnConnected(string sFromURI, int nLine)
		{
			parent.RaiseOnOnConnected(parent, new _ISIPClientCtlEvents_OnConnectedEvent(sFromURI, nLine));
		}

		public virtual void OnRedirectSuccess(int nLine)
		{
			parent.RaiseOnOnRedirectSuccess(parent, new _ISIPClientCtlEvents_OnRedirectSuccessEvent(nLine));
		}

		public virtual void OnRedirectFailure(int nLine)
		{
			parent.RaiseOnOnRedirectFailure(parent, new _ISIPClientCtlEvents_OnRedirectFailureEvent(nLine));
		}

		public virtual void OnDTMF(string sFromURI, int nLine, int nSignal)
		{
			parent.RaiseOnOnDTMF(parent, new _ISIPClientCtlEvents_OnDTMFEvent(sFromURI, nLine, nSignal));
		}

		public virtual void OnTerminatedLine(string sFromURI, int nLine)
		{
			parent.RaiseOnOnTerminatedLine(parent, new _ISIPClientCtlEvents_OnTerminatedLineEvent(sFromURI, nLine));
		}

		public virtual void OnConnectingLine(string sFromURI, int nLine)
		{
			parent.RaiseOnOnConnectingLine(parent, new _ISIPClientCtlEvents_OnConnectingLineEvent(sFromURI, nLine));
		}

		public virtual void OnPlayfileStop(string sFromURI, int nLine)
		{
			parent.RaiseOnOnPlayfileStop(parent, new _ISIPClientCtlEvents_OnPlayfileStopEvent(sFromURI, nLine));
		}

		public virtual void OnHold(string sFromURI, int nLine)
		{
			parent.RaiseOnOnHold(parent, new _ISIPClientCtlEvents_OnHoldEvent(sFromURI, nLine));
		}

		public virtual void OnRemoteHold(string sFromURI, int nLine)
		{
			parent.RaiseOnOnRemoteHold(parent, new _ISIPClientCtlEvents_OnRemoteHoldEvent(sFromURI, nLine));
		}

		public virtual void OnPIMIncomingMessage(string sFromURI, string sToURI, string sMessage)
		{
			parent.RaiseOnOnPIMIncomingMessage(parent, new _ISIPClientCtlEvents_OnPIMIncomingMessageEvent(sFromURI, sToURI, sMessage));
		}

		public virtual void OnLocalMediaStarted(string sFromURI, int nLine)
		{
			parent.RaiseOnOnLocalMediaStarted(parent, new _ISIPClientCtlEvents_OnLocalMediaStartedEvent(sFromURI, nLine));
		}

		public virtual void OnLocalMediaStoped(string sFromURI, int nLine)
		{
			parent.RaiseOnOnLocalMediaStoped(parent, new _ISIPClientCtlEvents_OnLocalMediaStopedEvent(sFromURI, nLine));
		}

		public virtual void OnRemoteMediaStarted(string sFromURI, int nLine)
		{
			parent.RaiseOnOnRemoteMediaStarted(parent, new _ISIPClientCtlEvents_OnRemoteMediaStartedEvent(sFromURI, nLine));
		}

		public virtual void OnRemoteMediaStoped(string sFromURI, int nLine)
		{
			parent.RaiseOnOnRemoteMediaStoped(parent, new _ISIPClientCtlEvents_OnRemoteMediaStopedEvent(sFromURI, nLine));
		}

		public virtual void OnOutgoingSipRequest(string sRemoteAddress, int nRemotePort, ref string psSIPMessage)
		{
			// The message goes into the event object first, so handlers change e.psSIPMessage
			// rather than the ref parameter itself.
			_ISIPClientCtlEvents_OnOutgoingSipRequestEvent e = new _ISIPClientCtlEvents_OnOutgoingSipRequestEvent(sRemoteAddress, nRemotePort, psSIPMessage);
			parent.RaiseOnOnOutgoingSipRequest(parent, e);
			// Copying back after the raise carries a handler's edit to the control: if a handler
			// replaced the message, psSIPMessage now holds the replacement. Had this line run
			// before the raise, the edit would be lost.
			psSIPMessage = e.psSIPMessage;
		}

		public virtual void OnOutgoingSipResponse(string sRemoteAddress, int nRemotePort, ref string psSIPMessage)
		{
			_ISIPClientCtlEvents_OnOutgoingSipResponseEvent e = new _ISIPClientCtlEvents_OnOutgoingSipResponseEvent(sRemoteAddress, nRemotePort, psSIPMessage);
			parent.RaiseOnOnOutgoingSipResponse(parent, e);
			psSIPMessage = e.psSIPMessage;
		}

		public virtual void OnIncomingSipRequest(string sRemoteAddress, int nRemotePort, ref string psSIPMessage)
		{
			_ISIPClientCtlEvents_OnIncomingSipRequestEvent e = new _ISIPClientCtlEvents_OnIncomingSipRequestEvent(sRemoteAddress, nRemotePort, psSIPMessage);
			parent.RaiseOnOnIncomingSipRequest(parent, e);
			// This uses the same write-back after the raise as the outgoing request.
			psSIPMessage = e.psSIPMessage;
		}

		public virtual void OnIncomingSipResponse(string sRemoteAddress, int nRemotePort, ref string psSIPMessage)
		{
			_ISIPClientCtlEvents_OnIncomingSipResponseEvent e = new _ISIPClientCtlEvents_OnIncomingSipResponseEvent(sRemoteAddress, nRemotePort, psSIPMessage);
			parent.RaiseOnOnIncomingSipResponse(parent, e);
			psSIPMessage = e.psSIPMessage;
		}
	}
}
