/*
 * Answers incoming SIP calls through an ActiveX control, plays a WAV file on each answered line
 * and hangs up when playback ends. The constructor hooks three events that chain this per line:
 * connecting leads to accept, connected leads to playback, and playback stop leads to disconnect.
 * Initialize must run before Register so the credentials and proxy are already set on the control.
 */
using SIPActiveXLib;

namespace AutoAnswer
{
    class Endpoint
    {
        private SIPClientCtl _sipClientCtl;
        private string _username;
        private string _password;
        private string _registrar;

        public Endpoint(string username, string password, string registrar)
        {
            _sipClientCtl = new SIPClientCtl();
            _username = username;
            _password = password;
            _registrar = registrar;
            _sipClientCtl.OnConnectingLine += SipClientCtl_OnConnectingLine;
            _sipClientCtl.OnConnected += SipClientCtl_OnConnected;
            _sipClientCtl.OnPlayfileStop += SipClientCtl_OnPlayfileStop;
        }

        private void SipClientCtl_OnPlayfileStop(string sFromURI, int nLine)
        {
            // Disconnect acts on the selected PhoneLine, so the event's line is selected first.
            _sipClientCtl.PhoneLine = nLine;
            _sipClientCtl.Disconnect();
        }

        private void SipClientCtl_OnConnectingLine(string sFromURI, int nLine)
        {
            _sipClientCtl.PhoneLine = nLine;
            _sipClientCtl.AcceptCall();
        }

        private void SipClientCtl_OnConnected(string sFromURI, int nLine)
        {
            _sipClientCtl.StartPlayingAtLine("feelgood.wav", nLine);
        }

        public void Initialize()
        {
            _sipClientCtl.UserID = _username;
            _sipClientCtl.Password = _password;
            _sipClientCtl.RegistrationProxy = _registrar;
            _sipClientCtl.Initialize("0.0.0.0");
        }

        public void Register()
        {
            _sipClientCtl.Register();
        }

        public void Shutdown()
        {
            _sipClientCtl.Shutdown();
        }
    }
}
