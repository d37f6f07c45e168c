/*
 * Plain data holders, one for each event of the SIP control's event interface, each paired with a
 * handler delegate that takes a sender and that holder. Each constructor only copies its arguments
 * into public fields of the same names. It makes no checks, so a null string arrives as null. The
 * fields stay writable, so any handler can change them.
 */
namespace AxSIPActiveXLib
{
	// The arguments of the control's events as the wrapper raises them, in the COM parameter
	// order, and the delegates of those events.

	public class _ISIPClientCtlEvents_OnReregistrationEvent
	{
		/// <summary>
		/// Carries only a status code: unlike most events here, it names no line and no remote URI.
		/// </summary>
		public int nResponseCode;

		public _ISIPClientCtlEvents_OnReregistrationEvent(int nResponseCode)
		{
			this.nResponseCode = nResponseCode;
		}
	}

	public delegate void _ISIPClientCtlEvents_OnReregistrationEventHandler(object sender, _ISIPClientCtlEvents_OnReregistrationEvent e);

	public class _ISIPClientCtlEvents_OnAlertingEvent
	{
		/// <summary>
		/// In the SIPClientCtlClass stub this is raised when a 180 or 183 answers an outgoing
		/// INVITE. sFromURI is then the called target, and nLine is the index into the stub's line
		/// array.
		/// </summary>
		public string sFromURI;
		public int nLine;

		public _ISIPClientCtlEvents_OnAlertingEvent(string sFromURI, int nLine)
		{
			this.sFromURI = sFromURI;
			this.nLine = nLine;
		}
	}

	public delegate void _ISIPClientCtlEvents_OnAlertingEventHandler(object sender, _ISIPClientCtlEvents_OnAlertingEvent e);

	/// <summary>
	/// The stub raises this just before OnLocalMediaStarted and OnRemoteMediaStarted on the same
	/// line. That happens when a call is answered either way, and when a hold placed here or by the
	/// other side ends.
	/// </summary>
	public class _ISIPClientCtlEvents_OnConnectedEvent
	{
		public string sFromURI;
		public int nLine;

		public _ISIPClientCtlEvents_OnConnectedEvent(string sFromURI, int nLine)
		{
			this.sFromURI = sFromURI;
			this.nLine = nLine;
		}
	}

	public delegate void _ISIPClientCtlEvents_OnConnectedEventHandler(object sender, _ISIPClientCtlEvents_OnConnectedEvent e);

	/// <summary>
	/// Only a line number: in the stub it is the line that was selected when the REFER went out,
	/// and this follows a 2xx answer to it.
	/// </summary>
	public class _ISIPClientCtlEvents_OnRedirectSuccessEvent
	{
		public int nLine;

		public _ISIPClientCtlEvents_OnRedirectSuccessEvent(int nLine)
		{
			this.nLine = nLine;
		}
	}

	public delegate void _ISIPClientCtlEvents_OnRedirectSuccessEventHandler(object sender, _ISIPClientCtlEvents_OnRedirectSuccessEvent e);

	/// <summary>
	/// In the stub this follows a REFER that timed out or drew a final status of 300 or more;
	/// provisional answers below 200 raise neither redirect event.
	/// </summary>
	public class _ISIPClientCtlEvents_OnRedirectFailureEvent
	{
		public int nLine;

		public _ISIPClientCtlEvents_OnRedirectFailureEvent(int nLine)
		{
			this.nLine = nLine;
		}
	}

	public delegate void _ISIPClientCtlEvents_OnRedirectFailureEventHandler(object sender, _ISIPClientCtlEvents_OnRedirectFailureEvent e);

	public class _ISIPClientCtlEvents_OnDTMFEvent
	{
		/// <summary>
		/// In the stub, sFromURI is the remote URI of the line on which the INFO arrived, not the
		/// From header of that INFO.
		/// </summary>
		public string sFromURI;
		public int nLine;
		/// <summary>
		/// A code, not a character: the stub looks the digit of an INFO body up in
		/// "0123456789*#ABCD" after upper-casing it. So '7' gives 7, '*' 10, '#' 11, and 'd' or 'D'
		/// 15.
		/// </summary>
		public int nSignal;

		public _ISIPClientCtlEvents_OnDTMFEvent(string sFromURI, int nLine, int nSignal)
		{
			this.sFromURI = sFromURI;
			this.nLine = nLine;
			this.nSignal = nSignal;
		}
	}

	public delegate void _ISIPClientCtlEvents_OnDTMFEventHandler(object sender, _ISIPClientCtlEvents_OnDTMFEvent e);

	/// <summary>
	/// In the stub the line is replaced by a free one before this is raised, so
	/// get_CallState(nLine) then reads free. Its response code and text are those with which the
	/// call ended, for example 487 after a cancel or 408 after an INVITE timeout.
	/// </summary>
	public class _ISIPClientCtlEvents_OnTerminatedLineEvent
	{
		public string sFromURI;
		public int nLine;

		public _ISIPClientCtlEvents_OnTerminatedLineEvent(string sFromURI, int nLine)
		{
			this.sFromURI = sFromURI;
			this.nLine = nLine;
		}
	}

	public delegate void _ISIPClientCtlEvents_OnTerminatedLineEventHandler(object sender, _ISIPClientCtlEvents_OnTerminatedLineEvent e);

	/// <summary>
	/// The stub raises this for an incoming INVITE that rings on a free line, after it has sent 180
	/// Ringing. A call refused as busy, refused while DND is on, or redirected to ForwardURI raises
	/// nothing.
	/// </summary>
	public class _ISIPClientCtlEvents_OnConnectingLineEvent
	{
		public string sFromURI;
		public int nLine;

		public _ISIPClientCtlEvents_OnConnectingLineEvent(string sFromURI, int nLine)
		{
			this.sFromURI = sFromURI;
			this.nLine = nLine;
		}
	}

	public delegate void _ISIPClientCtlEvents_OnConnectingLineEventHandler(object sender, _ISIPClientCtlEvents_OnConnectingLineEvent e);

	public class _ISIPClientCtlEvents_OnPlayfileStopEvent
	{
		public string sFromURI;
		public int nLine;

		public _ISIPClientCtlEvents_OnPlayfileStopEvent(string sFromURI, int nLine)
		{
			this.sFromURI = sFromURI;
			this.nLine = nLine;
		}
	}

	public delegate void _ISIPClientCtlEvents_OnPlayfileStopEventHandler(object sender, _ISIPClientCtlEvents_OnPlayfileStopEvent e);

	/// <summary>
	/// In the stub this follows a 2xx to this side's own re-INVITE that offered sendonly media, so
	/// the hold was asked for here.
	/// </summary>
	public class _ISIPClientCtlEvents_OnHoldEvent
	{
		public string sFromURI;
		public int nLine;

		public _ISIPClientCtlEvents_OnHoldEvent(string sFromURI, int nLine)
		{
			this.sFromURI = sFromURI;
			this.nLine = nLine;
		}
	}

	public delegate void _ISIPClientCtlEvents_OnHoldEventHandler(object sender, _ISIPClientCtlEvents_OnHoldEvent e);

	/// <summary>
	/// In the stub this follows the other side's re-INVITE offering sendonly or inactive media. It
	/// is raised once per hold, not again while the line is already held remotely.
	/// </summary>
	public class _ISIPClientCtlEvents_OnRemoteHoldEvent
	{
		public string sFromURI;
		public int nLine;

		public _ISIPClientCtlEvents_OnRemoteHoldEvent(string sFromURI, int nLine)
		{
			this.sFromURI = sFromURI;
			this.nLine = nLine;
		}
	}

	public delegate void _ISIPClientCtlEvents_OnRemoteHoldEventHandler(object sender, _ISIPClientCtlEvents_OnRemoteHoldEvent e);

	/// <summary>
	/// In the stub, sFromURI and sToURI are the From and To of a MESSAGE request parsed as SIP
	/// URIs, and sMessage is its body. The request is answered 200 before this is raised, and no
	/// line is involved.
	/// </summary>
	public class _ISIPClientCtlEvents_OnPIMIncomingMessageEvent
	{
		public string sFromURI;
		public string sToURI;
		public string sMessage;

		public _ISIPClientCtlEvents_OnPIMIncomingMessageEvent(string sFromURI, string sToURI, string sMessage)
		{
			this.sFromURI = sFromURI;
			this.sToURI = sToURI;
			this.sMessage = sMessage;
		}
	}

	public delegate void _ISIPClientCtlEvents_OnPIMIncomingMessageEventHandler(object sender, _ISIPClientCtlEvents_OnPIMIncomingMessageEvent e);

	public class _ISIPClientCtlEvents_OnLocalMediaStartedEvent
	{
		public string sFromURI;
		public int nLine;

		public _ISIPClientCtlEvents_OnLocalMediaStartedEvent(string sFromURI, int nLine)
		{
			this.sFromURI = sFromURI;
			this.nLine = nLine;
		}
	}

	public delegate void _ISIPClientCtlEvents_OnLocalMediaStartedEventHandler(object sender, _ISIPClientCtlEvents_OnLocalMediaStartedEvent e);

	/// <summary>
	/// The stub raises the two Stoped events only when an ending line has a codec of 0 or more.
	/// They come before OnTerminatedLine for the same line.
	/// </summary>
	public class _ISIPClientCtlEvents_OnLocalMediaStopedEvent
	{
		public string sFromURI;
		public int nLine;

		public _ISIPClientCtlEvents_OnLocalMediaStopedEvent(string sFromURI, int nLine)
		{
			this.sFromURI = sFromURI;
			this.nLine = nLine;
		}
	}

	public delegate void _ISIPClientCtlEvents_OnLocalMediaStopedEventHandler(object sender, _ISIPClientCtlEvents_OnLocalMediaStopedEvent e);

	public class _ISIPClientCtlEvents_OnRemoteMediaStartedEvent
	{
		public string sFromURI;
		public int nLine;

		public _ISIPClientCtlEvents_OnRemoteMediaStartedEvent(string sFromURI, int nLine)
		{
			this.sFromURI = sFromURI;
			this.nLine = nLine;
		}
	}

	public delegate void _ISIPClientCtlEvents_OnRemoteMediaStartedEventHandler(object sender, _ISIPClientCtlEvents_OnRemoteMediaStartedEvent e);

	public class _ISIPClientCtlEvents_OnRemoteMediaStopedEvent
	{
		public string sFromURI;
		public int nLine;

		public _ISIPClientCtlEvents_OnRemoteMediaStopedEvent(string sFromURI, int nLine)
		{
			this.sFromURI = sFromURI;
			this.nLine = nLine;
		}
	}

	public delegate void _ISIPClientCtlEvents_OnRemoteMediaStopedEventHandler(object sender, _ISIPClientCtlEvents_OnRemoteMediaStopedEvent e);

	/// <summary>
	/// These four SIP message events carry the remote address and port and the whole message text
	/// instead of a line number.
	/// </summary>
	public class _ISIPClientCtlEvents_OnOutgoingSipRequestEvent
	{
		public string sRemoteAddress;
		public int nRemotePort;
		public string psSIPMessage;

		public _ISIPClientCtlEvents_OnOutgoingSipRequestEvent(string sRemoteAddress, int nRemotePort, string psSIPMessage)
		{
			this.sRemoteAddress = sRemoteAddress;
			this.nRemotePort = nRemotePort;
			this.psSIPMessage = psSIPMessage;
		}
	}

	public delegate void _ISIPClientCtlEvents_OnOutgoingSipRequestEventHandler(object sender, _ISIPClientCtlEvents_OnOutgoingSipRequestEvent e);

	public class _ISIPClientCtlEvents_OnOutgoingSipResponseEvent
	{
		public string sRemoteAddress;
		public int nRemotePort;
		public string psSIPMessage;

		public _ISIPClientCtlEvents_OnOutgoingSipResponseEvent(string sRemoteAddress, int nRemotePort, string psSIPMessage)
		{
			this.sRemoteAddress = sRemoteAddress;
			this.nRemotePort = nRemotePort;
			this.psSIPMessage = psSIPMessage;
		}
	}

	public delegate void _ISIPClientCtlEvents_OnOutgoingSipResponseEventHandler(object sender, _ISIPClientCtlEvents_OnOutgoingSipResponseEvent e);

	public class _ISIPClientCtlEvents_OnIncomingSipRequestEvent
	{
		public string sRemoteAddress;
		public int nRemotePort;
		public string psSIPMessage;

		public _ISIPClientCtlEvents_OnIncomingSipRequestEvent(string sRemoteAddress, int nRemotePort, string psSIPMessage)
		{
			this.sRemoteAddress = sRemoteAddress;
			this.nRemotePort = nRemotePort;
			this.psSIPMessage = psSIPMessage;
		}
	}

	public delegate void _ISIPClientCtlEvents_OnIncomingSipRequestEventHandler(object sender, _ISIPClientCtlEvents_OnIncomingSipRequestEvent e);

	public class _ISIPClientCtlEvents_OnIncomingSipResponseEvent
	{
		public string sRemoteAddress;
		public int nRemotePort;
		public string psSIPMessage;

		public _ISIPClientCtlEvents_OnIncomingSipResponseEvent(string sRemoteAddress, int nRemotePort, string psSIPMessage)
		{
			this.sRemoteAddress = sRemoteAddress;
			this.nRemotePort = nRemotePort;
			this.psSIPMessage = psSIPMessage;
		}
	}

	public delegate void _ISIPClientCtlEvents_OnIncomingSipResponseEventHandler(object sender, _ISIPClientCtlEvents_OnIncomingSipResponseEvent e);
}
