/*
 * Describes the SIP control to .NET as COM interfaces. ISIPClientCtl carries the call,
 * registration, NAT traversal, media, codec, licensing and configuration methods, and exposes the
 * settings as properties; each member is tagged with the dispatch id the control answers to.
 * SIPClientCtl joins it with the event interface, so one object reference both drives the control
 * and takes event handlers. Strings cross the boundary as BSTRs, and queries about one call or
 * adapter take an int line or index argument. Neither interface holds state; every member call
 * goes to the control's COM object.
 */
namespace SIPActiveXLib
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// The control's default interface: the methods SIPClientCtlClass declares, the per-line
    /// get_CallState, and the properties the Windows Forms wrapper reads through it.
    /// </summary>
    [ComImport, Guid("7A29550E-2FED-417F-8A68-BE305B677367"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface ISIPClientCtl
    {
        /// <summary>
        /// This is a ComImport dual interface, so early-bound calls go through vtable slots taken
        /// in declaration order, while late-bound calls go through IDispatch by the DispId.
        /// Inserting, removing or reordering any member here shifts every later slot, and a changed
        /// DispId makes late-bound callers reach a different member or none.
        /// </summary>
        [DispId(1)]
        void Initialize([MarshalAs(UnmanagedType.BStr), In] string sListenIP);
        [DispId(3)]
        void WebInitialize([MarshalAs(UnmanagedType.BStr), In] string sListenIP, [MarshalAs(UnmanagedType.BStr), In] string sEncryptedSettings);
        /// <summary>
        /// Ids need not be consecutive, as the gaps between 1, 3, 5 and 7 show; only the id written
        /// on a member is used.
        /// </summary>
        [DispId(5)]
        void Shutdown();
        [DispId(7)]
        void Register();
        [DispId(8)]
        void UnRegister();
        /// <summary>
        /// [In] on a BStr argument marshals the string into the call only; nothing the control does
        /// to its copy comes back to the caller's string.
        /// </summary>
        [DispId(15)]
        void Connect([MarshalAs(UnmanagedType.BStr), In] string sRemoteURI);
        [DispId(0x10)]
        void Disconnect();
        [DispId(0x11)]
        void AcceptCall();
        [DispId(0x12)]
        void TransferCall([MarshalAs(UnmanagedType.BStr), In] string sDestinationURI);
        /// <summary>
        /// Unlike TransferCall, which takes a destination URI string, RedirectCall takes its
        /// destination as an int line number.
        /// </summary>
        [DispId(0x13)]
        void RedirectCall([In] int nDestinationLine);
        [DispId(0x15)]
        void Hold();
        [DispId(0x16)]
        void Unhold();
        [DispId(0x17)]
        void EnableKeepAlive([In] int nSeconds);
        [DispId(0x18)]
        void DisableKeepAlive();
        [DispId(0x19)]
        void EnableSTUN([MarshalAs(UnmanagedType.BStr), In] string sServer, [In] int nPort);
        [DispId(0x1a)]
        void DisableSTUN();
        [DispId(0x1b)]
        void EnableTURN([MarshalAs(UnmanagedType.BStr), In] string sServer, [In] int nPort, [MarshalAs(UnmanagedType.BStr), In] string sUsername, [MarshalAs(UnmanagedType.BStr), In] string sPassword);
        [DispId(0x1c)]
        void DisableTURN();
        [DispId(0x1d)]
        void SendDTMF([MarshalAs(UnmanagedType.BStr), In] string sDigit);
        [DispId(30)]
        void StartPlaying([MarshalAs(UnmanagedType.BStr), In] string sFileName);
        [DispId(0x1f)]
        void StartPlayingAtLine([MarshalAs(UnmanagedType.BStr), In] string sFileName, [In] int nLineNo);
        [DispId(0x20)]
        void StopPlaying();
        [DispId(0x21)]
        void StopPlayingAtLine([In] int nLineNo);
        [DispId(0x22)]
        void StartRecording([MarshalAs(UnmanagedType.BStr), In] string sFileName);
        [DispId(0x23)]
        void StopRecording();
        /// <summary>
        /// The marshaler turns a BStr return into a managed string and then frees the BSTR; the int
        /// argument picks the device by index.
        /// </summary>
        [DispId(0x2a)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetOutDevName([In] int nIndex);
        [DispId(0x2b)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetInDevName([In] int nIndex);
        [DispId(0x2e)]
        void SetLicenseKey([MarshalAs(UnmanagedType.BStr), In] string sCustomerID, [MarshalAs(UnmanagedType.BStr), In] string sLicenseKey);
        [DispId(0x2f)]
        void SetWebLicense([MarshalAs(UnmanagedType.BStr), In] string sCustomerID, [MarshalAs(UnmanagedType.BStr), In] string sWebKey);
        /// <summary>
        /// All eight arguments are strings passed by position, so swapping two of them still
        /// compiles. Callers have to keep the order customer id, web key, realm, outbound proxy,
        /// registration proxy, user id, login id, password.
        /// </summary>
        [DispId(0x30)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string EncryptSipSettings([MarshalAs(UnmanagedType.BStr), In] string sCustomerID, [MarshalAs(UnmanagedType.BStr), In] string sWebKey, [MarshalAs(UnmanagedType.BStr), In] string sRealm, [MarshalAs(UnmanagedType.BStr), In] string sOutboundProxy, [MarshalAs(UnmanagedType.BStr), In] string sRegistrationProxy, [MarshalAs(UnmanagedType.BStr), In] string sUserId, [MarshalAs(UnmanagedType.BStr), In] string sLoginId, [MarshalAs(UnmanagedType.BStr), In] string sPassword);
        [DispId(0x31)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string SendPagerMessage([MarshalAs(UnmanagedType.BStr), In] string sDestinationURI, [MarshalAs(UnmanagedType.BStr), In] string sMessageText, [MarshalAs(UnmanagedType.BStr), In] string sSubject);
        [DispId(50)]
        void ConferenceJoin();
        [DispId(0x33)]
        void ConferenceRemove();
        [DispId(0x34)]
        void SelectAllVoiceCodecs();
        [DispId(0x35)]
        void SelectVoiceCodec([In] int nCodecNo);
        [DispId(0x36)]
        void DeselectAllVoiceCodecs();
        [DispId(0x37)]
        void DeselectVoiceCodec([In] int nCodecNo);
        [DispId(0x38)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetVoiceCodecName([In] int nCodecNo);
        [DispId(0x39)]
        void StoreConfiguration([MarshalAs(UnmanagedType.BStr), In] string sFilePath);
        [DispId(0x3a)]
        void LoadConfiguration([MarshalAs(UnmanagedType.BStr), In] string sFilePath);
        /// <summary>
        /// C# cannot declare named properties with parameters, so the control's per-line and
        /// per-index getters appear as get_ methods that take that int.
        /// </summary>
        [DispId(0x6f)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_RemoteURI([In] int nLine);
        [DispId(0x70)]
        int get_LineResponseCode([In] int nLine);
        [DispId(0x71)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_LineResponseText([In] int nLine);
        /// <summary>
        /// CallState crosses as a 32-bit enum value. Several CallState names share each value, so
        /// test the value against any of its names rather than relying on ToString, which may
        /// return any one of the names for that value.
        /// </summary>
        CallState get_CallState([In] int nLine);
        [DispId(140)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_NegotiatedCodecName([In] int nLine);
        [DispId(0x8d)]
        int get_NegotiatedPayloadType([In] int nLine);
        [DispId(0xab)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_LocalIP([In] int nIndex);
        [DispId(0xac)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_NetworkAdapter([In] int nIndex);
        [DispId(200)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string URLGetDisplayName([MarshalAs(UnmanagedType.BStr), In] string sURL);
        [DispId(0xc9)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string URLGetUserName([MarshalAs(UnmanagedType.BStr), In] string sURL);
        [DispId(0xca)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string URLGetHost([MarshalAs(UnmanagedType.BStr), In] string sURL);
        [DispId(0xcb)]
        int URLGetPort([MarshalAs(UnmanagedType.BStr), In] string sURL);
        [DispId(0xcc)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string URLGetAOR([MarshalAs(UnmanagedType.BStr), In] string sURL);
        [DispId(60)]
        string LastError { [return: MarshalAs(UnmanagedType.BStr)] get; }
        /// <summary>
        /// Without a MarshalAs attribute, a bool in a COM interface marshals as VARIANT_BOOL, where
        /// true is -1 and false is 0.
        /// </summary>
        [DispId(61)]
        bool IsPlaying { get; }
        /// <summary>
        /// A property with get and set takes two vtable slots, getter then setter, so adding or
        /// dropping an accessor also shifts every later member.
        /// </summary>
        [DispId(62)]
        int PhoneLine { get; set; }
        [DispId(63)]
        int MaxPhoneLines { get; set; }
        [DispId(64)]
        int RegisterExpiration { get; set; }
        [DispId(65)]
        int UDPPort { get; set; }
        [DispId(66)]
        int TCPPort { get; set; }
        /// <summary>
        /// String properties carry BStr marshaling on both the returned value and the setter's
        /// value parameter.
        /// </summary>
        [DispId(67)]
        string ForwardURI { [return: MarshalAs(UnmanagedType.BStr)] get; [param: MarshalAs(UnmanagedType.BStr), In] set; }
        [DispId(68)]
        bool ICE { get; set; }
        [DispId(69)]
        int NATKeepAlive { get; set; }
        [DispId(70)]
        int RtpPortStart { get; set; }
        [DispId(73)]
        int OutDevNum { get; }
        [DispId(74)]
        int InDevNum { get; }
        [DispId(75)]
        bool DndEnabled { get; set; }
        [DispId(78)]
        string OutputDeviceName { [return: MarshalAs(UnmanagedType.BStr)] get; [param: MarshalAs(UnmanagedType.BStr), In] set; }
        [DispId(79)]
        string InputDeviceName { [return: MarshalAs(UnmanagedType.BStr)] get; [param: MarshalAs(UnmanagedType.BStr), In] set; }
        [DispId(80)]
        bool IsInitialized { get; }
        [DispId(81)]
        bool PlayRingtone { get; set; }
        [DispId(82)]
        bool AGC { get; set; }
        [DispId(83)]
        bool AEC { get; set; }
        [DispId(84)]
        bool NoiseReduction { get; set; }
        [DispId(87)]
        int SpeakerVolume { get; set; }
        [DispId(88)]
        int MicrophoneVolume { get; set; }
        [DispId(90)]
        bool SpeakerMuted { get; set; }
        [DispId(91)]
        bool MicrophoneMuted { get; set; }
        /// <summary>
        /// The two energy readings are read-only doubles and take only a getter slot each.
        /// </summary>
        [DispId(92)]
        double SpeakerEnergy { get; }
        [DispId(93)]
        double MicrophoneEnergy { get; }
        [DispId(100)]
        int VoiceCodecCount { get; }
        [DispId(114)]
        int RegistrationResponseCode { get; }
        [DispId(115)]
        string RegistrationResponseText { [return: MarshalAs(UnmanagedType.BStr)] get; }
        [DispId(119)]
        bool LogEnabled { get; set; }
        [DispId(120)]
        string DisplayName { [return: MarshalAs(UnmanagedType.BStr)] get; [param: MarshalAs(UnmanagedType.BStr), In] set; }
        [DispId(121)]
        string UserID { [return: MarshalAs(UnmanagedType.BStr)] get; [param: MarshalAs(UnmanagedType.BStr), In] set; }
        [DispId(122)]
        string LoginID { [return: MarshalAs(UnmanagedType.BStr)] get; [param: MarshalAs(UnmanagedType.BStr), In] set; }
        [DispId(123)]
        string Password { [return: MarshalAs(UnmanagedType.BStr)] get; [param: MarshalAs(UnmanagedType.BStr), In] set; }
        [DispId(124)]
        string Realm { [return: MarshalAs(UnmanagedType.BStr)] get; [param: MarshalAs(UnmanagedType.BStr), In] set; }
        [DispId(125)]
        string RegistrationProxy { [return: MarshalAs(UnmanagedType.BStr)] get; [param: MarshalAs(UnmanagedType.BStr), In] set; }
        [DispId(127)]
        string OutboundProxy { [return: MarshalAs(UnmanagedType.BStr)] get; [param: MarshalAs(UnmanagedType.BStr), In] set; }
        [DispId(128)]
        int MaxRTPPackets { get; set; }
        [DispId(129)]
        int MinPrefetchCount { get; set; }
        [DispId(130)]
        int MaxPrefetchCount { get; set; }
        [DispId(157)]
        int VideoWindow { get; set; }
        [DispId(170)]
        int LocalIPsCount { get; }
        [DispId(173)]
        string Identity { [return: MarshalAs(UnmanagedType.BStr)] get; [param: MarshalAs(UnmanagedType.BStr), In] set; }
        [DispId(174)]
        string RingtoneFile { [return: MarshalAs(UnmanagedType.BStr)] get; [param: MarshalAs(UnmanagedType.BStr), In] set; }
        /// <summary>
        /// This is the last slot of the default interface. A member added after it leaves the
        /// positions of all the members above unchanged.
        /// </summary>
        [DispId(180)]
        bool DnsSrvEnabled { get; set; }
    }

    /// <summary>
    /// The coclass interface: `new SIPClientCtl()` creates SIPClientCtlClass.
    /// </summary>
    [ComImport, Guid("7A29550E-2FED-417F-8A68-BE305B677367"), CoClass(typeof(SIPClientCtlClass))]
    public interface SIPClientCtl : ISIPClientCtl, _ISIPClientCtlEvents_Event
    {
    }
}
