// STAND-IN for the native SIP control, the COM class behind SIPActiveXLib.SIPClientCtlClass.
// There is no COM on this machine, so 004's COM declaration (Interop.SIPActiveXLib.cs) is left
// out of the build and this managed class of the same full name is compiled in its place. It
// speaks SIP over UDP (or TCP) on this machine; audio is a stand-in device (see
// SIPClientCtlClass.Media.cs). Its events reach their sinks through the connection point it
// gives as IConnectionPointContainer, as the real control's do: 004's EventProvider and
// SinkHelper, and the wrapper's ConnectionPointCookie, advise through it.
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Net;
using System.Net.Sockets;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Text;
using System.Threading;

namespace SIPActiveXLib
{
    [Guid("BFDF5338-8D9B-4D4C-A14E-8956E6848406"), ClassInterface(ClassInterfaceType.None), ComSourceInterfaces(typeof(_ISIPClientCtlEvents))]
    public partial class SIPClientCtlClass : ISIPClientCtl, SIPClientCtl, IConnectionPointContainer
    {
        /// <summary>How long a request waits for its final response (no answer: 408).</summary>
        const int TransactionTimeout = 4000;

        readonly object sync = new object();
        readonly Random random = new Random();
        Socket udp;
        TcpListener tcpListener;
        readonly Dictionary<string, TcpClient> tcpConnections = new Dictionary<string, TcpClient>();
        string localHost;
        int localPort;
        bool useTcp;

        public SIPClientCtlClass()
        {
            MaxPhoneLines = 4;
            StartThread(() =>
            {
                foreach (Action raise in eventQueue.GetConsumingEnumerable())
                {
                    // A sink's failure goes back to the control and is dropped there, as an
                    // error returned from a COM event sink is.
                    try { raise(); }
                    catch (Exception ex) { LastError = ex.Message; }
                }
            });
        }

        #region properties

        public string LastError { get; private set; } = "";
        public int PhoneLine { get; set; }
        public int RegisterExpiration { get; set; } = 3600;
        public int UDPPort { get; set; } = 5060;
        public int TCPPort { get; set; } = -1;
        public string ForwardURI { get; set; } = "";
        public bool ICE { get; set; }
        public int NATKeepAlive { get; set; }
        public int RtpPortStart { get; set; } = 10000;
        public bool DndEnabled { get; set; }
        public bool IsInitialized { get; private set; }
        public bool PlayRingtone { get; set; }
        public bool AGC { get; set; }
        public bool AEC { get; set; }
        public bool NoiseReduction { get; set; }
        public int RegistrationResponseCode { get; private set; }
        public string RegistrationResponseText { get; private set; } = "";
        public bool LogEnabled { get; set; }
        public string DisplayName { get; set; } = "";
        public string UserID { get; set; } = "";
        public string LoginID { get; set; } = "";
        public string Password { get; set; } = "";
        public string Realm { get; set; } = "";
        public string RegistrationProxy { get; set; } = "";
        public string OutboundProxy { get; set; } = "";
        public int MaxRTPPackets { get; set; } = 10;
        public int MinPrefetchCount { get; set; } = 4;
        public int MaxPrefetchCount { get; set; } = 20;
        public int VideoWindow { get; set; }
        public string Identity { get; set; } = "";
        public string RingtoneFile { get; set; } = "";
        public bool DnsSrvEnabled { get; set; }

        #endregion

        #region events and connection point

        readonly Dictionary<int, _ISIPClientCtlEvents> sinks = new Dictionary<int, _ISIPClientCtlEvents>();
        int nextCookie;
        readonly BlockingCollection<Action> eventQueue = new BlockingCollection<Action>();
        _ISIPClientCtlEvents_EventProvider eventProvider;
        bool silent;

        _ISIPClientCtlEvents_EventProvider Events
        {
            get { lock (sinks) return eventProvider ?? (eventProvider = new _ISIPClientCtlEvents_EventProvider(this)); }
        }

        /// <summary>
        /// Calls every advised sink, in order, on the control's event thread.
        /// </summary>
        void Raise(Action<_ISIPClientCtlEvents> call)
        {
            if (silent)
                return;
            _ISIPClientCtlEvents[] targets;
            lock (sinks)
                targets = new List<_ISIPClientCtlEvents>(sinks.Values).ToArray();
            foreach (var sink in targets)
                eventQueue.Add(() => call(sink));
        }

        public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
        {
            if (riid != typeof(_ISIPClientCtlEvents).GUID)
                throw new COMException("No such connection point", unchecked((int)0x80040200));
            ppCP = new ConnectionPoint(this);
        }

        public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum)
        {
            // Only FindConnectionPoint serves sinks in this stub: asking for the list of
            // connection points throws, where a native control's connection point container hands
            // back an enumerator over them.
            throw new NotSupportedException();
        }

        sealed class ConnectionPoint : IConnectionPoint
        {
            readonly SIPClientCtlClass owner;

            public ConnectionPoint(SIPClientCtlClass owner)
            {
                this.owner = owner;
            }

            public void Advise(object pUnkSink, out int pdwCookie)
            {
                lock (owner.sinks)
                {
                    pdwCookie = ++owner.nextCookie;
                    owner.sinks.Add(pdwCookie, (_ISIPClientCtlEvents)pUnkSink);
                }
            }

            public void Unadvise(int dwCookie)
            {
                lock (owner.sinks)
                    owner.sinks.Remove(dwCookie);
            }

            public void GetConnectionInterface(out Guid pIID)
            {
                pIID = typeof(_ISIPClientCtlEvents).GUID;
            }

            public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC)
            {
                ppCPC = owner;
            }

            public void EnumConnections(out IEnumConnections ppEnum)
            {
                throw new NotSupportedException();
            }
        }

        public event _ISIPClientCtlEvents_OnStunSuccessEventHandler OnStunSuccess { add { Events.add_OnStunSuccess(value); } remove { Events.remove_OnStunSuccess(value); } }
        public event _ISIPClientCtlEvents_OnStunFailureEventHandler OnStunFailure { add { Events.add_OnStunFailure(value); } remove { Events.remove_OnStunFailure(value); } }
        public event _ISIPClientCtlEvents_OnRegistrationSuccessEventHandler OnRegistrationSuccess { add { Events.add_OnRegistrationSuccess(value); } remove { Events.remove_OnRegistrationSuccess(value); } }
        public event _ISIPClientCtlEvents_OnRegistrationFailureEventHandler OnRegistrationFailure { add { Events.add_OnRegistrationFailure(value); } remove { Events.remove_OnRegistrationFailure(value); } }
        public event _ISIPClientCtlEvents_OnUnregistrationEventHandler OnUnregistration { add { Events.add_OnUnregistration(value); } remove { Events.remove_OnUnregistration(value); } }
        public event _ISIPClientCtlEvents_OnReregistrationEventHandler OnReregistration { add { Events.add_OnReregistration(value); } remove { Events.remove_OnReregistration(value); } }
        public event _ISIPClientCtlEvents_OnAlertingEventHandler OnAlerting { add { Events.add_OnAlerting(value); } remove { Events.remove_OnAlerting(value); } }
        public event _ISIPClientCtlEvents_OnConnectedEventHandler OnConnected { add { Events.add_OnConnected(value); } remove { Events.remove_OnConnected(value); } }
        public event _ISIPClientCtlEvents_OnRedirectSuccessEventHandler OnRedirectSuccess { add { Events.add_OnRedirectSuccess(value); } remove { Events.remove_OnRedirectSuccess(value); } }
        public event _ISIPClientCtlEvents_OnRedirectFailureEventHandler OnRedirectFailure { add { Events.add_OnRedirectFailure(value); } remove { Events.remove_OnRedirectFailure(value); } }
        public event _ISIPClientCtlEvents_OnDTMFEventHandler OnDTMF { add { Events.add_OnDTMF(value); } remove { Events.remove_OnDTMF(value); } }
        public event _ISIPClientCtlEvents_OnTerminatedLineEventHandler OnTerminatedLine { add { Events.add_OnTerminatedLine(value); } remove { Events.remove_OnTerminatedLine(value); } }
        public event _ISIPClientCtlEvents_OnConnectingLineEventHandler OnConnectingLine { add { Events.add_OnConnectingLine(value); } remove { Events.remove_OnConnectingLine(value); } }
        public event _ISIPClientCtlEvents_OnPlayfileStopEventHandler OnPlayfileStop { add { Events.add_OnPlayfileStop(value); } remove { Events.remove_OnPlayfileStop(value); } }
        public event _ISIPClientCtlEvents_OnHoldEventHandler OnHold { add { Events.add_OnHold(value); } remove { Events.remove_OnHold(value); } }
        public event _ISIPClientCtlEvents_OnRemoteHoldEventHandler OnRemoteHold { add { Events.add_OnRemoteHold(value); } remove { Events.remove_OnRemoteHold(value); } }
        public event _ISIPClientCtlEvents_OnPIMIncomingMessageEventHandler OnPIMIncomingMessage { add { Events.add_OnPIMIncomingMessage(value); } remove { Events.remove_OnPIMIncomingMessage(value); } }
        public event _ISIPClientCtlEvents_OnLocalMediaStartedEventHandler OnLocalMediaStarted { add { Events.add_OnLocalMediaStarted(value); } remove { Events.remove_OnLocalMediaStarted(value); } }
        public event _ISIPClientCtlEvents_OnLocalMediaStopedEventHandler OnLocalMediaStoped { add { Events.add_OnLocalMediaStoped(value); } remove { Events.remove_OnLocalMediaStoped(value); } }
        public event _ISIPClientCtlEvents_OnRemoteMediaStartedEventHandler OnRemoteMediaStarted { add { Events.add_OnRemoteMediaStarted(value); } remove { Events.remove_OnRemoteMediaStarted(value); } }
        public event _ISIPClientCtlEvents_OnRemoteMediaStopedEventHandler OnRemoteMediaStoped { add { Events.add_OnRemoteMediaStoped(value); } remove { Events.remove_OnRemoteMediaStoped(value); } }
        public event _ISIPClientCtlEvents_OnOutgoingSipRequestEventHandler OnOutgoingSipRequest { add { Events.add_OnOutgoingSipRequest(value); } remove { Events.remove_OnOutgoingSipRequest(value); } }
        public event _ISIPClientCtlEvents_OnOutgoingSipResponseEventHandler OnOutgoingSipResponse { add { Events.add_OnOutgoingSipResponse(value); } remove { Events.remove_OnOutgoingSipResponse(value); } }
        public event _ISIPClientCtlEvents_OnIncomingSipRequestEventHandler OnIncomingSipRequest { add { Events.add_OnIncomingSipRequest(value); } remove { Events.remove_OnIncomingSipRequest(value); } }
        public event _ISIPClientCtlEvents_OnIncomingSipResponseEventHandler OnIncomingSipResponse { add { Events.add_OnIncomingSipResponse(value); } remove { Events.remove_OnIncomingSipResponse(value); } }

        #endregion

        #region initialize and transport

        /// <summary>
        /// Listens on sListenIP (empty: every address) at UDPPort, or at TCPPort when UDPPort is -1.
        /// </summary>
        public void Initialize(string sListenIP)
        {
            lock (sync)
            {
                if (IsInitialized)
                    Fail("Already initialized");
                IPAddress address = string.IsNullOrEmpty(sListenIP) ? IPAddress.Any : IPAddress.Parse(sListenIP);
                useTcp = UDPPort <= 0 && TCPPort > 0;
                localPort = useTcp ? TCPPort : UDPPort;
                localHost = address.Equals(IPAddress.Any) ? IPAddress.Loopback.ToString() : address.ToString();
                try
                {
                    if (useTcp)
                    {
                        tcpListener = new TcpListener(address, localPort);
                        tcpListener.Start();
                        StartThread(AcceptLoop);
                    }
                    else
                    {
                        udp = new Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp);
                        udp.Bind(new IPEndPoint(address, localPort));
                        StartThread(ReceiveLoop);
                    }
                }
                catch (SocketException ex)
                {
                    CloseTransport();
                    Fail("Cannot listen on " + address + ":" + localPort + ": " + ex.Message);
                }
                lines = NewLines(MaxPhoneLines);
                IsInitialized = true;
            }
        }

        public void Shutdown()
        {
            lock (sync)
            {
                if (!IsInitialized)
                    return;
                // The calls end at the other side too; this side raises no events for them.
                silent = true;
                for (int n = 0; n < lines.Length; n++)
                    Hangup(n);
                silent = false;
                IsInitialized = false;
                DisableKeepAlive();
                foreach (var tx in transactions.Values)
                    tx.Timer.Dispose();
                transactions.Clear();
                StopAllPlayback();
                CloseTransport();
                lines = NewLines(MaxPhoneLines);
            }
        }

        void CloseTransport()
        {
            if (udp != null)
                udp.Close();
            if (tcpListener != null)
                tcpListener.Stop();
            foreach (var c in tcpConnections.Values)
                c.Close();
            tcpConnections.Clear();
            udp = null;
            tcpListener = null;
        }

        static void StartThread(ThreadStart loop)
        {
            new Thread(loop) { IsBackground = true }.Start();
        }

        void ReceiveLoop()
        {
            Socket socket = udp;
            var buffer = new byte[65536];
            while (true)
            {
                EndPoint from = new IPEndPoint(IPAddress.Any, 0);
                int n;
                try
                {
                    n = socket.ReceiveFrom(buffer, ref from);
                }
                catch (SocketException ex)
                {
                    if (ex.SocketErrorCode == SocketError.ConnectionReset)
                        continue;
                    return;
                }
                catch (ObjectDisposedException)
                {
                    return;
                }
                Received(Encoding.UTF8.GetString(buffer, 0, n), (IPEndPoint)from);
            }
        }

        void AcceptLoop()
        {
            TcpListener listener = tcpListener;
            while (true)
            {
                TcpClient client;
                try
                {
                    client = listener.AcceptTcpClient();
                }
                catch (Exception)
                {
                    return;
                }
                lock (sync)
                    tcpConnections[client.Client.RemoteEndPoint.ToString()] = client;
                StartThread(() => ReadLoop(client));
            }
        }

        /// <summary>
        /// Reads SIP messages from a TCP stream: the headers up to a blank line, then
        /// Content-Length bytes of body.
        /// </summary>
        void ReadLoop(TcpClient client)
        {
            var from = (IPEndPoint)client.Client.RemoteEndPoint;
            var data = new List<byte>();
            var buffer = new byte[65536];
            try
            {
                NetworkStream stream = client.GetStream();
                while (true)
                {
                    int n = stream.Read(buffer, 0, buffer.Length);
                    if (n <= 0)
                        break;
                    for (int i = 0; i < n; i++)
                        data.Add(buffer[i]);
                    while (true)
                    {
                        while (data.Count > 0 && (data[0] == '\r' || data[0] == '\n'))
                            data.RemoveAt(0);
                        string text = Encoding.UTF8.GetString(data.ToArray());
                        int end = text.IndexOf("\r\n\r\n", StringComparison.Ordinal);
                        if (end < 0)
                            break;
                        int headBytes = Encoding.UTF8.GetByteCount(text.Substring(0, end + 4));
                        string length = SipMessage.Parse(text.Substring(0, end + 4))["Content-Length"];
                        int total = headBytes + (length == null ? 0 : int.Parse(length));
                        if (data.Count < total)
                            break;
                        string message = Encoding.UTF8.GetString(data.GetRange(0, total).ToArray());
                        data.RemoveRange(0, total);
                        Received(message, from);
                    }
                }
            }
            catch (Exception)
            {
            }
            lock (sync)
                tcpConnections.Remove(from.ToString());
            client.Close();
        }

        void Received(string text, IPEndPoint from)
        {
            try
            {
                SipMessage message = SipMessage.Parse(text);
                string raw = text;
                string address = from.Address.ToString();
                if (message.IsRequest)
                    Raise(s => s.OnIncomingSipRequest(address, from.Port, ref raw));
                else
                    Raise(s => s.OnIncomingSipResponse(address, from.Port, ref raw));
                lock (sync)
                {
                    if (!IsInitialized)
                        return;
                    if (message.IsRequest)
                        HandleRequest(message, from);
                    else
                        HandleResponse(message);
                }
            }
            catch (Exception ex)
            {
                LastError = ex.Message;
            }
        }

        /// <summary>
        /// Sends a message to an endpoint over the transport in use, and tells the sinks.
        /// </summary>
        void Send(SipMessage message, IPEndPoint to)
        {
            string text = message.ToString();
            byte[] bytes = Encoding.UTF8.GetBytes(text);
            string address = to.Address.ToString();
            if (message.IsRequest)
                Raise(s => s.OnOutgoingSipRequest(address, to.Port, ref text));
            else
                Raise(s => s.OnOutgoingSipResponse(address, to.Port, ref text));
            SendBytes(bytes, to);
        }

        void SendBytes(byte[] bytes, IPEndPoint to)
        {
            try
            {
                if (!useTcp)
                {
                    udp.SendTo(bytes, to);
                    return;
                }
                TcpClient client;
                if (!tcpConnections.TryGetValue(to.ToString(), out client))
                {
                    client = new TcpClient();
                    client.Connect(to);
                    tcpConnections[to.ToString()] = client;
                    StartThread(() => ReadLoop(client));
                }
                client.GetStream().Write(bytes, 0, bytes.Length);
            }
            catch (Exception ex)
            {
                LastError = ex.Message;
            }
        }

        /// <summary>The endpoint of "host[:port]" (port 5060 when none).</summary>
        static IPEndPoint Resolve(string hostPort)
        {
            SipUri uri = SipUri.Parse("sip:" + hostPort);
            IPAddress address;
            if (!IPAddress.TryParse(uri.Host, out address))
                address = Array.Find(Dns.GetHostAddresses(uri.Host), a => a.AddressFamily == AddressFamily.InterNetwork);
            return new IPEndPoint(address, uri.Port > 0 ? uri.Port : 5060);
        }

        /// <summary>Where a request to this URI goes: the outbound proxy if set, else its host.</summary>
        IPEndPoint NextHop(SipUri target)
        {
            return Resolve(string.IsNullOrEmpty(OutboundProxy) ? target.HostPort : OutboundProxy);
        }

        string Transport
        {
            get { return useTcp ? "TCP" : "UDP"; }
        }

        string ContactUri
        {
            get { return "sip:" + UserID + "@" + localHost + ":" + localPort + (useTcp ? ";transport=tcp" : ""); }
        }

        /// <summary>The domain of this account: the registration proxy, else the local address.</summary>
        string Domain
        {
            get { return string.IsNullOrEmpty(RegistrationProxy) ? localHost + ":" + localPort : RegistrationProxy; }
        }

        string NewToken()
        {
            return random.Next().ToString("x8") + random.Next().ToString("x8");
        }

        /// <summary>A new request with the headers every request carries.</summary>
        SipMessage NewRequest(string method, string uri, string from, string to, string callId, int cseq)
        {
            SipMessage m = SipMessage.Request(method, uri);
            m.Add("Via", "SIP/2.0/" + Transport + " " + localHost + ":" + localPort + ";branch=z9hG4bK" + NewToken() + ";rport");
            m.Add("Max-Forwards", "70");
            m.Add("From", from);
            m.Add("To", to);
            m.Add("Call-ID", callId);
            m.Add("CSeq", cseq + " " + method);
            m.Add("User-Agent", "SIP control stand-in");
            return m;
        }

        /// <summary>A response that copies the request's Via, From, To, Call-ID and CSeq.</summary>
        static SipMessage NewResponse(SipMessage request, int status, string reason, string toTag)
        {
            SipMessage m = SipMessage.Response(status, reason);
            foreach (var h in request.Headers)
                if (h.Key == "Via" || h.Key == "From" || h.Key == "Call-ID" || h.Key == "CSeq")
                    m.Add(h.Key, h.Value);
            string to = request["To"];
            if (toTag != null && SipMessage.Param(to, "tag") == null)
                to += ";tag=" + toTag;
            m.Add("To", to);
            return m;
        }

        void Fail(string message)
        {
            LastError = message;
            throw new InvalidOperationException(message);
        }

        void RequireInitialized()
        {
            if (!IsInitialized)
                Fail("The control is not initialized");
        }

        #endregion

        #region transactions

        sealed class Transaction
        {
            public Action<SipMessage> OnResponse;
            public Timer Timer;
        }

        readonly Dictionary<string, Transaction> transactions = new Dictionary<string, Transaction>();

        /// <summary>
        /// Sends a request; each response to it goes to onResponse, and null goes there when no
        /// response came in time.
        /// </summary>
        void SendRequest(SipMessage request, IPEndPoint to, Action<SipMessage> onResponse)
        {
            string key = request.Branch + " " + request.CSeqMethod;
            var tx = new Transaction { OnResponse = onResponse };
            tx.Timer = new Timer(_ =>
            {
                lock (sync)
                {
                    Transaction pending;
                    if (!transactions.TryGetValue(key, out pending) || pending != tx)
                        return;
                    transactions.Remove(key);
                    tx.OnResponse(null);
                }
            });
            transactions[key] = tx;
            Send(request, to);
            tx.Timer.Change(TransactionTimeout, Timeout.Infinite);
        }

        void HandleResponse(SipMessage response)
        {
            string key = response.Branch + " " + response.CSeqMethod;
            Transaction tx;
            if (!transactions.TryGetValue(key, out tx))
                return;
            if (response.Status >= 200)
            {
                transactions.Remove(key);
                tx.Timer.Dispose();
            }
            else
                tx.Timer.Change(Timeout.Infinite, Timeout.Infinite);
            tx.OnResponse(response);
        }

        #endregion

        #region registration

        string registerCallId;
        int registerCSeq;

        public void Register()
        {
            SendRegister(RegisterExpiration);
        }

        public void UnRegister()
        {
            SendRegister(0);
        }

        /// <summary>
        /// REGISTER to the registration proxy; Expires 0 unregisters.
        /// </summary>
        void SendRegister(int expires)
        {
            lock (sync)
            {
                RequireInitialized();
                if (string.IsNullOrEmpty(RegistrationProxy))
                {
                    // Nowhere to register: the registration fails, and calls still come in.
                    RegistrationResponseCode = 0;
                    RegistrationResponseText = LastError = "No registration proxy is set";
                    Raise(s => s.OnRegistrationFailure());
                    return;
                }
                if (registerCallId == null)
                    registerCallId = NewToken() + "@" + localHost;
                string aor = "<sip:" + UserID + "@" + RegistrationProxy + ">";
                string from = (DisplayName.Length > 0 ? "\"" + DisplayName + "\" " : "") + aor + ";tag=" + NewToken();
                SipMessage request = NewRequest("REGISTER", "sip:" + RegistrationProxy, from, aor, registerCallId, ++registerCSeq);
                request.Add("Contact", "<" + ContactUri + ">");
                request.Add("Expires", expires.ToString());
                SendRequest(request, NextHop(SipUri.Parse("sip:" + RegistrationProxy)), response =>
                {
                    if (response != null && response.Status < 200)
                        return;
                    RegistrationResponseCode = response == null ? 408 : response.Status;
                    RegistrationResponseText = response == null ? "Request Timeout" : response.Reason;
                    if (RegistrationResponseCode >= 300)
                        Raise(s => s.OnRegistrationFailure());
                    else if (expires > 0)
                        Raise(s => s.OnRegistrationSuccess());
                    else
                        Raise(s => s.OnUnregistration());
                });
            }
        }

        #endregion

        #region not part of the stand-in

        // The demos call none of these; they need the maker's web services and licensing.
        public void WebInitialize(string sListenIP, string sEncryptedSettings) { throw new NotSupportedException("WebInitialize is not part of the stand-in"); }
        public void SetLicenseKey(string sCustomerID, string sLicenseKey) { throw new NotSupportedException("SetLicenseKey is not part of the stand-in"); }
        public void SetWebLicense(string sCustomerID, string sWebKey) { throw new NotSupportedException("SetWebLicense is not part of the stand-in"); }
        public string EncryptSipSettings(string sCustomerID, string sWebKey, string sRealm, string sOutboundProxy, string sRegistrationProxy, string sUserId, string sLoginId, string sPassword) { throw new NotSupportedException("EncryptSipSettings is not part of the stand-in"); }
        public void StoreConfiguration(string sFilePath) { throw new NotSupportedException("StoreConfiguration is not part of the stand-in"); }
        public void LoadConfiguration(string sFilePath) { throw new NotSupportedException("LoadConfiguration is not part of the stand-in"); }

        #endregion
    }
}
