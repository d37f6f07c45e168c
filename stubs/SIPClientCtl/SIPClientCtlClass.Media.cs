// Part of the stand-in for the native SIP control (see SIPClientCtlClass.cs): codecs and SDP, the
// audio device (a stand-in: one speaker, one microphone; playback timed by the WAV file's length,
// recording written as a WAV file of silence), STUN, keep-alive, URL helpers and local addresses.
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.NetworkInformation;
using System.Net.Sockets;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;

namespace SIPActiveXLib
{
    public partial class SIPClientCtlClass
    {
        #region codecs and SDP

        static readonly string[] CodecNames = { "PCMU", "PCMA", "GSM", "G722", "iLBC" };
        static readonly int[] PayloadTypes = { 0, 8, 3, 9, 97 };
        readonly bool[] codecSelected = { true, true, true, true, true };

        public int VoiceCodecCount { get { return CodecNames.Length; } }
        public string GetVoiceCodecName(int nCodecNo) { return CodecNames[nCodecNo]; }
        public void SelectVoiceCodec(int nCodecNo) { lock (sync) codecSelected[nCodecNo] = true; }
        public void DeselectVoiceCodec(int nCodecNo) { lock (sync) codecSelected[nCodecNo] = false; }
        public void SelectAllVoiceCodecs() { lock (sync) for (int i = 0; i < codecSelected.Length; i++) codecSelected[i] = true; }
        public void DeselectAllVoiceCodecs() { lock (sync) for (int i = 0; i < codecSelected.Length; i++) codecSelected[i] = false; }

        public string get_NegotiatedCodecName(int nLine)
        {
            lock (sync)
            {
                int codec = LineAt(nLine).Codec;
                return codec < 0 ? "" : CodecNames[codec];
            }
        }

        public int get_NegotiatedPayloadType(int nLine)
        {
            lock (sync)
            {
                int codec = LineAt(nLine).Codec;
                return codec < 0 ? -1 : PayloadTypes[codec];
            }
        }

        /// <summary>
        /// SDP of line n: an offer of every selected codec (codec -1), or an answer of one codec.
        /// </summary>
        string Sdp(int n, int codec, string direction)
        {
            var codecs = new List<int>();
            for (int i = 0; i < CodecNames.Length; i++)
                if (codec < 0 ? codecSelected[i] : i == codec)
                    codecs.Add(i);
            var sb = new StringBuilder();
            string session = random.Next().ToString();
            sb.Append("v=0\r\no=- " + session + " " + session + " IN IP4 " + localHost + "\r\ns=-\r\n");
            sb.Append("c=IN IP4 " + localHost + "\r\nt=0 0\r\nm=audio " + (RtpPortStart + 2 * n) + " RTP/AVP");
            foreach (int i in codecs)
                sb.Append(" " + PayloadTypes[i]);
            sb.Append("\r\n");
            foreach (int i in codecs)
                sb.Append("a=rtpmap:" + PayloadTypes[i] + " " + CodecNames[i] + "/8000\r\n");
            return sb.Append("a=" + direction + "\r\n").ToString();
        }

        /// <summary>The first codec of the SDP's audio line that is selected here, or -1.</summary>
        int Negotiate(string sdp)
        {
            Match media = Regex.Match(sdp ?? "", @"^m=audio \d+ \S+((?: \d+)*)", RegexOptions.Multiline);
            foreach (string format in media.Groups[1].Value.Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries))
            {
                Match map = Regex.Match(sdp, @"^a=rtpmap:" + format + @" ([^/\s]+)", RegexOptions.Multiline);
                for (int i = 0; i < CodecNames.Length; i++)
                {
                    bool same = map.Success ? map.Groups[1].Value.Equals(CodecNames[i], StringComparison.OrdinalIgnoreCase) : format == PayloadTypes[i].ToString();
                    if (same && codecSelected[i])
                        return i;
                }
            }
            return -1;
        }

        static string Direction(string sdp)
        {
            Match m = Regex.Match(sdp ?? "", @"^a=(sendrecv|sendonly|recvonly|inactive)", RegexOptions.Multiline);
            return m.Success ? m.Groups[1].Value : "sendrecv";
        }

        #endregion

        #region audio device

        static readonly string[] OutputDevices = { "Stand-in speaker" };
        static readonly string[] InputDevices = { "Stand-in microphone" };
        string outputDevice = OutputDevices[0], inputDevice = InputDevices[0];

        public int OutDevNum { get { return OutputDevices.Length; } }
        public int InDevNum { get { return InputDevices.Length; } }
        public string GetOutDevName(int nIndex) { return OutputDevices[nIndex]; }
        public string GetInDevName(int nIndex) { return InputDevices[nIndex]; }

        public string OutputDeviceName
        {
            get { return outputDevice; }
            set
            {
                if (Array.IndexOf(OutputDevices, value) < 0)
                    Fail("No output device " + value);
                outputDevice = value;
            }
        }

        public string InputDeviceName
        {
            get { return inputDevice; }
            set
            {
                if (Array.IndexOf(InputDevices, value) < 0)
                    Fail("No input device " + value);
                inputDevice = value;
            }
        }

        public int SpeakerVolume { get; set; } = 50;
        public int MicrophoneVolume { get; set; } = 50;
        public bool SpeakerMuted { get; set; }
        public bool MicrophoneMuted { get; set; }

        /// <summary>A WAV file playing on a line.</summary>
        sealed class Playback
        {
            public byte[] Data;
            public int DataStart, DataLength, SampleRate, Channels, Bits;
            public DateTime Start;
            public Timer Timer;
        }

        readonly Dictionary<int, Playback> playbacks = new Dictionary<int, Playback>();

        public bool IsPlaying { get { lock (sync) return playbacks.Count > 0; } }

        public void StartPlaying(string sFileName)
        {
            StartPlayingAtLine(sFileName, PhoneLine);
        }

        /// <summary>
        /// Plays a WAV file on a line; OnPlayfileStop comes when the file's length has played.
        /// </summary>
        public void StartPlayingAtLine(string sFileName, int nLineNo)
        {
            lock (sync)
            {
                RequireInitialized();
                LineAt(nLineNo);
                Playback p = ReadWave(sFileName);
                StopPlayback(nLineNo, false);
                int byteRate = p.SampleRate * p.Channels * p.Bits / 8;
                p.Timer = new Timer(_ =>
                {
                    lock (sync)
                    {
                        Playback current;
                        if (playbacks.TryGetValue(nLineNo, out current) && current == p)
                            StopPlayback(nLineNo, true);
                    }
                });
                playbacks[nLineNo] = p;
                p.Start = DateTime.Now;
                p.Timer.Change((long)p.DataLength * 1000 / byteRate, Timeout.Infinite);
            }
        }

        public void StopPlaying()
        {
            StopPlayingAtLine(PhoneLine);
        }

        public void StopPlayingAtLine(int nLineNo)
        {
            lock (sync)
                StopPlayback(nLineNo, true);
        }

        void StopPlayback(int n, bool raise)
        {
            Playback p;
            if (!playbacks.TryGetValue(n, out p))
                return;
            playbacks.Remove(n);
            p.Timer.Dispose();
            if (raise)
            {
                string uri = lines[n].RemoteURI;
                Raise(s => s.OnPlayfileStop(uri, n));
            }
        }

        void StopAllPlayback()
        {
            foreach (int n in new List<int>(playbacks.Keys))
                StopPlayback(n, false);
        }

        static Playback ReadWave(string path)
        {
            byte[] data = File.ReadAllBytes(path);
            if (data.Length < 12 || Encoding.ASCII.GetString(data, 0, 4) != "RIFF" || Encoding.ASCII.GetString(data, 8, 4) != "WAVE")
                throw new InvalidDataException(path + " is not a WAV file");
            var p = new Playback { Data = data, DataStart = -1 };
            for (int pos = 12; pos + 8 <= data.Length;)
            {
                string id = Encoding.ASCII.GetString(data, pos, 4);
                int length = BitConverter.ToInt32(data, pos + 4);
                if (id == "fmt ")
                {
                    p.Channels = BitConverter.ToInt16(data, pos + 10);
                    p.SampleRate = BitConverter.ToInt32(data, pos + 12);
                    p.Bits = BitConverter.ToInt16(data, pos + 22);
                }
                else if (id == "data")
                {
                    p.DataStart = pos + 8;
                    p.DataLength = Math.Min(length, data.Length - p.DataStart);
                    break;
                }
                pos += 8 + length + (length & 1);
            }
            if (p.DataStart < 0 || p.SampleRate <= 0 || p.Channels <= 0 || p.Bits <= 0)
                throw new InvalidDataException(path + " has no audio data");
            return p;
        }

        /// <summary>
        /// The loudest level (0 to 100) of what is playing now, over the last 20 ms of each file.
        /// </summary>
        double PlayingLevel()
        {
            double level = 0;
            lock (sync)
                foreach (Playback p in playbacks.Values)
                {
                    int frame = p.Channels * p.Bits / 8;
                    long end = (long)((DateTime.Now - p.Start).TotalSeconds * p.SampleRate) * frame;
                    long begin = Math.Max(0, end - p.SampleRate / 50 * frame);
                    end = Math.Min(end, p.DataLength);
                    double sum = 0;
                    int count = 0;
                    for (long i = begin; i + p.Bits / 8 <= end; i += p.Bits / 8, count++)
                    {
                        double v = p.Bits == 16 ? BitConverter.ToInt16(p.Data, p.DataStart + (int)i) / 32768.0 : (p.Data[p.DataStart + i] - 128) / 128.0;
                        sum += v * v;
                    }
                    if (count > 0)
                        level = Math.Max(level, Math.Sqrt(sum / count) * 100);
                }
            return level;
        }

        public double SpeakerEnergy { get { return SpeakerMuted ? 0 : PlayingLevel() * SpeakerVolume / 100; } }
        public double MicrophoneEnergy { get { return MicrophoneMuted ? 0 : PlayingLevel() * MicrophoneVolume / 100; } }

        string recordFile;
        DateTime recordStart;

        public void StartRecording(string sFileName)
        {
            lock (sync)
            {
                RequireInitialized();
                File.WriteAllBytes(sFileName, new byte[0]);
                recordFile = sFileName;
                recordStart = DateTime.Now;
            }
        }

        /// <summary>
        /// Writes the recording: 8 kHz 16-bit mono, as long as it ran. The stand-in device hears
        /// nothing, so it is silence.
        /// </summary>
        public void StopRecording()
        {
            lock (sync)
            {
                if (recordFile == null)
                    Fail("Nothing is being recorded");
                int dataLength = (int)((DateTime.Now - recordStart).TotalSeconds * 8000) * 2;
                using (var w = new BinaryWriter(File.Create(recordFile)))
                {
                    w.Write(Encoding.ASCII.GetBytes("RIFF"));
                    w.Write(36 + dataLength);
                    w.Write(Encoding.ASCII.GetBytes("WAVEfmt "));
                    w.Write(16);
                    w.Write((short)1);
                    w.Write((short)1);
                    w.Write(8000);
                    w.Write(16000);
                    w.Write((short)2);
                    w.Write((short)16);
                    w.Write(Encoding.ASCII.GetBytes("data"));
                    w.Write(dataLength);
                    w.Write(new byte[dataLength]);
                }
                recordFile = null;
            }
        }

        #endregion

        #region NAT

        public void EnableSTUN(string sServer, int nPort)
        {
            RequestBinding(sServer, nPort);
        }

        /// <summary>The TURN server is asked for a STUN binding too.</summary>
        public void EnableTURN(string sServer, int nPort, string sUsername, string sPassword)
        {
            RequestBinding(sServer, nPort);
        }

        // No binding is kept, so there is nothing to drop.
        public void DisableSTUN() { }
        public void DisableTURN() { }

        /// <summary>
        /// Sends a STUN Binding request (RFC 5389) to the server: a success response with the same
        /// transaction id gives OnStunSuccess, anything else or no answer OnStunFailure.
        /// </summary>
        void RequestBinding(string server, int port)
        {
            var request = new byte[20];
            request[1] = 1;
            new byte[] { 0x21, 0x12, 0xA4, 0x42 }.CopyTo(request, 4);
            lock (sync)
                for (int i = 8; i < 20; i++)
                    request[i] = (byte)random.Next(256);
            StartThread(() =>
            {
                bool success = false;
                try
                {
                    using (var client = new UdpClient())
                    {
                        client.Client.ReceiveTimeout = TransactionTimeout;
                        client.Send(request, request.Length, server, port);
                        IPEndPoint from = null;
                        byte[] response = client.Receive(ref from);
                        success = response.Length >= 20 && response[0] == 1 && response[1] == 1;
                        for (int i = 8; i < 20 && success; i++)
                            success = response[i] == request[i];
                    }
                }
                catch (Exception ex)
                {
                    LastError = ex.Message;
                }
                if (success)
                    Raise(s => s.OnStunSuccess());
                else
                    Raise(s => s.OnStunFailure());
            });
        }

        Timer keepAlive;

        /// <summary>Sends a blank line (CRLF CRLF) to the registration proxy every nSeconds.</summary>
        public void EnableKeepAlive(int nSeconds)
        {
            lock (sync)
            {
                DisableKeepAlive();
                NATKeepAlive = nSeconds;
                if (nSeconds > 0)
                    keepAlive = new Timer(_ =>
                    {
                        lock (sync)
                            if (IsInitialized && !string.IsNullOrEmpty(RegistrationProxy))
                                SendBytes(Encoding.ASCII.GetBytes("\r\n\r\n"), NextHop(SipUri.Parse("sip:" + RegistrationProxy)));
                    }, null, nSeconds * 1000, nSeconds * 1000);
            }
        }

        public void DisableKeepAlive()
        {
            lock (sync)
            {
                if (keepAlive != null)
                    keepAlive.Dispose();
                keepAlive = null;
            }
        }

        #endregion

        #region URL helpers and local addresses

        public string URLGetDisplayName(string sURL) { return SipUri.Parse(sURL).DisplayName; }
        public string URLGetUserName(string sURL) { return SipUri.Parse(sURL).User; }
        public string URLGetHost(string sURL) { return SipUri.Parse(sURL).Host; }

        /// <summary>The port of the URL; 5060, SIP's port, when it names none.</summary>
        public int URLGetPort(string sURL)
        {
            int port = SipUri.Parse(sURL).Port;
            return port > 0 ? port : 5060;
        }

        /// <summary>The address of record: sip:user@host[:port], without name or parameters.</summary>
        public string URLGetAOR(string sURL) { return SipUri.Parse(sURL).ToString(); }

        /// <summary>This machine's IPv4 addresses with their adapters, loopback first.</summary>
        static List<KeyValuePair<string, string>> LocalAddresses()
        {
            var result = new List<KeyValuePair<string, string>>();
            foreach (NetworkInterface adapter in NetworkInterface.GetAllNetworkInterfaces())
                foreach (UnicastIPAddressInformation a in adapter.GetIPProperties().UnicastAddresses)
                    if (a.Address.AddressFamily == AddressFamily.InterNetwork)
                        result.Insert(IPAddress.IsLoopback(a.Address) ? 0 : result.Count, new KeyValuePair<string, string>(a.Address.ToString(), adapter.Name));
            return result;
        }

        public int LocalIPsCount { get { return LocalAddresses().Count; } }
        public string get_LocalIP(int nIndex) { return LocalAddresses()[nIndex].Key; }
        public string get_NetworkAdapter(int nIndex) { return LocalAddresses()[nIndex].Value; }

        #endregion
    }
}
