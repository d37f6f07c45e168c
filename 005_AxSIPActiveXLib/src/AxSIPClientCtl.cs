using System;
using System.ComponentModel;
using System.Runtime.InteropServices;
using AxHost = System.Windows.Forms.AxHost;

namespace AxSIPActiveXLib
{
	#region ActiveX Control
	/// <summary>
	/// The CLSID here must stay identical to the string passed to the base constructor below.
	/// AxHost creates the COM control from that identifier, and the designer reads it from this
	/// attribute.
	/// </summary>
	[AxHost.Clsid("{bfdf5338-8d9b-4d4c-a14e-8956e6848406}"),
	 DefaultEvent("OnRegistrationSuccess"),
	 DesignTimeVisible(true)]
	public class AxSIPClientCtl : AxHost
	{
		/// <summary>
		/// Stays null until AttachInterfaces casts the hosted control to this interface. Every
		/// property and method below checks it first and throws InvalidActiveXStateException while
		/// it is null. That covers use before the control handle exists, after it is torn down, and
		/// after a failed cast.
		/// </summary>
		private SIPActiveXLib.ISIPClientCtl ocx;
		/// <summary>
		/// Receives the raw COM events and turns each one into a call to an internal RaiseOn...
		/// method on this wrapper. Created in CreateSink.
		/// </summary>
		private AxSIPClientCtlEventMulticaster eventMulticaster;
		/// <summary>
		/// Holds the connection-point subscription of the multicaster to the control's event
		/// interface. DetachSink disconnects it. It stays null when CreateSink fails before it is
		/// assigned.
		/// </summary>
		private AxHost.ConnectionPointCookie cookie;

		/// <summary>
		/// AxHost creates the control from this CLSID string. It must match the Clsid attribute on
		/// the class, or the designer and the runtime would refer to different controls.
		/// </summary>
		public AxSIPClientCtl() : base("bfdf5338-8d9b-4d4c-a14e-8956e6848406")
		{
		}

		#region ActiveX members

		#region properties

		/// <summary>
		/// Last error.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(60)]
		public virtual System.String LastError
		{
			// The get and set accessors in this class all follow one rule: check ocx, then forward
			// to the matching member of ISIPClientCtl. The DispId on each property has to match
			// the dispatch ID of that member in the control's type library.
			get
			{
				// Throws InvalidActiveXStateException rather than NullReferenceException. Callers
				// can then tell "control not created yet" apart from a failure inside the control.
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("LastError", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				// The text comes straight from the control, and the wrapper does not cache it.
				// Each read returns whatever the control reports at that moment.
				return ocx.LastError;
			}
		}

		/// <summary>
		/// Play state.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(61)]
		public virtual System.Boolean IsPlaying
		{
			// Read-only: there is no setter here. Playback is started and stopped through
			// StartPlaying and StopPlaying.
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("IsPlaying", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.IsPlaying;
			}
		}

		/// <summary>
		/// Active Line.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(62)]
		public virtual System.Int32 PhoneLine
		{
			// The value is kept inside the control, and this wrapper only forwards it. Methods
			// such as get_CallState and StartPlayingAtLine take an explicit line number instead.
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("PhoneLine", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.PhoneLine;
			}
			// Passed through unchecked. Any range check on the line number is left to the control.
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("PhoneLine", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.PhoneLine = value;
			}
		}

		/// <summary>
		/// Maximum phone lines to use.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(63)]
		public virtual System.Int32 MaxPhoneLines
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("MaxPhoneLines", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.MaxPhoneLines;
			}
			// Passed through unchecked. A zero, negative or very large value reaches the control
			// unchanged.
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("MaxPhoneLines", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.MaxPhoneLines = value;
			}
		}

		/// <summary>
		/// Registration expires duration.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(64)]
		public virtual System.Int32 RegisterExpiration
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("RegisterExpiration", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.RegisterExpiration;
			}
			// Forwarded as an Int32 with no unit conversion. Whatever unit the control expects
			// must be supplied by the caller.
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("RegisterExpiration", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.RegisterExpiration = value;
			}
		}

		/// <summary>
		/// UDP port number.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(65)]
		public virtual System.Int32 UDPPort
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("UDPPort", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.UDPPort;
			}
			// The port is passed as an Int32 without a 0 to 65535 check. Out-of-range values go to
			// the control as they are.
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("UDPPort", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.UDPPort = value;
			}
		}

		/// <summary>
		/// TCP port number
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(66)]
		public virtual System.Int32 TCPPort
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("TCPPort", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.TCPPort;
			}
			// Same as UDPPort: no range check happens in the wrapper.
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("TCPPort", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.TCPPort = value;
			}
		}

		/// <summary>
		/// Forward URI.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(67)]
		public virtual System.String ForwardURI
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("ForwardURI", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.ForwardURI;
			}
			// A null or empty string goes to the control unchanged. The wrapper gives no meaning
			// of its own to either value.
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("ForwardURI", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.ForwardURI = value;
			}
		}

		/// <summary>
		/// Enable/disable ICE.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(68)]
		public virtual System.Boolean ICE
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("ICE", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.ICE;
			}
			// Forwarded as a plain COM boolean.
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("ICE", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.ICE = value;
			}
		}

		/// <summary>
		/// NAT keepalive interval in seconds.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(69)]
		public virtual System.Int32 NATKeepAlive
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("NATKeepAlive", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.NATKeepAlive;
			}
			// Seconds, per the summary. No lower or upper bound is enforced here.
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("NATKeepAlive", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.NATKeepAlive = value;
			}
		}

		/// <summary>
		/// RTP Port range start.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(70)]
		public virtual System.Int32 RtpPortStart
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("RtpPortStart", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.RtpPortStart;
			}
			// Only the start of the RTP port range is exposed. No end or range length is available
			// through this wrapper.
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("RtpPortStart", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.RtpPortStart = value;
			}
		}

		/// <summary>
		/// Selected Audio Output Device.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(73)]
		public virtual System.Int32 OutDevNum
		{
			// Read-only index of the selected output device. Selection goes through
			// OutputDeviceName. Device names for an index come from GetOutDevName.
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("OutDevNum", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.OutDevNum;
			}
		}

		/// <summary>
		/// Selected Audio Input Device.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(74)]
		public virtual System.Int32 InDevNum
		{
			// Read-only index of the selected input device. Selection goes through
			// InputDeviceName. Device names for an index come from GetInDevName.
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("InDevNum", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.InDevNum;
			}
		}

		/// <summary>
		/// Enable/Disable Dnd state.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(75)]
		public virtual System.Boolean DndEnabled
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("DndEnabled", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.DndEnabled;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("DndEnabled", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.DndEnabled = value;
			}
		}

		/// <summary>
		/// Selected Audio Output Device.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(78)]
		public virtual System.String OutputDeviceName
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("OutputDeviceName", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.OutputDeviceName;
			}
			// The device is chosen by name, not by index. The string passed is forwarded as is.
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("OutputDeviceName", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.OutputDeviceName = value;
			}
		}

		/// <summary>
		/// Selected Audio Input Device.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(79)]
		public virtual System.String InputDeviceName
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("InputDeviceName", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.InputDeviceName;
			}
			// As with OutputDeviceName, the input device is set by name and not by index.
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("InputDeviceName", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.InputDeviceName = value;
			}
		}

		/// <summary>
		/// Initialized or NOT.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(80)]
		public virtual System.Boolean IsInitialized
		{
			// Read-only. It reflects the control's own state after Initialize or WebInitialize,
			// and is not tracked in this wrapper.
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("IsInitialized", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.IsInitialized;
			}
		}

		/// <summary>
		/// Enable/Disable Ringtone.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(81)]
		public virtual System.Boolean PlayRingtone
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("PlayRingtone", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.PlayRingtone;
			}
			// Forwarded as a plain boolean. The audio played is chosen through RingtoneFile.
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("PlayRingtone", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.PlayRingtone = value;
			}
		}

		/// <summary>
		/// Enable/disable AGC.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(82)]
		public virtual System.Boolean AGC
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("AGC", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.AGC;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("AGC", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.AGC = value;
			}
		}

		/// <summary>
		/// Enable/disable AEC.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(83)]
		public virtual System.Boolean AEC
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("AEC", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.AEC;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("AEC", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.AEC = value;
			}
		}

		/// <summary>
		/// Enable/disable noise reductor.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(84)]
		public virtual System.Boolean NoiseReduction
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("NoiseReduction", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.NoiseReduction;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("NoiseReduction", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.NoiseReduction = value;
			}
		}

		/// <summary>
		/// Speaker volume percentage.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(87)]
		public virtual System.Int32 SpeakerVolume
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("SpeakerVolume", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.SpeakerVolume;
			}
			// A percentage per the summary. Values outside 0 to 100 are not clamped here.
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("SpeakerVolume", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.SpeakerVolume = value;
			}
		}

		/// <summary>
		/// Microphone volume percentage.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(88)]
		public virtual System.Int32 MicrophoneVolume
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("MicrophoneVolume", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.MicrophoneVolume;
			}
			// A percentage per the summary. Values outside 0 to 100 are not clamped here either.
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("MicrophoneVolume", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.MicrophoneVolume = value;
			}
		}

		/// <summary>
		/// Is speaker muted.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(90)]
		public virtual System.Boolean SpeakerMuted
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("SpeakerMuted", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.SpeakerMuted;
			}
			// Kept apart from SpeakerVolume. Muting does not change the stored volume value in
			// this wrapper.
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("SpeakerMuted", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.SpeakerMuted = value;
			}
		}

		/// <summary>
		/// Is microphone muted.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(91)]
		public virtual System.Boolean MicrophoneMuted
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("MicrophoneMuted", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.MicrophoneMuted;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("MicrophoneMuted", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.MicrophoneMuted = value;
			}
		}

		/// <summary>
		/// Speaker Energy.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(92)]
		public virtual System.Double SpeakerEnergy
		{
			// Read-only Double sampled from the control on each read. To show it as a meter, poll
			// this property, because no event carries it.
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("SpeakerEnergy", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.SpeakerEnergy;
			}
		}

		/// <summary>
		/// Microphone Energy.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(93)]
		public virtual System.Double MicrophoneEnergy
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("MicrophoneEnergy", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.MicrophoneEnergy;
			}
		}

		/// <summary>
		/// Number of voice codecs.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(100)]
		public virtual System.Int32 VoiceCodecCount
		{
			// The count is read live from the control. Codec indexes for GetVoiceCodecName,
			// SelectVoiceCodec and DeselectVoiceCodec should be checked against it at the time of
			// use.
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("VoiceCodecCount", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.VoiceCodecCount;
			}
		}

		/// <summary>
		/// Registration response code.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(114)]
		public virtual System.Int32 RegistrationResponseCode
		{
			// Together with RegistrationResponseText, this is the control's record of its last
			// registration reply. Callers usually read it from OnRegistrationFailure or
			// OnReregistration handlers.
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("RegistrationResponseCode", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.RegistrationResponseCode;
			}
		}

		/// <summary>
		/// Registration response text.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(115)]
		public virtual System.String RegistrationResponseText
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("RegistrationResponseText", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.RegistrationResponseText;
			}
		}

		/// <summary>
		/// Enable log file.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(119)]
		public virtual System.Boolean LogEnabled
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("LogEnabled", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.LogEnabled;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("LogEnabled", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.LogEnabled = value;
			}
		}

		/// <summary>
		/// Display name for outbound calls.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(120)]
		public virtual System.String DisplayName
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("DisplayName", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.DisplayName;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("DisplayName", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.DisplayName = value;
			}
		}

		/// <summary>
		/// User ID.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(121)]
		public virtual System.String UserID
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("UserID", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.UserID;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("UserID", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.UserID = value;
			}
		}

		/// <summary>
		/// Login ID.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(122)]
		public virtual System.String LoginID
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("LoginID", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.LoginID;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("LoginID", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.LoginID = value;
			}
		}

		/// <summary>
		/// Password.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(123)]
		public virtual System.String Password
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Password", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.Password;
			}
			// The setter forwards the string to the control as is. The wrapper keeps no copy of
			// it.
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Password", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.Password = value;
			}
		}

		/// <summary>
		/// Realm.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(124)]
		public virtual System.String Realm
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Realm", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.Realm;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Realm", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.Realm = value;
			}
		}

		/// <summary>
		/// Registration proxy server.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(125)]
		public virtual System.String RegistrationProxy
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("RegistrationProxy", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.RegistrationProxy;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("RegistrationProxy", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.RegistrationProxy = value;
			}
		}

		/// <summary>
		/// Outbound proxy server.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(127)]
		public virtual System.String OutboundProxy
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("OutboundProxy", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.OutboundProxy;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("OutboundProxy", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.OutboundProxy = value;
			}
		}

		/// <summary>
		/// Maximum RTP packets per jitter buffer.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(128)]
		public virtual System.Int32 MaxRTPPackets
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("MaxRTPPackets", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.MaxRTPPackets;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("MaxRTPPackets", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.MaxRTPPackets = value;
			}
		}

		/// <summary>
		/// Minimum prefetch count.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(129)]
		public virtual System.Int32 MinPrefetchCount
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("MinPrefetchCount", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.MinPrefetchCount;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("MinPrefetchCount", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.MinPrefetchCount = value;
			}
		}

		/// <summary>
		/// Maximum prefetch count.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(130)]
		public virtual System.Int32 MaxPrefetchCount
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("MaxPrefetchCount", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.MaxPrefetchCount;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("MaxPrefetchCount", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.MaxPrefetchCount = value;
			}
		}

		/// <summary>
		/// Video window handle.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(157)]
		public virtual System.Int32 VideoWindow
		{
			// The handle is typed Int32. A window handle held as IntPtr must be converted before
			// it is assigned.
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("VideoWindow", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.VideoWindow;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("VideoWindow", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.VideoWindow = value;
			}
		}

		/// <summary>
		/// Local IPs count.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(170)]
		public virtual System.Int32 LocalIPsCount
		{
			// Upper bound for the index passed to get_LocalIP.
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("LocalIPsCount", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.LocalIPsCount;
			}
		}

		/// <summary>
		/// Identity used during registration and outbound calls.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(173)]
		public virtual System.String Identity
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Identity", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.Identity;
			}
			// Forwarded as is. No SIP URI syntax check is done here.
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Identity", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.Identity = value;
			}
		}

		/// <summary>
		/// Path to ringtone audio file.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(174)]
		public virtual System.String RingtoneFile
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("RingtoneFile", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.RingtoneFile;
			}
			// A file path forwarded unchecked. Whether the file exists is not verified in the
			// wrapper.
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("RingtoneFile", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.RingtoneFile = value;
			}
		}

		/// <summary>
		/// Enable/disable DNS SRV.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
		DispId(180)]
		public virtual System.Boolean DnsSrvEnabled
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("DnsSrvEnabled", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.DnsSrvEnabled;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("DnsSrvEnabled", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.DnsSrvEnabled = value;
			}
		}
		#endregion
		#region events

		/// <summary>
		/// Occurs when STUN server is successfully requested.
		/// </summary>
		public event EventHandler OnStunSuccess;

		/// <summary>
		/// Occurs when STUN server is not successfully requested.
		/// </summary>
		public event EventHandler OnStunFailure;

		/// <summary>
		/// Occurs when registration is successfully completed.
		/// </summary>
		public event EventHandler OnRegistrationSuccess;

		/// <summary>
		/// Occurs when registration fails.
		/// </summary>
		public event EventHandler OnRegistrationFailure;

		/// <summary>
		/// Occurs when unregistration is completed.
		/// </summary>
		public event EventHandler OnUnregistration;

		/// <summary>
		/// Occurs when re-registration occurs - i.e. 401-407 responses from server.
		/// </summary>
		public event _ISIPClientCtlEvents_OnReregistrationEventHandler OnReregistration;

		/// <summary>
		/// Occurs when provisional (e.g. 180 responses) give extra status of a call.
		/// </summary>
		public event _ISIPClientCtlEvents_OnAlertingEventHandler OnAlerting;

		/// <summary>
		/// Occurs when a call is connected.
		/// </summary>
		public event _ISIPClientCtlEvents_OnConnectedEventHandler OnConnected;

		/// <summary>
		/// Occurs when a redirect has succeded.
		/// </summary>
		public event _ISIPClientCtlEvents_OnRedirectSuccessEventHandler OnRedirectSuccess;

		/// <summary>
		/// Occurs when the redirect fails.
		/// </summary>
		public event _ISIPClientCtlEvents_OnRedirectFailureEventHandler OnRedirectFailure;

		/// <summary>
		/// Occurs when Incoming telephone pad tones are detected or internally generated.
		/// </summary>
		public event _ISIPClientCtlEvents_OnDTMFEventHandler OnDTMF;

		/// <summary>
		/// Occurs when a line is terminated.
		/// </summary>
		public event _ISIPClientCtlEvents_OnTerminatedLineEventHandler OnTerminatedLine;

		/// <summary>
		/// Raised when connecting line.
		/// </summary>
		public event _ISIPClientCtlEvents_OnConnectingLineEventHandler OnConnectingLine;

		/// <summary>
		/// Occurs when playing an audio file is stopped.
		/// </summary>
		public event _ISIPClientCtlEvents_OnPlayfileStopEventHandler OnPlayfileStop;

		/// <summary>
		/// Occurs when Hold request is completed.
		/// </summary>
		public event _ISIPClientCtlEvents_OnHoldEventHandler OnHold;

		/// <summary>
		/// Occurs when a remote hold request occurs.
		/// </summary>
		public event _ISIPClientCtlEvents_OnRemoteHoldEventHandler OnRemoteHold;

		/// <summary>
		/// Occurs when a message has arrived.
		/// </summary>
		public event _ISIPClientCtlEvents_OnPIMIncomingMessageEventHandler OnPIMIncomingMessage;

		/// <summary>
		/// Raised when the local media is available/started.
		/// </summary>
		public event _ISIPClientCtlEvents_OnLocalMediaStartedEventHandler OnLocalMediaStarted;

		/// <summary>
		/// Raised when the local media is unavailable.
		/// </summary>
		public event _ISIPClientCtlEvents_OnLocalMediaStopedEventHandler OnLocalMediaStoped;

		/// <summary>
		/// Raised when the remote media is available/started.
		/// </summary>
		public event _ISIPClientCtlEvents_OnRemoteMediaStartedEventHandler OnRemoteMediaStarted;

		/// <summary>
		/// Raised when the remote media is unavailable.
		/// </summary>
		public event _ISIPClientCtlEvents_OnRemoteMediaStopedEventHandler OnRemoteMediaStoped;

		/// <summary>
		/// New outgoing SIP request.
		/// </summary>
		public event _ISIPClientCtlEvents_OnOutgoingSipRequestEventHandler OnOutgoingSipRequest;

		/// <summary>
		/// New outgoing SIP response.
		/// </summary>
		public event _ISIPClientCtlEvents_OnOutgoingSipResponseEventHandler OnOutgoingSipResponse;

		/// <summary>
		/// New incoming SIP request.
		/// </summary>
		public event _ISIPClientCtlEvents_OnIncomingSipRequestEventHandler OnIncomingSipRequest;

		/// <summary>
		/// New incoming SIP resonse.
		/// </summary>
		public event _ISIPClientCtlEvents_OnIncomingSipResponseEventHandler OnIncomingSipResponse;

		#endregion
		#region methods

		/// <summary>
		/// Returns the display name given a SIP url.
		/// </summary>
		public virtual System.String URLGetDisplayName(System.String sURL)
		{
			// The URL helpers below do no parsing of their own. They check ocx and return whatever
			// the control gives back for sURL, including for a null or malformed string.
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("URLGetDisplayName", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.URLGetDisplayName(sURL);
		}

		/// <summary>
		/// Returns the user name given a SIP url.
		/// </summary>
		public virtual System.String URLGetUserName(System.String sURL)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("URLGetUserName", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.URLGetUserName(sURL);
		}

		/// <summary>
		/// Returns host name part of the SIP URL.
		/// </summary>
		public virtual System.String URLGetHost(System.String sURL)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("URLGetHost", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.URLGetHost(sURL);
		}

		/// <summary>
		/// Returns port number part of the SIP URL.
		/// </summary>
		public virtual System.Int32 URLGetPort(System.String sURL)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("URLGetPort", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// Returns an Int32 straight from the control. The value for a URL without an explicit
			// port is decided by the control.
			return ocx.URLGetPort(sURL);
		}

		/// <summary>
		/// Returns address of record part of the SIP URL.
		/// </summary>
		public virtual System.String URLGetAOR(System.String sURL)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("URLGetAOR", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.URLGetAOR(sURL);
		}

		/// <summary>
		/// Returns the name of the negotiated codec.
		/// </summary>
		public virtual System.String get_NegotiatedCodecName(System.Int32 nLine)
		{
			// The get_ prefix marks indexed COM properties that are exposed as methods, because C#
			// has no indexed named properties. nLine is forwarded without a range check.
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("get_NegotiatedCodecName", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.get_NegotiatedCodecName(nLine);
		}

		/// <summary>
		/// Returns the negotiated codec payload type.
		/// </summary>
		public virtual System.Int32 get_NegotiatedPayloadType(System.Int32 nLine)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("get_NegotiatedPayloadType", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.get_NegotiatedPayloadType(nLine);
		}

		/// <summary>
		/// Returns local IP.
		/// </summary>
		public virtual System.String get_LocalIP(System.Int32 nIndex)
		{
			// nIndex is not checked against LocalIPsCount here. Out-of-range handling is left to
			// the control.
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("get_LocalIP", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.get_LocalIP(nIndex);
		}

		/// <summary>
		/// Returns Network adapter.
		/// </summary>
		public virtual System.String get_NetworkAdapter(System.Int32 nIndex)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("get_NetworkAdapter", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.get_NetworkAdapter(nIndex);
		}

		/// <summary>
		/// Returns the call state for a given line.
		/// </summary>
		public virtual SIPActiveXLib.CallState get_CallState(System.Int32 nLine)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("get_CallState", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// CallState is the enum from the interop assembly, returned unchanged.
			return ocx.get_CallState(nLine);
		}

		/// <summary>
		/// Returns the remote party URI connected to a given line.
		/// </summary>
		public virtual System.String get_RemoteURI(System.Int32 nLine)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("get_RemoteURI", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.get_RemoteURI(nLine);
		}

		/// <summary>
		/// Returns line status response code.
		/// </summary>
		public virtual System.Int32 get_LineResponseCode(System.Int32 nLine)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("get_LineResponseCode", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.get_LineResponseCode(nLine);
		}

		/// <summary>
		/// Returns line status response text.
		/// </summary>
		public virtual System.String get_LineResponseText(System.Int32 nLine)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("get_LineResponseText", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.get_LineResponseText(nLine);
		}

		/// <summary>
		/// Removes a leg from a given conference.
		/// </summary>
		public virtual void ConferenceRemove()
		{
			// Takes no line or conference argument. The control decides which leg is removed.
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("ConferenceRemove", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.ConferenceRemove();
		}

		/// <summary>
		/// Selects all voice codecs.
		/// </summary>
		public virtual void SelectAllVoiceCodecs()
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("SelectAllVoiceCodecs", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.SelectAllVoiceCodecs();
		}

		/// <summary>
		/// Selects a voice codec.
		/// </summary>
		public virtual void SelectVoiceCodec(System.Int32 nCodecNo)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("SelectVoiceCodec", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// nCodecNo is an index in the control's codec list, with VoiceCodecCount as the limit.
			// It is not checked here.
			ocx.SelectVoiceCodec(nCodecNo);
		}

		/// <summary>
		/// Deselects all voice codecs.
		/// </summary>
		public virtual void DeselectAllVoiceCodecs()
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("DeselectAllVoiceCodecs", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.DeselectAllVoiceCodecs();
		}

		/// <summary>
		/// Deselects a voice codec.
		/// </summary>
		public virtual void DeselectVoiceCodec(System.Int32 nCodecNo)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("DeselectVoiceCodec", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.DeselectVoiceCodec(nCodecNo);
		}

		/// <summary>
		/// Returns selected voice codec name.
		/// </summary>
		public virtual System.String GetVoiceCodecName(System.Int32 nCodecNo)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("GetVoiceCodecName", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.GetVoiceCodecName(nCodecNo);
		}

		/// <summary>
		/// Store configuration.
		/// </summary>
		public virtual void StoreConfiguration(System.String sFilePath)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("StoreConfiguration", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// Only the path is forwarded. File creation, overwriting and any failure are handled
			// inside the control.
			ocx.StoreConfiguration(sFilePath);
		}

		/// <summary>
		/// Loads configuration.
		/// </summary>
		public virtual void LoadConfiguration(System.String sFilePath)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("LoadConfiguration", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.LoadConfiguration(sFilePath);
		}

		/// <summary>
		/// Initializes a library instance.
		/// </summary>
		public virtual void Initialize(System.String sListenIP)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("Initialize", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// Must succeed before most call and registration methods have effect. IsInitialized
			// reports whether it did. sListenIP is passed through unchanged.
			ocx.Initialize(sListenIP);
		}

		/// <summary>
		/// Initializes the library instance using Web-configuration (i.e. SIP settings encrypted earlier).
		/// </summary>
		public virtual void WebInitialize(System.String sListenIP, System.String sEncryptedSettings)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("WebInitialize", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// sEncryptedSettings is expected to be a string produced by EncryptSipSettings. The
			// wrapper passes it through without inspecting it.
			ocx.WebInitialize(sListenIP, sEncryptedSettings);
		}

		/// <summary>
		/// Releases the object instance.
		/// </summary>
		public virtual void Shutdown()
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("Shutdown", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// Releases the control's library instance but not this wrapper. ocx stays set, so
			// later calls still reach the control and are not stopped by the null check.
			ocx.Shutdown();
		}

		/// <summary>
		/// Registers specified identity with a SIP server.
		/// </summary>
		public virtual void Register()
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("Register", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// Uses the account properties set earlier (UserID, LoginID, Password, Realm, the
			// proxies). The result arrives asynchronously through OnRegistrationSuccess or
			// OnRegistrationFailure, not as a return value.
			ocx.Register();
		}

		/// <summary>
		/// Unregisters registered identity from a SIP server.
		/// </summary>
		public virtual void UnRegister()
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("UnRegister", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// Completion is reported through OnUnregistration.
			ocx.UnRegister();
		}

		/// <summary>
		/// Outbound call to a remote sip party specified by a sip URL.
		/// </summary>
		public virtual void Connect(System.String sRemoteURI)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("Connect", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// Returns at once. Progress comes through OnConnectingLine, OnAlerting, OnConnected
			// and OnTerminatedLine.
			ocx.Connect(sRemoteURI);
		}

		/// <summary>
		/// Disconnects the connected party.
		/// </summary>
		public virtual void Disconnect()
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("Disconnect", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.Disconnect();
		}

		/// <summary>
		/// Accepts an incoming call.
		/// </summary>
		public virtual void AcceptCall()
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("AcceptCall", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.AcceptCall();
		}

		/// <summary>
		/// Transfers the remote party to the specified address.
		/// </summary>
		public virtual void TransferCall(System.String sDestinationURI)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("TransferCall", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.TransferCall(sDestinationURI);
		}

		/// <summary>
		/// Redirect the incomingcall to a different line.
		/// </summary>
		public virtual void RedirectCall(System.Int32 nDestinationLine)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("RedirectCall", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// nDestinationLine is a line number, not a URI. The outcome is reported by
			// OnRedirectSuccess or OnRedirectFailure.
			ocx.RedirectCall(nDestinationLine);
		}

		/// <summary>
		/// Puts the remote party on hold.
		/// </summary>
		public virtual void Hold()
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("Hold", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// Completion is reported through OnHold. A hold started by the other side raises
			// OnRemoteHold instead.
			ocx.Hold();
		}

		/// <summary>
		/// Unholds the remote party.
		/// </summary>
		public virtual void Unhold()
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("Unhold", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.Unhold();
		}

		/// <summary>
		/// Start sending UDP keep alive messages at the specified interval.
		/// </summary>
		public virtual void EnableKeepAlive(System.Int32 nSeconds)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("EnableKeepAlive", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// nSeconds is forwarded unchecked. The NATKeepAlive property holds the same kind of
			// setting.
			ocx.EnableKeepAlive(nSeconds);
		}

		/// <summary>
		/// Stops sending UDP keep alive messages.
		/// </summary>
		public virtual void DisableKeepAlive()
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("DisableKeepAlive", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.DisableKeepAlive();
		}

		/// <summary>
		/// Enables STUN server for NAT discovery.
		/// </summary>
		public virtual void EnableSTUN(System.String sServer, System.Int32 nPort)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("EnableSTUN", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// The result of the STUN request arrives as OnStunSuccess or OnStunFailure.
			ocx.EnableSTUN(sServer, nPort);
		}

		/// <summary>
		/// Disables STUN client.
		/// </summary>
		public virtual void DisableSTUN()
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("DisableSTUN", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.DisableSTUN();
		}

		/// <summary>
		/// Configures the client to use a TURN server.
		/// </summary>
		public virtual void EnableTURN(System.String sServer, System.Int32 nPort, System.String sUsername, System.String sPassword)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("EnableTURN", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// The TURN credentials are passed straight to the control. Nothing is stored in this
			// wrapper.
			ocx.EnableTURN(sServer, nPort, sUsername, sPassword);
		}

		/// <summary>
		/// Disables a TURN server.
		/// </summary>
		public virtual void DisableTURN()
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("DisableTURN", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.DisableTURN();
		}

		/// <summary>
		/// Sends a DTMF to the remote party.
		/// </summary>
		public virtual void SendDTMF(System.String sDigit)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("SendDTMF", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// The digit is passed as a string, and its length or content is not checked here.
			ocx.SendDTMF(sDigit);
		}

		/// <summary>
		/// Play an audio file to the remote party. Raise an OnPlayFileStop event when play is completed.
		/// </summary>
		public virtual void StartPlaying(System.String sFileName)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("StartPlaying", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// Per the summary, completion is reported through OnPlayfileStop. IsPlaying can be
			// polled in between.
			ocx.StartPlaying(sFileName);
		}

		/// <summary>
		/// Plays file on the given line.
		/// </summary>
		public virtual void StartPlayingAtLine(System.String sFileName, System.Int32 nLineNo)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("StartPlayingAtLine", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// Note the argument order: file name first, then line number, which is the reverse of
			// most line-based methods here.
			ocx.StartPlayingAtLine(sFileName, nLineNo);
		}

		/// <summary>
		/// Stops playing an audio file.
		/// </summary>
		public virtual void StopPlaying()
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("StopPlaying", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.StopPlaying();
		}

		/// <summary>
		/// Stops playing an audio file on given line.
		/// </summary>
		public virtual void StopPlayingAtLine(System.Int32 nLineNo)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("StopPlayingAtLine", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.StopPlayingAtLine(nLineNo);
		}

		/// <summary>
		/// Starts to capture what is heard from the remote party.
		/// </summary>
		public virtual void StartRecording(System.String sFileName)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("StartRecording", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// The file is created by the control. The path is forwarded unchecked.
			ocx.StartRecording(sFileName);
		}

		/// <summary>
		/// Stops recording the incoming audio and saving it to a file.
		/// </summary>
		public virtual void StopRecording()
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("StopRecording", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.StopRecording();
		}

		/// <summary>
		/// Retrieves the name of the detected output device with given index.
		/// </summary>
		public virtual System.String GetOutDevName(System.Int32 nIndex)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("GetOutDevName", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.GetOutDevName(nIndex);
		}

		/// <summary>
		/// Returns the name of the detected input device with given index.
		/// </summary>
		public virtual System.String GetInDevName(System.Int32 nIndex)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("GetInDevName", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.GetInDevName(nIndex);
		}

		/// <summary>
		/// Sets license key.
		/// </summary>
		public virtual void SetLicenseKey(System.String sCustomerID, System.String sLicenseKey)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("SetLicenseKey", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// The customer ID and key are forwarded as given, and the call has no return value.
			// Any rejection is left to the control to report, for example through LastError.
			ocx.SetLicenseKey(sCustomerID, sLicenseKey);
		}

		/// <summary>
		/// Sets web license.
		/// </summary>
		public virtual void SetWebLicense(System.String sCustomerID, System.String sWebKey)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("SetWebLicense", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.SetWebLicense(sCustomerID, sWebKey);
		}

		/// <summary>
		/// Encrypts SIP settings.
		/// </summary>
		public virtual System.String EncryptSipSettings(System.String sCustomerID, System.String sWebKey, System.String sRealm, System.String sOutboundProxy, System.String sRegistrationProxy, System.String sUserId, System.String sLoginId, System.String sPassword)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("EncryptSipSettings", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// The eight strings are forwarded in this exact order. Reordering the arguments would
			// silently mix up the fields, because all of them are strings.
			System.String _retVal = ocx.EncryptSipSettings(sCustomerID, sWebKey, sRealm, sOutboundProxy, sRegistrationProxy, sUserId, sLoginId, sPassword);
			return _retVal;
		}

		/// <summary>
		/// Sends a pager message.
		/// </summary>
		public virtual System.String SendPagerMessage(System.String sDestinationURI, System.String sMessageText, System.String sSubject)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("SendPagerMessage", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// The returned string comes straight from the control. Its meaning is defined by the
			// control, not by this wrapper.
			return ocx.SendPagerMessage(sDestinationURI, sMessageText, sSubject);
		}

		#endregion
		#region helpers

		/// <summary>
		/// Joins two conferences.
		/// </summary>
		public virtual void ConferenceJoin()
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("ConferenceJoin", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// Takes no arguments. The control decides which calls or conferences are joined.
			ocx.ConferenceJoin();
		}

		#endregion
		#endregion

		#region ActiveX helper methods

		/// <summary>
		/// Hook up the rcw object events (If any) with the sinks implemented in here.
		/// If the component has no events then this is a no-op.
		/// </summary>
		protected override void CreateSink()
		{
			// 1. Instantiate our event handler.
			try
			{
				// The multicaster is given this wrapper so it can call the internal RaiseOn...
				// methods. If this constructor throws, cookie stays null and no events are ever
				// raised.
				eventMulticaster = new AxSIPClientCtlEventMulticaster(this);

				// 2. Hook up the connection point cookie.
				cookie = new AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(SIPActiveXLib._ISIPClientCtlEvents));
			}
			catch (Exception)
			{
				// Intentionally eat this one
			}
		}

		/// <summary>
		/// Disconnect any events that we may have hooked up.
		///
		/// If the object didn't publish any events, this is a no-op.
		/// </summary>
		protected override void DetachSink()
		{
			try
			{
				// When CreateSink never assigned a cookie, this call throws, and the exception
				// lands in the catch below.
				cookie.Disconnect();
			}
			catch (Exception)
			{
				// Intentionally eat this one.
			}
		}

		/// <summary>
		/// Called when it is time to attach the raw ocx to the properties and methods
		/// of this class
		/// </summary>
		protected override void AttachInterfaces()
		{
			try
			{
				// If the cast fails, ocx stays null. Every wrapper member then throws
				// InvalidActiveXStateException instead of calling into the control.
				ocx = (SIPActiveXLib.ISIPClientCtl) GetOcx();
			}
			catch(Exception)
			{
				// Intentionally eat this one
			}
		}
		#endregion

		#region ActiveX delegates

		/// <summary>
		/// The RaiseOn... methods are internal so the event multicaster can reach them. Each one
		/// only invokes subscribers, and with no subscriber the event is simply dropped. The sender
		/// and arguments come from the multicaster unchanged.
		/// </summary>
		internal void RaiseOnOnStunSuccess( object sender, System.EventArgs e)
		{
			if (OnStunSuccess != null) 
			{
				OnStunSuccess(sender, e);
			}
		}
		internal void RaiseOnOnStunFailure( object sender, System.EventArgs e)
		{
			if (OnStunFailure != null) 
			{
				OnStunFailure(sender, e);
			}
		}
		internal void RaiseOnOnRegistrationSuccess( object sender, System.EventArgs e)
		{
			if (OnRegistrationSuccess != null) 
			{
				OnRegistrationSuccess(sender, e);
			}
		}
		internal void RaiseOnOnRegistrationFailure( object sender, System.EventArgs e)
		{
			if (OnRegistrationFailure != null) 
			{
				OnRegistrationFailure(sender, e);
			}
		}
		internal void RaiseOnOnUnregistration( object sender, System.EventArgs e)
		{
			if (OnUnregistration != null) 
			{
				OnUnregistration(sender, e);
			}
		}
		/// <summary>
		/// Event-specific argument classes carry the COM event parameters. The simple events above
		/// use plain EventArgs.
		/// </summary>
		internal void RaiseOnOnReregistration( object sender, _ISIPClientCtlEvents_OnReregistrationEvent e)
		{
			if (OnReregistration != null) 
			{
				OnReregistration(sender, e);
			}
		}
		internal void RaiseOnOnAlerting( object sender, _ISIPClientCtlEvents_OnAlertingEvent e)
		{
			if (OnAlerting != null) 
			{
				OnAlerting(sender, e);
			}
		}
		internal void RaiseOnOnConnected( object sender, _ISIPClientCtlEvents_OnConnectedEvent e)
		{
			if (OnConnected != null) 
			{
				OnConnected(sender, e);
			}
		}
		internal void RaiseOnOnRedirectSuccess( object sender, _ISIPClientCtlEvents_OnRedirectSuccessEvent e)
		{
			if (OnRedirectSuccess != null) 
			{
				OnRedirectSuccess(sender, e);
			}
		}
		internal void RaiseOnOnRedirectFailure( object sender, _ISIPClientCtlEvents_OnRedirectFailureEvent e)
		{
			if (OnRedirectFailure != null) 
			{
				OnRedirectFailure(sender, e);
			}
		}
		internal void RaiseOnOnDTMF( object sender, _ISIPClientCtlEvents_OnDTMFEvent e)
		{
			if (OnDTMF != null) 
			{
				OnDTMF(sender, e);
			}
		}
		internal void RaiseOnOnTerminatedLine( object sender, _ISIPClientCtlEvents_OnTerminatedLineEvent e)
		{
			if (OnTerminatedLine != null) 
			{
				OnTerminatedLine(sender, e);
			}
		}
		internal void RaiseOnOnConnectingLine( object sender, _ISIPClientCtlEvents_OnConnectingLineEvent e)
		{
			if (OnConnectingLine != null) 
			{
				OnConnectingLine(sender, e);
			}
		}
		internal void RaiseOnOnPlayfileStop( object sender, _ISIPClientCtlEvents_OnPlayfileStopEvent e)
		{
			if (OnPlayfileStop != null) 
			{
				OnPlayfileStop(sender, e);
			}
		}
		internal void RaiseOnOnHold( object sender, _ISIPClientCtlEvents_OnHoldEvent e)
		{
			if (OnHold != null) 
			{
				OnHold(sender, e);
			}
		}
		internal void RaiseOnOnRemoteHold( object sender, _ISIPClientCtlEvents_OnRemoteHoldEvent e)
		{
			if (OnRemoteHold != null) 
			{
				OnRemoteHold(sender, e);
			}
		}
		internal void RaiseOnOnPIMIncomingMessage( object sender, _ISIPClientCtlEvents_OnPIMIncomingMessageEvent e)
		{
			if (OnPIMIncomingMessage != null) 
			{
				OnPIMIncomingMessage(sender, e);
			}
		}
		internal void RaiseOnOnLocalMediaStarted( object sender, _ISIPClientCtlEvents_OnLocalMediaStartedEvent e)
		{
			if (OnLocalMediaStarted != null) 
			{
				OnLocalMediaStarted(sender, e);
			}
		}
		internal void RaiseOnOnLocalMediaStoped( object sender, _ISIPClientCtlEvents_OnLocalMediaStopedEvent e)
		{
			if (OnLocalMediaStoped != null) 
			{
				OnLocalMediaStoped(sender, e);
			}
		}
		internal void RaiseOnOnRemoteMediaStarted( object sender, _ISIPClientCtlEvents_OnRemoteMediaStartedEvent e)
		{
			if (OnRemoteMediaStarted != null) 
			{
				OnRemoteMediaStarted(sender, e);
			}
		}
		internal void RaiseOnOnRemoteMediaStoped( object sender, _ISIPClientCtlEvents_OnRemoteMediaStopedEvent e)
		{
			if (OnRemoteMediaStoped != null) 
			{
				OnRemoteMediaStoped(sender, e);
			}
		}
		internal void RaiseOnOnOutgoingSipRequest( object sender, _ISIPClientCtlEvents_OnOutgoingSipRequestEvent e)
		{
			if (OnOutgoingSipRequest != null) 
			{
				OnOutgoingSipRequest(sender, e);
			}
		}
		internal void RaiseOnOnOutgoingSipResponse( object sender, _ISIPClientCtlEvents_OnOutgoingSipResponseEvent e)
		{
			if (OnOutgoingSipResponse != null) 
			{
				OnOutgoingSipResponse(sender, e);
			}
		}
		internal void RaiseOnOnIncomingSipRequest( object sender, _ISIPClientCtlEvents_OnIncomingSipRequestEvent e)
		{
			if (OnIncomingSipRequest != null) 
			{
				OnIncomingSipRequest(sender, e);
			}
		}
		internal void RaiseOnOnIncomingSipResponse( object sender, _ISIPClientCtlEvents_OnIncomingSipResponseEvent e)
		{
			if (OnIncomingSipResponse != null) 
			{
				OnIncomingSipResponse(sender, e);
			}
		}

		#endregion
	}
	#endregion
}
