// Part of the stand-in for the native SIP control (see SIPClientCtlClass.cs): a SIP request or
// response as text, and the SIP URI forms the control takes and gives.
using System;
using System.Collections.Generic;
using System.Text;

namespace SIPActiveXLib
{
    /// <summary>
    /// A SIP message: first line, headers in their order, body. Compact header names are read
    /// under their full names.
    /// </summary>
    sealed class SipMessage
    {
        public string Method, Uri, Reason;
        public int Status;
        public readonly List<KeyValuePair<string, string>> Headers = new List<KeyValuePair<string, string>>();
        public string Body = "";

        public bool IsRequest { get { return Method != null; } }

        /// <summary>
        /// Compact forms not in this table, such as e (Content-Encoding) and k (Supported) from RFC
        /// 3261, keep their one-letter names, so a lookup by the full name does not find them.
        /// </summary>
        static readonly Dictionary<string, string> Compact = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase)
        {
            { "v", "Via" }, { "f", "From" }, { "t", "To" }, { "i", "Call-ID" }, { "m", "Contact" },
            { "l", "Content-Length" }, { "c", "Content-Type" }, { "r", "Refer-To" }, { "s", "Subject" }
        };

        public static SipMessage Request(string method, string uri)
        {
            return new SipMessage { Method = method, Uri = uri };
        }

        public static SipMessage Response(int status, string reason)
        {
            return new SipMessage { Status = status, Reason = reason };
        }

        /// <summary>The first value of a header, or null.</summary>
        public string this[string name]
        {
            get
            {
                foreach (var h in Headers)
                    if (string.Equals(h.Key, name, StringComparison.OrdinalIgnoreCase))
                        return h.Value;
                return null;
            }
            set
            {
                Headers.RemoveAll(h => string.Equals(h.Key, name, StringComparison.OrdinalIgnoreCase));
                if (value != null)
                    Headers.Add(new KeyValuePair<string, string>(name, value));
            }
        }

        public void Add(string name, string value)
        {
            Headers.Add(new KeyValuePair<string, string>(name, value));
        }

        public string CSeqMethod
        {
            get { string c = this["CSeq"] ?? ""; return c.Substring(c.IndexOf(' ') + 1).Trim(); }
        }

        public int CSeqNumber
        {
            get { string c = (this["CSeq"] ?? "0").Trim(); return int.Parse(c.Split(' ')[0]); }
        }

        /// <summary>The branch of the top Via.</summary>
        public string Branch
        {
            get { return Param(this["Via"], "branch"); }
        }

        /// <summary>A ;name=value parameter of a header value, or null.</summary>
        public static string Param(string value, string name)
        {
            if (value == null)
                return null;
            int gt = value.LastIndexOf('>');
            foreach (string part in value.Substring(gt + 1).Split(';'))
            {
                string[] kv = part.Split(new[] { '=' }, 2);
                if (kv.Length == 2 && kv[0].Trim().Equals(name, StringComparison.OrdinalIgnoreCase))
                    return kv[1].Trim();
            }
            return null;
        }

        public static SipMessage Parse(string text)
        {
            int end = text.IndexOf("\r\n\r\n", StringComparison.Ordinal);
            string head = end < 0 ? text : text.Substring(0, end);
            var m = new SipMessage();
            m.Body = end < 0 ? "" : text.Substring(end + 4);
            string[] lines = head.Split(new[] { "\r\n" }, StringSplitOptions.None);
            string[] first = lines[0].Split(new[] { ' ' }, 3);
            if (first.Length < 3)
                throw new FormatException("Not a SIP message: " + lines[0]);
            if (first[0].StartsWith("SIP/", StringComparison.Ordinal))
            {
                m.Status = int.Parse(first[1]);
                m.Reason = first[2];
            }
            else
            {
                m.Method = first[0];
                m.Uri = first[1];
            }
            for (int i = 1; i < lines.Length; i++)
            {
                if (lines[i].Length == 0)
                    continue;
                if ((lines[i][0] == ' ' || lines[i][0] == '\t') && m.Headers.Count > 0)
                {
                    var last = m.Headers[m.Headers.Count - 1];
                    m.Headers[m.Headers.Count - 1] = new KeyValuePair<string, string>(last.Key, last.Value + " " + lines[i].Trim());
                    continue;
                }
                int colon = lines[i].IndexOf(':');
                // A header line with no colon is skipped, and the parse carries on.
                if (colon < 0)
                    continue;
                string name = lines[i].Substring(0, colon).Trim();
                string full;
                m.Add(Compact.TryGetValue(name, out full) ? full : name, lines[i].Substring(colon + 1).Trim());
            }
            string length = m["Content-Length"];
            if (length != null)
            {
                byte[] body = Encoding.UTF8.GetBytes(m.Body);
                // Content-Length counts UTF-8 bytes. A longer body is cut to that many bytes, and
                // a shorter one is kept whole instead of being discarded as RFC 3261 requires over
                // UDP. Example: a length of 3 over the body "abcd" keeps "abc".
                int n = Math.Min(int.Parse(length), body.Length);
                m.Body = Encoding.UTF8.GetString(body, 0, n);
            }
            return m;
        }

        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.Append(IsRequest ? Method + " " + Uri + " SIP/2.0" : "SIP/2.0 " + Status + " " + Reason).Append("\r\n");
            foreach (var h in Headers)
                if (!h.Key.Equals("Content-Length", StringComparison.OrdinalIgnoreCase))
                    sb.Append(h.Key).Append(": ").Append(h.Value).Append("\r\n");
            // Any Content-Length header a caller set is dropped above and written here as the
            // UTF-8 byte count of Body, so the length on the wire always matches the body.
            sb.Append("Content-Length: ").Append(Encoding.UTF8.GetByteCount(Body)).Append("\r\n\r\n");
            return sb.Append(Body).ToString();
        }
    }

    /// <summary>
    /// A SIP URI in the forms the demos give and show: `"Name" &lt;sip:user@host:port;p&gt;`,
    /// `sip:user@host`, `user@host:port`, or a bare user name.
    /// </summary>
    sealed class SipUri
    {
        public string DisplayName = "", User = "", Host = "";
        public int Port;

        public static SipUri Parse(string text)
        {
            var u = new SipUri();
            string s = (text ?? "").Trim();
            int lt = s.IndexOf('<');
            if (lt >= 0)
            {
                u.DisplayName = s.Substring(0, lt).Trim().Trim('"');
                int gt = s.IndexOf('>', lt);
                s = gt < 0 ? s.Substring(lt + 1) : s.Substring(lt + 1, gt - lt - 1);
            }
            else
            {
                int semi = s.IndexOf(';');
                if (semi >= 0 && s.IndexOf('@') < semi)
                    s = s.Substring(0, semi);
            }
            if (s.StartsWith("sip:", StringComparison.OrdinalIgnoreCase))
                s = s.Substring(4);
            else if (s.StartsWith("sips:", StringComparison.OrdinalIgnoreCase))
                s = s.Substring(5);
            int cut = s.IndexOfAny(new[] { ';', '?' });
            if (cut >= 0)
                s = s.Substring(0, cut);
            int at = s.LastIndexOf('@');
            string hostPort = s;
            if (at >= 0)
            {
                u.User = s.Substring(0, at);
                hostPort = s.Substring(at + 1);
            }
            else if (lt < 0 && !text.Contains(":") && !s.Contains("."))
            {
                u.User = s;
                hostPort = "";
            }
            int colon = hostPort.LastIndexOf(':');
            if (colon >= 0)
            {
                int.TryParse(hostPort.Substring(colon + 1), out u.Port);
                hostPort = hostPort.Substring(0, colon);
            }
            u.Host = hostPort;
            return u;
        }

        public string HostPort
        {
            get { return Port > 0 ? Host + ":" + Port : Host; }
        }

        public override string ToString()
        {
            return "sip:" + (User.Length > 0 ? User + "@" : "") + HostPort;
        }
    }
}
