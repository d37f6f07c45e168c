/*
 * Declares a managed proxy for a COM control so .NET code can create the control and call its
 * members. Every member is an extern stub marked InternalCall, so no managed code runs inside the
 * class: the runtime forwards each call to the COM object and turns strings into BSTRs and back on
 * the way. Each DispId ties a member to the identifier the control exposes through IDispatch, so
 * late-bound callers and the type library agree on which member is meant. Getters that take a line
 * or index number appear as get_ methods, not as C# properties.
 */
namespace SIPActiveXLib
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    /// <summary>
    /// ComImport with the GUID makes constructing this class activate the registered COM class with
    /// that CLSID, not a plain managed object. ClassInterfaceType.None stops the runtime from
    /// generating a class interface, so COM clients reach members only through the implemented
    /// interfaces. ComSourceInterfaces names the outgoing event interface; its list is
    /// null-separated and ends with a double null. FControl and FCanCreate mark the type-library
    /// entry as a control that clients may create.
    /// </summary>
    [ComImport, Guid("BFDF5338-8D9B-4D4C-A14E-8956E6848406"), ClassInterface(ClassInterfaceType.None), ComSourceInterfaces("SIPActiveXLib._ISIPClientCtlEvents\0\0"), TypeLibType(TypeLibTypeFlags.FControl | TypeLibTypeFlags.FCanCreate)]
    public class SIPClientCtlClass : ISIPClientCtl, SIPClientCtl, _ISIPClientCtlEvents_Event
    {
        /// <summary>
        /// A method with InternalCall and no body gets its call supplied by the runtime, so none of
        /// these stubs can be given a managed body. The [In] BStr marshalling passes the managed
        /// string as a BSTR for the call, and nothing the callee does to it flows back.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1)]
        public virtual extern void Initialize([MarshalAs(UnmanagedType.BStr), In] string sListenIP);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(3)]
        public virtual extern void WebInitialize([MarshalAs(UnmanagedType.BStr), In] string sListenIP, [MarshalAs(UnmanagedType.BStr), In] string sEncryptedSettings);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(5)]
        public virtual extern void Shutdown();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(7)]
        public virtual extern void Register();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(8)]
        public virtual extern void UnRegister();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(15)]
        public virtual extern void Connect([MarshalAs(UnmanagedType.BStr), In] string sRemoteURI);
        /// <summary>
        /// DispIds mix hex and decimal literals. 0x10 is 16, which directly follows Connect's 15,
        /// so the hex values are the same kind of identifier as the decimal ones.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x10)]
        public virtual extern void Disconnect();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x11)]
        public virtual extern void AcceptCall();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x12)]
        public virtual extern void TransferCall([MarshalAs(UnmanagedType.BStr), In] string sDestinationURI);
        /// <summary>
        /// Unlike TransferCall, the destination here is an int rather than a URI string, passed by
        /// value as a 32-bit integer.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x13)]
        public virtual extern void RedirectCall([In] int nDestinationLine);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x15)]
        public virtual extern void Hold();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x16)]
        public virtual extern void Unhold();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x17)]
        public virtual extern void EnableKeepAlive([In] int nSeconds);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x18)]
        public virtual extern void DisableKeepAlive();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x19)]
        public virtual extern void EnableSTUN([MarshalAs(UnmanagedType.BStr), In] string sServer, [In] int nPort);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x1a)]
        public virtual extern void DisableSTUN();
        /// <summary>
        /// The four arguments are positional. COM matches them by order and not by name, so
        /// reordering the parameters here would hand the server, port and credentials to the wrong
        /// slots.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x1b)]
        public virtual extern void EnableTURN([MarshalAs(UnmanagedType.BStr), In] string sServer, [In] int nPort, [MarshalAs(UnmanagedType.BStr), In] string sUsername, [MarshalAs(UnmanagedType.BStr), In] string sPassword);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x1c)]
        public virtual extern void DisableTURN();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x1d)]
        public virtual extern void SendDTMF([MarshalAs(UnmanagedType.BStr), In] string sDigit);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(30)]
        public virtual extern void StartPlaying([MarshalAs(UnmanagedType.BStr), In] string sFileName);
        /// <summary>
        /// The line number is a separate int that follows the file name. 0x1f is 31, one past
        /// StartPlaying's decimal 30.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x1f)]
        public virtual extern void StartPlayingAtLine([MarshalAs(UnmanagedType.BStr), In] string sFileName, [In] int nLineNo);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x20)]
        public virtual extern void StopPlaying();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x21)]
        public virtual extern void StopPlayingAtLine([In] int nLineNo);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x22)]
        public virtual extern void StartRecording([MarshalAs(UnmanagedType.BStr), In] string sFileName);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x23)]
        public virtual extern void StopRecording();
        /// <summary>
        /// [return: MarshalAs BStr] makes the runtime turn the BSTR the control returns into a
        /// managed string. 0x2a is 42 and the next getter's 0x2b is 43.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x2a)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetOutDevName([In] int nIndex);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x2b)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetInDevName([In] int nIndex);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x2e)]
        public virtual extern void SetLicenseKey([MarshalAs(UnmanagedType.BStr), In] string sCustomerID, [MarshalAs(UnmanagedType.BStr), In] string sLicenseKey);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x2f)]
        public virtual extern void SetWebLicense([MarshalAs(UnmanagedType.BStr), In] string sCustomerID, [MarshalAs(UnmanagedType.BStr), In] string sWebKey);
        /// <summary>
        /// The eight BSTR arguments are passed in declaration order, and that order must match the
        /// control's signature. Only the returned string carries the result back.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x30)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string EncryptSipSettings([MarshalAs(UnmanagedType.BStr), In] string sCustomerID, [MarshalAs(UnmanagedType.BStr), In] string sWebKey, [MarshalAs(UnmanagedType.BStr), In] string sRealm, [MarshalAs(UnmanagedType.BStr), In] string sOutboundProxy, [MarshalAs(UnmanagedType.BStr), In] string sRegistrationProxy, [MarshalAs(UnmanagedType.BStr), In] string sUserId, [MarshalAs(UnmanagedType.BStr), In] string sLoginId, [MarshalAs(UnmanagedType.BStr), In] string sPassword);
        /// <summary>
        /// Returns a BSTR rather than void, converted to a managed string the same way as the other
        /// string-returning members.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x31)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string SendPagerMessage([MarshalAs(UnmanagedType.BStr), In] string sDestinationURI, [MarshalAs(UnmanagedType.BStr), In] string sMessageText, [MarshalAs(UnmanagedType.BStr), In] string sSubject);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(50)]
        public virtual extern void ConferenceJoin();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x33)]
        public virtual extern void ConferenceRemove();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x34)]
        public virtual extern void SelectAllVoiceCodecs();
        /// <summary>
        /// The codec number is a plain int. Select and deselect use adjacent DispIds 0x34 to 0x37,
        /// that is 52 to 55.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x35)]
        public virtual extern void SelectVoiceCodec([In] int nCodecNo);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x36)]
        public virtual extern void DeselectAllVoiceCodecs();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x37)]
        public virtual extern void DeselectVoiceCodec([In] int nCodecNo);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x38)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetVoiceCodecName([In] int nCodecNo);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x39)]
        public virtual extern void StoreConfiguration([MarshalAs(UnmanagedType.BStr), In] string sFilePath);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x3a)]
        public virtual extern void LoadConfiguration([MarshalAs(UnmanagedType.BStr), In] string sFilePath);
        /// <summary>
        /// SpecialName plus the get_ prefix marks this as a property getter. Because it takes an
        /// index argument, C# code calls it as get_RemoteURI(line) and not with property syntax.
        /// 0x6f is 111, and 0x70 and 0x71 follow as 112 and 113.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x6f)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_RemoteURI([In] int nLine);
        /// <summary>
        /// Returns a 32-bit int directly, so no return marshalling attribute is needed.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x70)]
        public virtual extern int get_LineResponseCode([In] int nLine);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x71)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_LineResponseText([In] int nLine);
        /// <summary>
        /// 140 is written in decimal here, while the next getter uses hex: 0x8d is 141.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(140)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_NegotiatedCodecName([In] int nLine);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x8d)]
        public virtual extern int get_NegotiatedPayloadType([In] int nLine);
        /// <summary>
        /// Indexed by a position number, not by call line. 0xab is 171 and 0xac is 172.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0xab)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_LocalIP([In] int nIndex);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0xac)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_NetworkAdapter([In] int nIndex);
        /// <summary>
        /// These helpers are plain methods, not property getters, so they carry no SpecialName.
        /// Their DispIds run from 200 up through 0xcc, which is 204, and each takes one BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(200)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string URLGetDisplayName([MarshalAs(UnmanagedType.BStr), In] string sURL);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0xc9)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string URLGetUserName([MarshalAs(UnmanagedType.BStr), In] string sURL);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0xca)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string URLGetHost([MarshalAs(UnmanagedType.BStr), In] string sURL);
        /// <summary>
        /// The port comes back as a plain int, while the other URL helpers return BSTR strings.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0xcb)]
        public virtual extern int URLGetPort([MarshalAs(UnmanagedType.BStr), In] string sURL);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0xcc)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string URLGetAOR([MarshalAs(UnmanagedType.BStr), In] string sURL);
    }
}
