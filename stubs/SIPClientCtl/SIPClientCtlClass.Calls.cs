// Part of the stand-in for the native SIP control (see SIPClientCtlClass.cs): phone lines, calls
// and the requests within them, pager messages.
using System;
using System.Net;
using System.Text.RegularExpressions;
using System.Threading;

namespace SIPActiveXLib
{
    public partial class SIPClientCtlClass
    {
        /// <summary>A phone line and the call (dialog) on it.</summary>
        sealed class Line
        {
            public CallState State;
            public bool Incoming;
            /// <summary>The remote party as events and get_RemoteURI give it.</summary>
            public string RemoteURI = "";
            public string CallId, LocalTag, RemoteTag;
            /// <summary>The From and To values of this side's requests, without tags.</summary>
            public string LocalParty, RemoteParty;
            /// <summary>Where requests within the call go: the remote Contact.</summary>
            public SipUri RemoteTarget;
            public int CSeq;
            /// <summary>The INVITE that opened the call, and where it came from or went to.</summary>
            public SipMessage Invite;
            public IPEndPoint InviteHop;
            public int Codec = -1;
            public int ResponseCode;
            public string ResponseText = "";
        }

        Line[] lines = new Line[0];
        int maxPhoneLines;

        static Line[] NewLines(int count)
        {
            var result = new Line[count];
            for (int i = 0; i < count; i++)
                result[i] = new Line();
            return result;
        }

        public int MaxPhoneLines
        {
            get { return maxPhoneLines; }
            set
            {
                lock (sync)
                {
                    maxPhoneLines = value;
                    if (!IsInitialized)
                        lines = NewLines(value);
                }
            }
        }

        Line LineAt(int n)
        {
            if (n < 0 || n >= lines.Length)
                Fail("There is no line " + n);
            return lines[n];
        }

        /// <summary>The selected line, which must be in one of the given states.</summary>
        Line Selected(string what, params CallState[] states)
        {
            RequireInitialized();
            Line line = LineAt(PhoneLine);
            if (Array.IndexOf(states, line.State) < 0)
                Fail("Line " + PhoneLine + " has no " + what);
            return line;
        }

        static readonly CallState[] InCall = { CallState.Lcs_Connected, CallState.Lcs_Hold, CallState.Lcs_RemoteHold, CallState.Lcs_InConference };

        public CallState get_CallState(int nLine) { lock (sync) return LineAt(nLine).State; }
        public string get_RemoteURI(int nLine) { lock (sync) return LineAt(nLine).RemoteURI; }
        public int get_LineResponseCode(int nLine) { lock (sync) return LineAt(nLine).ResponseCode; }
        public string get_LineResponseText(int nLine) { lock (sync) return LineAt(nLine).ResponseText; }

        /// <summary>
        /// A URI as the demos type it: "bob@host:port", "sip:bob@host", or "bob" for bob at this
        /// account's domain.
        /// </summary>
        SipUri Target(string text)
        {
            if (string.IsNullOrWhiteSpace(text))
                Fail("No SIP URI is given");
            SipUri uri = SipUri.Parse(text);
            return uri.Host.Length > 0 ? uri : SipUri.Parse("sip:" + uri.User + "@" + Domain);
        }

        static string StripTag(string value)
        {
            return Regex.Replace(value, @";\s*tag=[^;]*", "");
        }

        int FindLine(SipMessage request)
        {
            string callId = request["Call-ID"], toTag = SipMessage.Param(request["To"], "tag");
            return Array.FindIndex(lines, l => l.State != CallState.Lcs_Free && l.CallId == callId && (toTag == null ? l.Incoming : l.LocalTag == toTag));
        }

        /// <summary>A request within the call on a line.</summary>
        SipMessage InDialog(Line line, string method, int cseq)
        {
            SipMessage m = NewRequest(method, line.RemoteTarget.ToString(), line.LocalParty + ";tag=" + line.LocalTag, line.RemoteParty + ";tag=" + line.RemoteTag, line.CallId, cseq);
            m.Add("Contact", "<" + ContactUri + ">");
            return m;
        }

        void SendInDialog(Line line, string method, Action<SipMessage> onResponse)
        {
            SendRequest(InDialog(line, method, ++line.CSeq), NextHop(line.RemoteTarget), onResponse);
        }

        void Respond(SipMessage request, IPEndPoint to, int status, string reason)
        {
            Send(NewResponse(request, status, reason, NewToken()), to);
        }

        /// <summary>Frees a line and tells the sinks the call on it has ended.</summary>
        void Terminate(int n, int code, string reason)
        {
            Line line = lines[n];
            if (line.State == CallState.Lcs_Free)
                return;
            StopPlayback(n, false);
            lines[n] = new Line { ResponseCode = code, ResponseText = reason };
            string uri = line.RemoteURI;
            if (line.Codec >= 0)
            {
                Raise(s => s.OnLocalMediaStoped(uri, n));
                Raise(s => s.OnRemoteMediaStoped(uri, n));
            }
            Raise(s => s.OnTerminatedLine(uri, n));
        }

        void Connected(int n)
        {
            Line line = lines[n];
            line.State = CallState.Lcs_Connected;
            string uri = line.RemoteURI;
            Raise(s => s.OnConnected(uri, n));
            Raise(s => s.OnLocalMediaStarted(uri, n));
            Raise(s => s.OnRemoteMediaStarted(uri, n));
        }

        #region outgoing calls

        public void Connect(string sRemoteURI)
        {
            lock (sync)
            {
                Selected("free line", CallState.Lcs_Free);
                Call(PhoneLine, Target(sRemoteURI));
            }
        }

        /// <summary>Sends an INVITE with an offer of the selected codecs from line n.</summary>
        void Call(int n, SipUri target)
        {
            var line = new Line
            {
                State = CallState.Lcs_Ringing,
                CallId = NewToken() + "@" + localHost,
                LocalTag = NewToken(),
                RemoteURI = target.ToString(),
                RemoteTarget = target,
                LocalParty = (DisplayName.Length > 0 ? "\"" + DisplayName + "\" " : "") + "<sip:" + UserID + "@" + Domain + ">",
                RemoteParty = "<" + target + ">",
                CSeq = 1,
                InviteHop = NextHop(target)
            };
            lines[n] = line;
            line.Invite = NewRequest("INVITE", target.ToString(), line.LocalParty + ";tag=" + line.LocalTag, line.RemoteParty, line.CallId, line.CSeq);
            line.Invite.Add("Contact", "<" + ContactUri + ">");
            line.Invite.Add("Content-Type", "application/sdp");
            line.Invite.Body = Sdp(n, -1, "sendrecv");
            SendRequest(line.Invite, line.InviteHop, r => InviteResponse(n, line, r));
        }

        void InviteResponse(int n, Line line, SipMessage response)
        {
            bool current = lines[n] == line;
            if (response != null && response.Status >= 300)
                AckFailure(line, response);
            if (response != null && response.Status >= 200 && response.Status < 300)
            {
                line.RemoteTag = SipMessage.Param(response["To"], "tag");
                line.RemoteParty = StripTag(response["To"]);
                if (response["Contact"] != null)
                    line.RemoteTarget = SipUri.Parse(response["Contact"]);
                Send(InDialog(line, "ACK", line.CSeq), NextHop(line.RemoteTarget));
                if (!current)
                    SendInDialog(line, "BYE", r => { });
            }
            if (!current)
                return;
            if (response == null)
                Terminate(n, 408, "Request Timeout");
            else if (response.Status == 180 || response.Status == 183)
            {
                string uri = line.RemoteURI;
                Raise(s => s.OnAlerting(uri, n));
            }
            else if (response.Status >= 300 && response.Status < 400 && response["Contact"] != null)
                Call(n, SipUri.Parse(response["Contact"]));
            else if (response.Status >= 300)
                Terminate(n, response.Status, response.Reason);
            else if (response.Status >= 200)
            {
                line.ResponseCode = response.Status;
                line.ResponseText = response.Reason;
                line.Codec = Negotiate(response.Body);
                Connected(n);
            }
        }

        /// <summary>The ACK of a failed INVITE: its branch, to where the INVITE went.</summary>
        void AckFailure(Line line, SipMessage response)
        {
            SipMessage ack = SipMessage.Request("ACK", line.Invite.Uri);
            foreach (string name in new[] { "Via", "Max-Forwards", "From", "Call-ID" })
                ack.Add(name, line.Invite[name]);
            ack.Add("To", response["To"]);
            ack.Add("CSeq", line.Invite.CSeqNumber + " ACK");
            Send(ack, line.InviteHop);
        }

        /// <summary>
        /// Ends the call on the selected line: CANCEL while it rings out, a decline while it rings
        /// in, else BYE.
        /// </summary>
        public void Disconnect()
        {
            lock (sync)
            {
                Selected("call", CallState.Lcs_Waiting, CallState.Lcs_Ringing, CallState.Lcs_Connected, CallState.Lcs_Hold, CallState.Lcs_RemoteHold, CallState.Lcs_InConference);
                Hangup(PhoneLine);
            }
        }

        void Hangup(int n)
        {
            Line line = lines[n];
            if (line.State == CallState.Lcs_Ringing)
            {
                SipMessage cancel = SipMessage.Request("CANCEL", line.Invite.Uri);
                foreach (string name in new[] { "Via", "Max-Forwards", "From", "To", "Call-ID" })
                    cancel.Add(name, line.Invite[name]);
                cancel.Add("CSeq", line.Invite.CSeqNumber + " CANCEL");
                SendRequest(cancel, line.InviteHop, r => { });
                Terminate(n, 487, "Request Terminated");
            }
            else if (line.State == CallState.Lcs_Waiting)
            {
                Send(NewResponse(line.Invite, 603, "Decline", line.LocalTag), line.InviteHop);
                Terminate(n, 603, "Decline");
            }
            else if (line.State != CallState.Lcs_Free)
            {
                SendInDialog(line, "BYE", r => { });
                Terminate(n, line.ResponseCode, line.ResponseText);
            }
        }

        #endregion

        #region incoming calls

        void HandleRequest(SipMessage request, IPEndPoint from)
        {
            int n = FindLine(request);
            if (request.Method == "INVITE" && SipMessage.Param(request["To"], "tag") == null)
            {
                if (n < 0)
                    Incoming(request, from);
                return;
            }
            if (request.Method == "MESSAGE")
            {
                Respond(request, from, 200, "OK");
                string source = SipUri.Parse(request["From"]).ToString(), target = SipUri.Parse(request["To"]).ToString(), text = request.Body;
                Raise(s => s.OnPIMIncomingMessage(source, target, text));
                return;
            }
            if (request.Method == "ACK")
                return;
            if (request.Method == "OPTIONS" || request.Method == "NOTIFY")
            {
                Respond(request, from, 200, "OK");
                return;
            }
            if (n < 0)
            {
                Respond(request, from, 481, "Call/Transaction Does Not Exist");
                return;
            }
            Line line = lines[n];
            string uri = line.RemoteURI;
            switch (request.Method)
            {
                case "CANCEL":
                    Respond(request, from, 200, "OK");
                    if (line.State == CallState.Lcs_Waiting)
                    {
                        Send(NewResponse(line.Invite, 487, "Request Terminated", line.LocalTag), line.InviteHop);
                        Terminate(n, 487, "Request Terminated");
                    }
                    break;
                case "BYE":
                    Respond(request, from, 200, "OK");
                    Terminate(n, line.ResponseCode, line.ResponseText);
                    break;
                case "INVITE":
                    Reinvite(n, request, from);
                    break;
                case "INFO":
                    Respond(request, from, 200, "OK");
                    Match signal = Regex.Match(request.Body, @"Signal\s*=\s*([0-9*#A-D])", RegexOptions.IgnoreCase);
                    if (signal.Success)
                    {
                        int code = "0123456789*#ABCD".IndexOf(char.ToUpperInvariant(signal.Groups[1].Value[0]));
                        Raise(s => s.OnDTMF(uri, n, code));
                    }
                    break;
                case "REFER":
                    Respond(request, from, 202, "Accepted");
                    SendInDialog(line, "BYE", r => { });
                    Terminate(n, 202, "Accepted");
                    Call(n, SipUri.Parse(request["Refer-To"]));
                    break;
                default:
                    Respond(request, from, 501, "Not Implemented");
                    break;
            }
        }

        /// <summary>
        /// A new INVITE: refused while DND is on, redirected to ForwardURI when set, else it rings
        /// on the first free line.
        /// </summary>
        void Incoming(SipMessage invite, IPEndPoint from)
        {
            int n = Array.FindIndex(lines, l => l.State == CallState.Lcs_Free);
            if (DndEnabled || n < 0)
            {
                Respond(invite, from, 486, "Busy Here");
                return;
            }
            if (!string.IsNullOrWhiteSpace(ForwardURI))
            {
                SipMessage redirect = NewResponse(invite, 302, "Moved Temporarily", NewToken());
                redirect.Add("Contact", "<" + Target(ForwardURI) + ">");
                Send(redirect, from);
                return;
            }
            SipUri caller = SipUri.Parse(invite["From"]);
            var line = new Line
            {
                State = CallState.Lcs_Waiting,
                Incoming = true,
                RemoteURI = caller.ToString(),
                CallId = invite["Call-ID"],
                LocalTag = NewToken(),
                RemoteTag = SipMessage.Param(invite["From"], "tag"),
                LocalParty = StripTag(invite["To"]),
                RemoteParty = StripTag(invite["From"]),
                RemoteTarget = invite["Contact"] != null ? SipUri.Parse(invite["Contact"]) : caller,
                Invite = invite,
                InviteHop = from
            };
            lines[n] = line;
            SipMessage ringing = NewResponse(invite, 180, "Ringing", line.LocalTag);
            ringing.Add("Contact", "<" + ContactUri + ">");
            Send(ringing, from);
            string uri = line.RemoteURI;
            Raise(s => s.OnConnectingLine(uri, n));
        }

        /// <summary>Answers the call ringing on the selected line with the negotiated codec.</summary>
        public void AcceptCall()
        {
            lock (sync)
            {
                Line line = Selected("incoming call", CallState.Lcs_Waiting);
                int n = PhoneLine;
                int codec = Negotiate(line.Invite.Body);
                if (codec < 0)
                {
                    Send(NewResponse(line.Invite, 488, "Not Acceptable Here", line.LocalTag), line.InviteHop);
                    Terminate(n, 488, "Not Acceptable Here");
                    return;
                }
                SipMessage ok = NewResponse(line.Invite, 200, "OK", line.LocalTag);
                ok.Add("Contact", "<" + ContactUri + ">");
                ok.Add("Content-Type", "application/sdp");
                ok.Body = Sdp(n, codec, "sendrecv");
                Send(ok, line.InviteHop);
                line.Codec = codec;
                line.ResponseCode = 200;
                line.ResponseText = "OK";
                Connected(n);
            }
        }

        /// <summary>A re-INVITE: sendonly or inactive media holds this side, sendrecv resumes it.</summary>
        void Reinvite(int n, SipMessage request, IPEndPoint from)
        {
            Line line = lines[n];
            string direction = Direction(request.Body);
            bool held = direction == "sendonly" || direction == "inactive";
            SipMessage ok = NewResponse(request, 200, "OK", null);
            ok.Add("Contact", "<" + ContactUri + ">");
            ok.Add("Content-Type", "application/sdp");
            ok.Body = Sdp(n, line.Codec, direction == "sendonly" ? "recvonly" : direction == "inactive" ? "inactive" : "sendrecv");
            Send(ok, from);
            string uri = line.RemoteURI;
            if (held && line.State != CallState.Lcs_RemoteHold)
            {
                line.State = CallState.Lcs_RemoteHold;
                Raise(s => s.OnRemoteHold(uri, n));
            }
            else if (!held && line.State == CallState.Lcs_RemoteHold)
                Connected(n);
        }

        #endregion

        #region within a call

        public void Hold()
        {
            lock (sync)
                Reoffer(Selected("call to hold", CallState.Lcs_Connected, CallState.Lcs_InConference), "sendonly", CallState.Lcs_Hold);
        }

        /// <summary>Resumes a call held here; a call held by the other side stays as it is.</summary>
        public void Unhold()
        {
            lock (sync)
            {
                Line line = Selected("held call", CallState.Lcs_Hold, CallState.Lcs_RemoteHold);
                if (line.State == CallState.Lcs_Hold)
                    Reoffer(line, "sendrecv", CallState.Lcs_Connected);
            }
        }

        /// <summary>A re-INVITE with the given direction; its 200 puts the line into state.</summary>
        void Reoffer(Line line, string direction, CallState state)
        {
            int n = PhoneLine;
            SipMessage invite = InDialog(line, "INVITE", ++line.CSeq);
            invite.Add("Content-Type", "application/sdp");
            invite.Body = Sdp(n, line.Codec, direction);
            SendRequest(invite, NextHop(line.RemoteTarget), r =>
            {
                if (r == null || r.Status < 200 || lines[n] != line)
                    return;
                if (r.Status >= 300)
                {
                    SipMessage ack = InDialog(line, "ACK", invite.CSeqNumber);
                    ack["Via"] = invite["Via"];
                    Send(ack, NextHop(line.RemoteTarget));
                    return;
                }
                Send(InDialog(line, "ACK", invite.CSeqNumber), NextHop(line.RemoteTarget));
                if (state == CallState.Lcs_Connected)
                    Connected(n);
                else
                {
                    line.State = state;
                    string uri = line.RemoteURI;
                    Raise(s => s.OnHold(uri, n));
                }
            });
        }

        /// <summary>Sends a digit (0-9, *, #, A-D) as an INFO request.</summary>
        public void SendDTMF(string sDigit)
        {
            lock (sync)
            {
                Line line = Selected("call", InCall);
                SipMessage info = InDialog(line, "INFO", ++line.CSeq);
                info.Add("Content-Type", "application/dtmf-relay");
                info.Body = "Signal=" + sDigit + "\r\nDuration=160\r\n";
                SendRequest(info, NextHop(line.RemoteTarget), r => { });
            }
        }

        /// <summary>Asks the party on the selected line (REFER) to call the destination.</summary>
        public void TransferCall(string sDestinationURI)
        {
            lock (sync)
                Refer(Selected("call", InCall), Target(sDestinationURI), null);
        }

        /// <summary>
        /// Asks the party on the selected line to call the party on the destination line, whose call
        /// with this side then ends.
        /// </summary>
        public void RedirectCall(int nDestinationLine)
        {
            lock (sync)
            {
                Line line = Selected("call", InCall);
                Line destination = LineAt(nDestinationLine);
                if (nDestinationLine == PhoneLine || Array.IndexOf(InCall, destination.State) < 0)
                    Fail("Line " + nDestinationLine + " has no call to transfer to");
                Refer(line, SipUri.Parse(destination.RemoteURI), () =>
                {
                    if (lines[nDestinationLine] != destination)
                        return;
                    SendInDialog(destination, "BYE", r => { });
                    Terminate(nDestinationLine, destination.ResponseCode, destination.ResponseText);
                });
            }
        }

        void Refer(Line line, SipUri target, Action onSuccess)
        {
            int n = PhoneLine;
            SipMessage refer = InDialog(line, "REFER", ++line.CSeq);
            refer.Add("Refer-To", "<" + target + ">");
            refer.Add("Referred-By", "<sip:" + UserID + "@" + Domain + ">");
            SendRequest(refer, NextHop(line.RemoteTarget), r =>
            {
                if (r != null && r.Status < 200)
                    return;
                if (r != null && r.Status < 300)
                {
                    Raise(s => s.OnRedirectSuccess(n));
                    if (onSuccess != null)
                        onSuccess();
                }
                else
                    Raise(s => s.OnRedirectFailure(n));
            });
        }

        public void ConferenceJoin()
        {
            lock (sync)
                Selected("call to join", CallState.Lcs_Connected, CallState.Lcs_Hold, CallState.Lcs_RemoteHold).State = CallState.Lcs_InConference;
        }

        public void ConferenceRemove()
        {
            lock (sync)
                Selected("call in the conference", CallState.Lcs_InConference).State = CallState.Lcs_Connected;
        }

        #endregion

        /// <summary>
        /// Sends a MESSAGE and waits for its final response; returns its status code and reason
        /// phrase on two lines.
        /// </summary>
        public string SendPagerMessage(string sDestinationURI, string sMessageText, string sSubject)
        {
            var done = new ManualResetEvent(false);
            SipMessage response = null;
            lock (sync)
            {
                RequireInitialized();
                SipUri target = Target(sDestinationURI);
                SipMessage message = NewRequest("MESSAGE", target.ToString(), "<sip:" + UserID + "@" + Domain + ">;tag=" + NewToken(), "<" + target + ">", NewToken() + "@" + localHost, 1);
                if (!string.IsNullOrEmpty(sSubject))
                    message.Add("Subject", sSubject);
                message.Add("Content-Type", "text/plain");
                message.Body = sMessageText ?? "";
                SendRequest(message, NextHop(target), r =>
                {
                    if (r != null && r.Status < 200)
                        return;
                    response = r;
                    done.Set();
                });
            }
            done.WaitOne();
            return response == null ? "408\r\nRequest Timeout" : response.Status + "\r\n" + response.Reason;
        }
    }
}
