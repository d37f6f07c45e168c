namespace AxSIPActiveXLib
{
	/// <summary>
	/// The sink of the control's events: each call of the COM event interface becomes a call of the
	/// wrapper's RaiseOn... method, with the event's arguments. A by-ref SIP message comes back as
	/// the handlers leave it.
	/// </summary>
	public class AxSIPClientCtlEventMulticaster : SIPActiveXLib._ISIPClientCtlEvents
	{
		private AxSIPClientCtl parent;

		public AxSIPClientCtlEventMulticaster(AxSIPClientCtl parent)
		{
			this.parent = parent;
		}

		public virtual void OnStunSuccess()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnOnStunSuccess(parent, e);
		}

		public virtual void OnStunFailure()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnOnStunFailure(parent, e);
		}

		public virtual void OnRegistrationSuccess()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnOnRegistrationSuccess(parent, e);
		}

		public virtual void OnRegistrationFailure()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnOnRegistrationFailure(parent, e);
		}

		public virtual void OnUnregistration()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnOnUnregistration(parent, e);
		}

		public virtual void OnReregistration(int nResponseCode)
		{
			_ISIPClientCtlEvents_OnReregistrationEvent e = new _ISIPClientCtlEvents_OnReregistrationEvent(nResponseCode);
			parent.RaiseOnOnReregistration(parent, e);
		}

		public virtual void OnAlerting(string sFromURI, int nLine)
		{
			_ISIPClientCtlEvents_OnAlertingEvent e = new _ISIPClientCtlEvents_OnAlertingEvent(sFromURI, nLine);
			parent.RaiseOnOnAlerting(parent, e);
		}

		public virtual void OnConnected(string sFromURI, int nLine)
		{
			_ISIPClientCtlEvents_OnConnectedEvent e = new _ISIPClientCtlEvents_OnConnectedEvent(sFromURI, nLine);
			parent.RaiseOnOnConnected(parent, e);
		}

		public virtual void OnRedirectSuccess(int nLine)
		{
			_ISIPClientCtlEvents_OnRedirectSuccessEvent e = new _ISIPClientCtlEvents_OnRedirectSuccessEvent(nLine);
			parent.RaiseOnOnRedirectSuccess(parent, e);
		}

		public virtual void OnRedirectFailure(int nLine)
		{
			_ISIPClientCtlEvents_OnRedirectFailureEvent e = new _ISIPClientCtlEvents_OnRedirectFailureEvent(nLine);
			parent.RaiseOnOnRedirectFailure(parent, e);
		}

		public virtual void OnDTMF(string sFromURI, int nLine, int nSignal)
		{
			_ISIPClientCtlEvents_OnDTMFEvent e = new _ISIPClientCtlEvents_OnDTMFEvent(sFromURI, nLine, nSignal);
			parent.RaiseOnOnDTMF(parent, e);
		}

		public virtual void OnTerminatedLine(string sFromURI, int nLine)
		{
			_ISIPClientCtlEvents_OnTerminatedLineEvent e = new _ISIPClientCtlEvents_OnTerminatedLineEvent(sFromURI, nLine);
			parent.RaiseOnOnTerminatedLine(parent, e);
		}

		public virtual void OnConnectingLine(string sFromURI, int nLine)
		{
			_ISIPClientCtlEvents_OnConnectingLineEvent e = new _ISIPClientCtlEvents_OnConnectingLineEvent(sFromURI, nLine);
			parent.RaiseOnOnConnectingLine(parent, e);
		}

		public virtual void OnPlayfileStop(string sFromURI, int nLine)
		{
			_ISIPClientCtlEvents_OnPlayfileStopEvent e = new _ISIPClientCtlEvents_OnPlayfileStopEvent(sFromURI, nLine);
			parent.RaiseOnOnPlayfileStop(parent, e);
		}

		public virtual void OnHold(string sFromURI, int nLine)
		{
			_ISIPClientCtlEvents_OnHoldEvent e = new _ISIPClientCtlEvents_OnHoldEvent(sFromURI, nLine);
			parent.RaiseOnOnHold(parent, e);
		}

		public virtual void OnRemoteHold(string sFromURI, int nLine)
		{
			_ISIPClientCtlEvents_OnRemoteHoldEvent e = new _ISIPClientCtlEvents_OnRemoteHoldEvent(sFromURI, nLine);
			parent.RaiseOnOnRemoteHold(parent, e);
		}

		public virtual void OnPIMIncomingMessage(string sFromURI, string sToURI, string sMessage)
		{
			_ISIPClientCtlEvents_OnPIMIncomingMessageEvent e = new _ISIPClientCtlEvents_OnPIMIncomingMessageEvent(sFromURI, sToURI, sMessage);
			parent.RaiseOnOnPIMIncomingMessage(parent, e);
		}

		public virtual void OnLocalMediaStarted(string sFromURI, int nLine)
		{
			_ISIPClientCtlEvents_OnLocalMediaStartedEvent e = new _ISIPClientCtlEvents_OnLocalMediaStartedEvent(sFromURI, nLine);
			parent.RaiseOnOnLocalMediaStarted(parent, e);
		}

		public virtual void OnLocalMediaStoped(string sFromURI, int nLine)
		{
			_ISIPClientCtlEvents_OnLocalMediaStopedEvent e = new _ISIPClientCtlEvents_OnLocalMediaStopedEvent(sFromURI, nLine);
			parent.RaiseOnOnLocalMediaStoped(parent, e);
		}

		public virtual void OnRemoteMediaStarted(string sFromURI, int nLine)
		{
			_ISIPClientCtlEvents_OnRemoteMediaStartedEvent e = new _ISIPClientCtlEvents_OnRemoteMediaStartedEvent(sFromURI, nLine);
			parent.RaiseOnOnRemoteMediaStarted(parent, e);
		}

		public virtual void OnRemoteMediaStoped(string sFromURI, int nLine)
		{
			_ISIPClientCtlEvents_OnRemoteMediaStopedEvent e = new _ISIPClientCtlEvents_OnRemoteMediaStopedEvent(sFromURI, nLine);
			parent.RaiseOnOnRemoteMediaStoped(parent, e);
		}

		public virtual void OnOutgoingSipRequest(string sRemoteAddress, int nRemotePort, ref string psSIPMessage)
		{
			_ISIPClientCtlEvents_OnOutgoingSipRequestEvent e = new _ISIPClientCtlEvents_OnOutgoingSipRequestEvent(sRemoteAddress, nRemotePort, psSIPMessage);
			parent.RaiseOnOnOutgoingSipRequest(parent, e);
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
