/*
 * Edits the settings of a SIP ActiveX control that the caller passes in: SIP account, NAT, audio
 * devices, DSP and keep-alive. On construction it lists the control's audio devices and then loads
 * settings.xml into the form's controls. Save writes those values back to the same file, with both
 * passwords encrypted for the current Windows user. Device, ICE, DSP and keep-alive changes are
 * pushed to the control as soon as the user makes them; the other fields are only stored in the
 * file. Errors from the control are shown in a message box that includes the control's LastError
 * text.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using AxSIPActiveXLib;

using System.Xml;
using System.Text;
using System.Security.Cryptography;

namespace softphone
{
	/// <summary>
	/// Summary description for Settings.
	/// </summary>
	public class Settings : System.Windows.Forms.Form
	{
		/// <summary>
		/// The control that every device, DSP, ICE and keep-alive handler writes to, and whose
		/// LastError ReportError shows; it is set once in the constructor.
		/// </summary>
		private AxSIPActiveXLib.AxSIPClientCtl   AxSIPClientCtl;

		internal System.Windows.Forms.GroupBox GbSipAccountSettings;
		internal System.Windows.Forms.ComboBox CbTransportType;
		internal System.Windows.Forms.Label LblTransportType;
		internal System.Windows.Forms.CheckBox CbEnableLogging;
		internal System.Windows.Forms.TextBox TbOutboundProxy;
		internal System.Windows.Forms.Label LblOutboundProxy;
		internal System.Windows.Forms.TextBox TbListenPort;
		internal System.Windows.Forms.Label LblListenPort;
		internal System.Windows.Forms.TextBox TbListenIP;
		internal System.Windows.Forms.Label LblListenIP;
		internal System.Windows.Forms.TextBox TbSIPProxy;
		internal System.Windows.Forms.Label LblSIPProxy;
		internal System.Windows.Forms.TextBox TbPassword;
		internal System.Windows.Forms.Label LblPassword;
		internal System.Windows.Forms.TextBox TbLoginID;
		internal System.Windows.Forms.Label LblLoginID;
		internal System.Windows.Forms.GroupBox GbNATSettings;
		internal System.Windows.Forms.Label LblNatType;
		internal System.Windows.Forms.TextBox TbNatPassword;
		internal System.Windows.Forms.Label LblNatPassword;
		internal System.Windows.Forms.TextBox TbNatUsername;
		internal System.Windows.Forms.Label LblNatUsername;
		internal System.Windows.Forms.CheckBox CbICE;
		internal System.Windows.Forms.TextBox TbNatPort;
		internal System.Windows.Forms.Label LblNatPort;
		internal System.Windows.Forms.TextBox TbNatServer;
		internal System.Windows.Forms.Label LblNatServer;
		internal System.Windows.Forms.GroupBox GbDSP;
		internal System.Windows.Forms.CheckBox CbNoiseReduction;
		internal System.Windows.Forms.CheckBox CbAEC;
		internal System.Windows.Forms.CheckBox CbAGC;
		internal System.Windows.Forms.GroupBox GbSpeaker;
		internal System.Windows.Forms.ComboBox CbSpeakerDevice;
		internal System.Windows.Forms.Label LblSpeakerDevice;
		internal System.Windows.Forms.GroupBox GbMicrophone;
		internal System.Windows.Forms.ComboBox CbMicrophoneDevice;
		internal System.Windows.Forms.Label LblMicrophoneDevice;
		internal System.Windows.Forms.GroupBox GbKeepaliveSettings;
		internal System.Windows.Forms.TextBox TbKeepaliveInterval;
		internal System.Windows.Forms.Label LblKeepaliveInterval;
		private System.Windows.Forms.Button button1;
		private System.Windows.Forms.Button button17;
		private System.Windows.Forms.CheckBox Disable_alive;
		internal System.Windows.Forms.ComboBox CbNatType;

		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.IContainer components = null;

		/// <summary>
		/// InitializeComponent must run first, because both later calls use the controls it
		/// creates. setup_devices must run before Load_settings so that the saved device indexes
		/// land in lists that are already filled.
		/// </summary>
		public Settings(ref AxSIPActiveXLib.AxSIPClientCtl AxSIPClientCtl)
		{
			this.AxSIPClientCtl = AxSIPClientCtl;

			InitializeComponent();

			// Selecting items and setting Checked from here on raise the handlers wired in
			// InitializeComponent. Loading therefore also pushes the device, ICE, DSP and
			// keep-alive values to the control whenever a value differs from the designer default.
			setup_devices();
			Load_settings();
		}

		/// <summary>
		/// Fills each list with names for indexes 0 to count-1 and preselects the control's current
		/// device, falling back to index 0. For example, with OutDevNum 3 and the current name
		/// equal to item 2, index 2 is selected. If two names match, the later one wins.
		/// </summary>
		void setup_devices()
		{
			// speaker devices
			CbSpeakerDevice.Items.Clear();
			
			int n, nLastIndex = AxSIPClientCtl.OutDevNum - 1;
			string sDevice = AxSIPClientCtl.OutputDeviceName;
			int i = 0;

			for(n = 0; n <= nLastIndex; n++)
			{
				string item = AxSIPClientCtl.GetOutDevName(n);
				int nIndex = CbSpeakerDevice.Items.Add(item);

				if (item == sDevice)
					i = nIndex;
			}

			// With no devices nLastIndex is -1, and setting SelectedIndex 0 on the empty list
			// would throw, so the selection is skipped.
			if (nLastIndex >= 0)
				CbSpeakerDevice.SelectedIndex = i;

			// Microphone devices
			CbMicrophoneDevice.Items.Clear();

			nLastIndex = AxSIPClientCtl.InDevNum - 1;
			sDevice = AxSIPClientCtl.InputDeviceName;
			i = 0;

			for(n = 0; n <= nLastIndex; n++)
			{
				string item = AxSIPClientCtl.GetInDevName(n);
				int nIndex = CbMicrophoneDevice.Items.Add(item);

				if (item == sDevice)
					i = nIndex;
			}

			if (nLastIndex >= 0)
				CbMicrophoneDevice.SelectedIndex = i;
		}

		/// <summary>
		/// Closes without writing the file. Device, ICE, DSP and keep-alive changes already sent to
		/// the control are not undone.
		/// </summary>
		private void button1_Click(object sender, System.EventArgs e)
		{
			Close();
		}

		/// <summary>
		/// The file is written before the form closes, so the message appears only after a save
		/// that did not throw.
		/// </summary>
		private void button17_Click(object sender, System.EventArgs e)
		{
			Save();
			Close();

			MessageBox.Show("To apply the new settings please turn the phone Off then turn it on!");
		}

		/// <summary>
		/// Each value is taken from the first element with the matching tag. A missing file, a
		/// missing element or a value that fails to parse jumps to the outer catch, so every field
		/// after that point keeps its designer default and no error is shown.
		/// </summary>
		void Load_settings()
		{
			try
			{
				XmlDocument doc = new XmlDocument();
				doc.Load("settings.xml");

				XmlNodeList nodes;

				nodes = doc.GetElementsByTagName("TbLoginID");
				TbLoginID.Text = nodes[0].InnerText;
				nodes = doc.GetElementsByTagName("TbListenIP");
				TbListenIP.Text = nodes[0].InnerText;
				nodes = doc.GetElementsByTagName("TbPassword");
				// Unprotect also accepts a value that is not encrypted and returns it unchanged.
				TbPassword.Text = Unprotect(nodes[0].InnerText);
				nodes = doc.GetElementsByTagName("TbSIPProxy");
				TbSIPProxy.Text = nodes[0].InnerText;
				nodes = doc.GetElementsByTagName("TbListenPort");
				TbListenPort.Text = nodes[0].InnerText;
				nodes = doc.GetElementsByTagName("TbOutboundProxy");
				TbOutboundProxy.Text = nodes[0].InnerText;

				nodes   = doc.GetElementsByTagName("CbEnableLogging");
				CbEnableLogging.Checked = bool.Parse(nodes[0].InnerText);
				
				nodes   = doc.GetElementsByTagName("CbTransportType");
				// The number is an index into UDP and TCP. Saving writes -1 when nothing is
				// selected, which clears the selection here; any other out-of-range number throws
				// and ends loading.
				CbTransportType.SelectedIndex = int.Parse(nodes[0].InnerText);

				// NAT
				nodes = doc.GetElementsByTagName("TbNatServer");
				TbNatServer.Text = nodes[0].InnerText;
				nodes = doc.GetElementsByTagName("TbNatPort");
				TbNatPort.Text = nodes[0].InnerText;
				nodes = doc.GetElementsByTagName("TbNatUsername");
				TbNatUsername.Text = nodes[0].InnerText;
				nodes = doc.GetElementsByTagName("TbNatPassword");
				TbNatPassword.Text = Unprotect(nodes[0].InnerText);
				nodes = doc.GetElementsByTagName("CbICE");
				CbICE.Checked = bool.Parse(nodes[0].InnerText);
				nodes = doc.GetElementsByTagName("CbNatType");
				CbNatType.SelectedIndex = int.Parse(nodes[0].InnerText);

				// This block has its own catch, so an index that no longer fits the current device
				// list does not stop the DSP and keep-alive values from loading.
				try
				{
					// Devices
					// -1 was saved when no device was selected; the current device then stays.
					nodes = doc.GetElementsByTagName("CbSpeakerDevice");
					// Devices are stored by position, not by name. If the device count has shrunk
					// since saving, SelectedIndex throws ArgumentOutOfRangeException and the inner
					// catch keeps the device chosen by setup_devices.
					int nDevice = int.Parse(nodes[0].InnerText);
					if (nDevice >= 0)
						CbSpeakerDevice.SelectedIndex = nDevice;

					nodes = doc.GetElementsByTagName("CbMicrophoneDevice");
					nDevice = int.Parse(nodes[0].InnerText);
					if (nDevice >= 0)
						CbMicrophoneDevice.SelectedIndex = nDevice;
				}
				catch 
				{
				}

				// DSP
				nodes = doc.GetElementsByTagName("CbAGC");
				CbAGC.Checked = bool.Parse(nodes[0].InnerText);
				nodes = doc.GetElementsByTagName("CbAEC");
				CbAEC.Checked = bool.Parse(nodes[0].InnerText);
				nodes = doc.GetElementsByTagName("CbNoiseReduction");
				CbNoiseReduction.Checked = bool.Parse(nodes[0].InnerText);

				// Keepalive
				nodes = doc.GetElementsByTagName("TbKeepaliveInterval");
				TbKeepaliveInterval.Text = nodes[0].InnerText;

				nodes = doc.GetElementsByTagName("Disable_alive");
				// This is loaded after the interval on purpose: its CheckedChanged handler reads
				// TbKeepaliveInterval to enable or disable keep-alive on the control.
				Disable_alive.Checked = bool.Parse(nodes[0].InnerText);
			}
			catch
			{}
		}

		/// <summary>
		/// Overwrites settings.xml in the working directory. The element names match the tags that
		/// Load_settings reads, and booleans are written as "True" or "False", which bool.Parse
		/// accepts.
		/// </summary>
		void Save()
		{
			XmlTextWriter writer = new XmlTextWriter("settings.xml", null);

			writer.WriteStartDocument();
			writer.WriteComment("The settings of the SofPhone!");
			writer.WriteStartElement("Settings");

			writer.WriteStartElement("TbLoginID", "");
			writer.WriteString(TbLoginID.Text);
			writer.WriteEndElement();

			writer.WriteStartElement("TbListenIP", "");
			writer.WriteString(TbListenIP.Text);
			writer.WriteEndElement();

			writer.WriteStartElement("TbPassword", "");
			// Only the encrypted, Base64-encoded password is written; Load_settings reverses it
			// with Unprotect.
			writer.WriteString(Protect(TbPassword.Text));
			writer.WriteEndElement();

			writer.WriteStartElement("TbListenPort", "");
			writer.WriteString(TbListenPort.Text);
			writer.WriteEndElement();

			writer.WriteStartElement("TbSIPProxy", "");
			writer.WriteString(TbSIPProxy.Text);
			writer.WriteEndElement();

			writer.WriteStartElement("TbListenPort", "");
			writer.WriteString(TbListenPort.Text);
			writer.WriteEndElement();

			writer.WriteStartElement("TbOutboundProxy", "");
			writer.WriteString(TbOutboundProxy.Text);
			writer.WriteEndElement();
			
			writer.WriteStartElement("CbEnableLogging", "");
			writer.WriteString(CbEnableLogging.Checked.ToString());
			writer.WriteEndElement();
			
			writer.WriteStartElement("CbTransportType", "");
			// Written as an integer index, or -1 when nothing is selected.
			writer.WriteString(this.CbTransportType.SelectedIndex.ToString());
			writer.WriteEndElement();

			// NAT
			writer.WriteStartElement("TbNatServer", "");
			writer.WriteString(TbNatServer.Text);
			writer.WriteEndElement();

			writer.WriteStartElement("TbNatPort", "");
			writer.WriteString(TbNatPort.Text);
			writer.WriteEndElement();

			writer.WriteStartElement("TbNatUsername", "");
			writer.WriteString(TbNatUsername.Text);
			writer.WriteEndElement();

			writer.WriteStartElement("TbNatPassword", "");
			writer.WriteString(Protect(TbNatPassword.Text));
			writer.WriteEndElement();
		
			writer.WriteStartElement("CbICE", "");
			writer.WriteString(CbICE.Checked.ToString());
			writer.WriteEndElement();

			writer.WriteStartElement("CbNatType", "");
			writer.WriteString(CbNatType.SelectedIndex.ToString());
			writer.WriteEndElement();

			// Devices
			writer.WriteStartElement("CbSpeakerDevice", "");
			// The list position is saved, so the same index may point to a different device if the
			// device order changes.
			writer.WriteString(CbSpeakerDevice.SelectedIndex.ToString());
			writer.WriteEndElement();

			writer.WriteStartElement("CbMicrophoneDevice", "");
			writer.WriteString(CbMicrophoneDevice.SelectedIndex.ToString());
			writer.WriteEndElement();

			// DSP
			writer.WriteStartElement("CbAGC", "");
			writer.WriteString(CbAGC.Checked.ToString());
			writer.WriteEndElement();
			writer.WriteStartElement("CbAEC", "");
			writer.WriteString(CbAEC.Checked.ToString());
			writer.WriteEndElement();
			writer.WriteStartElement("CbNoiseReduction", "");
			writer.WriteString(CbNoiseReduction.Checked.ToString());
			writer.WriteEndElement();

			// Keepalive
			writer.WriteStartElement("TbKeepaliveInterval", "");
			writer.WriteString(TbKeepaliveInterval.Text);
			writer.WriteEndElement();

			writer.WriteStartElement("Disable_alive", "");
			writer.WriteString(Disable_alive.Checked.ToString());
			writer.WriteEndElement();
			
			writer.WriteEndElement();
			writer.WriteEndDocument();
			
			// Closing flushes the buffered XML to disk; the file may be incomplete until then.
			writer.Close();
		}

		/// <summary>
		/// Passwords are kept encrypted for the current user, so settings.xml holds no clear text.
		/// </summary>
		static string Protect(string text)
		{
			// Base64 turns the encrypted bytes into text that fits inside an XML element. No extra
			// entropy is passed, so the current-user scope alone limits who can decrypt.
			return Convert.ToBase64String(ProtectedData.Protect(Encoding.UTF8.GetBytes(text), null, DataProtectionScope.CurrentUser));
		}

		/// <summary>
		/// A value that does not decrypt, such as a password saved in clear text before, is read as it is.
		/// </summary>
		static string Unprotect(string text)
		{
			try
			{
				// Invalid Base64 or a failed decryption both fall through to the catch.
				return Encoding.UTF8.GetString(ProtectedData.Unprotect(Convert.FromBase64String(text), null, DataProtectionScope.CurrentUser));
			}
			catch
			{
				return text;
			}
		}

		private void CbMicrophoneDevice_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			try
			{
				// With no selection SelectedIndex is -1, the indexer throws, and ReportError shows
				// the message.
				string sDevice = CbMicrophoneDevice.Items[CbMicrophoneDevice.SelectedIndex].ToString();
				AxSIPClientCtl.InputDeviceName = sDevice;
			}
			catch (Exception ex)
			{
				ReportError(ex);
			}
		}

		internal void ReportError(Exception ex)
		{
			// Joins the .NET exception message and the control's own LastError with a blank line
			// between them.
			string sErrorMsg = ex.Message + "\r\n\r\n" + AxSIPClientCtl.LastError;
			MessageBox.Show(this, sErrorMsg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop);
		}

		private void CbSpeakerDevice_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			try
			{
				string sDevice = CbSpeakerDevice.Items[CbSpeakerDevice.SelectedIndex].ToString();
				AxSIPClientCtl.OutputDeviceName = sDevice;
			}
			catch (Exception ex)
			{
				ReportError(ex);
			}
		}

		private void Settings_Load(object sender, System.EventArgs e)
		{
		
		}

		private void GbNATSettings_Enter(object sender, System.EventArgs e)
		{
		
		}

		private void Disable_alive_CheckedChanged(object sender, System.EventArgs e)
		{
			// Checking the box turns keep-alive off. Unchecking it turns keep-alive on at the typed interval.
			try
			{
				// For example, an unchecked box with interval "30" calls EnableKeepAlive(30).
				// Non-numeric text makes int.Parse throw, and the error is reported.
				if( Disable_alive.Checked == false && TbKeepaliveInterval.Text.Length > 0)
					AxSIPClientCtl.EnableKeepAlive(int.Parse(TbKeepaliveInterval.Text));
				else
				    AxSIPClientCtl.DisableKeepAlive();
			}
			catch(Exception ex)
			{
				ReportError(ex);
			}
		}

		private void TbKeepaliveInterval_TextChanged(object sender, System.EventArgs e)
		{
			// An empty interval disables the Disable box, so keep-alive cannot be switched back on
			// from it with no interval to use.
			if(TbKeepaliveInterval.Text.Length > 0) 
				Disable_alive.Enabled = true;
			else
				Disable_alive.Enabled = false;
		}

		private void CbICE_CheckedChanged(object sender, System.EventArgs e)
		{
			try
			{
				// Mirrors the checkbox to the control's ICE property as soon as the user changes
				// it.
				if(CbICE.Checked == true)
					AxSIPClientCtl.ICE = true;
				else
					AxSIPClientCtl.ICE = false;
			}
			catch(Exception ex)
			{
				ReportError(ex);
			}
		}

		private void CbAGC_CheckedChanged(object sender, System.EventArgs e)
		{
			try
			{
				// Each DSP checkbox maps directly to one boolean property on the control, and a
				// failure is shown through ReportError.
				AxSIPClientCtl.AGC = CbAGC.Checked;
			}
			catch(Exception ex)
			{
				ReportError(ex);
			}		
		}

		private void CbAEC_CheckedChanged(object sender, System.EventArgs e)
		{
			try
			{
				AxSIPClientCtl.AEC = CbAEC.Checked;
			}
			catch(Exception ex)
			{
				ReportError(ex);
			}		
		}

		private void CbNoiseReduction_CheckedChanged(object sender, System.EventArgs e)
		{
			try
			{
				AxSIPClientCtl.NoiseReduction = CbNoiseReduction.Checked;
			}
			catch(Exception ex)
			{
				ReportError(ex);
			}		
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			// components is only disposed when it exists and disposal comes from Dispose rather
			// than from the finalizer.
			if( disposing && (components != null) )
			{
				components.Dispose();
			}
			base.Dispose( disposing );
		}

		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(Settings));
			this.GbSipAccountSettings = new System.Windows.Forms.GroupBox();
			this.CbTransportType = new System.Windows.Forms.ComboBox();
			this.LblTransportType = new System.Windows.Forms.Label();
			this.CbEnableLogging = new System.Windows.Forms.CheckBox();
			this.TbOutboundProxy = new System.Windows.Forms.TextBox();
			this.LblOutboundProxy = new System.Windows.Forms.Label();
			this.TbListenPort = new System.Windows.Forms.TextBox();
			this.LblListenPort = new System.Windows.Forms.Label();
			this.TbListenIP = new System.Windows.Forms.TextBox();
			this.LblListenIP = new System.Windows.Forms.Label();
			this.TbSIPProxy = new System.Windows.Forms.TextBox();
			this.LblSIPProxy = new System.Windows.Forms.Label();
			this.TbPassword = new System.Windows.Forms.TextBox();
			this.LblPassword = new System.Windows.Forms.Label();
			this.TbLoginID = new System.Windows.Forms.TextBox();
			this.LblLoginID = new System.Windows.Forms.Label();
			this.GbNATSettings = new System.Windows.Forms.GroupBox();
			this.CbNatType = new System.Windows.Forms.ComboBox();
			this.LblNatType = new System.Windows.Forms.Label();
			this.TbNatPassword = new System.Windows.Forms.TextBox();
			this.LblNatPassword = new System.Windows.Forms.Label();
			this.TbNatUsername = new System.Windows.Forms.TextBox();
			this.LblNatUsername = new System.Windows.Forms.Label();
			this.CbICE = new System.Windows.Forms.CheckBox();
			this.TbNatPort = new System.Windows.Forms.TextBox();
			this.LblNatPort = new System.Windows.Forms.Label();
			this.TbNatServer = new System.Windows.Forms.TextBox();
			this.LblNatServer = new System.Windows.Forms.Label();
			this.GbDSP = new System.Windows.Forms.GroupBox();
			this.CbNoiseReduction = new System.Windows.Forms.CheckBox();
			this.CbAEC = new System.Windows.Forms.CheckBox();
			this.CbAGC = new System.Windows.Forms.CheckBox();
			this.GbSpeaker = new System.Windows.Forms.GroupBox();
			this.CbSpeakerDevice = new System.Windows.Forms.ComboBox();
			this.LblSpeakerDevice = new System.Windows.Forms.Label();
			this.GbMicrophone = new System.Windows.Forms.GroupBox();
			this.CbMicrophoneDevice = new System.Windows.Forms.ComboBox();
			this.LblMicrophoneDevice = new System.Windows.Forms.Label();
			this.GbKeepaliveSettings = new System.Windows.Forms.GroupBox();
			this.Disable_alive = new System.Windows.Forms.CheckBox();
			this.TbKeepaliveInterval = new System.Windows.Forms.TextBox();
			this.LblKeepaliveInterval = new System.Windows.Forms.Label();
			this.button1 = new System.Windows.Forms.Button();
			this.button17 = new System.Windows.Forms.Button();
			this.GbSipAccountSettings.SuspendLayout();
			this.GbNATSettings.SuspendLayout();
			this.GbDSP.SuspendLayout();
			this.GbSpeaker.SuspendLayout();
			this.GbMicrophone.SuspendLayout();
			this.GbKeepaliveSettings.SuspendLayout();
			this.SuspendLayout();
			// 
			// GbSipAccountSettings
			// 
			this.GbSipAccountSettings.Controls.Add(this.CbTransportType);
			this.GbSipAccountSettings.Controls.Add(this.LblTransportType);
			this.GbSipAccountSettings.Controls.Add(this.CbEnableLogging);
			this.GbSipAccountSettings.Controls.Add(this.TbOutboundProxy);
			this.GbSipAccountSettings.Controls.Add(this.LblOutboundProxy);
			this.GbSipAccountSettings.Controls.Add(this.TbListenPort);
			this.GbSipAccountSettings.Controls.Add(this.LblListenPort);
			this.GbSipAccountSettings.Controls.Add(this.TbListenIP);
			this.GbSipAccountSettings.Controls.Add(this.LblListenIP);
			this.GbSipAccountSettings.Controls.Add(this.TbSIPProxy);
			this.GbSipAccountSettings.Controls.Add(this.LblSIPProxy);
			this.GbSipAccountSettings.Controls.Add(this.TbPassword);
			this.GbSipAccountSettings.Controls.Add(this.LblPassword);
			this.GbSipAccountSettings.Controls.Add(this.TbLoginID);
			this.GbSipAccountSettings.Controls.Add(this.LblLoginID);
			this.GbSipAccountSettings.Location = new System.Drawing.Point(12, 12);
			this.GbSipAccountSettings.Name = "GbSipAccountSettings";
			this.GbSipAccountSettings.Size = new System.Drawing.Size(556, 102);
			this.GbSipAccountSettings.TabIndex = 1;
			this.GbSipAccountSettings.TabStop = false;
			this.GbSipAccountSettings.Text = "SIP Account Settings";
			// 
			// CbTransportType
			// 
			this.CbTransportType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.CbTransportType.FormattingEnabled = true;
			this.CbTransportType.Items.AddRange(new object[] {
																	"UDP",
																	"TCP"});
			this.CbTransportType.Location = new System.Drawing.Point(180, 73);
			this.CbTransportType.Name = "CbTransportType";
			this.CbTransportType.Size = new System.Drawing.Size(56, 21);
			this.CbTransportType.TabIndex = 17;
			// 
			// LblTransportType
			// 
			this.LblTransportType.AutoSize = true;
			this.LblTransportType.Location = new System.Drawing.Point(119, 76);
			this.LblTransportType.Name = "LblTransportType";
			this.LblTransportType.Size = new System.Drawing.Size(55, 13);
			this.LblTransportType.TabIndex = 16;
			this.LblTransportType.Text = "Transport:";
			// 
			// CbEnableLogging
			// 
			this.CbEnableLogging.AutoSize = true;
			this.CbEnableLogging.Location = new System.Drawing.Point(9, 75);
			this.CbEnableLogging.Name = "CbEnableLogging";
			this.CbEnableLogging.Size = new System.Drawing.Size(96, 17);
			this.CbEnableLogging.TabIndex = 15;
			this.CbEnableLogging.Text = "Enable logging";
			this.CbEnableLogging.UseVisualStyleBackColor = true;
			// 
			// TbOutboundProxy
			// 
			this.TbOutboundProxy.Location = new System.Drawing.Point(446, 45);
			this.TbOutboundProxy.Name = "TbOutboundProxy";
			this.TbOutboundProxy.Size = new System.Drawing.Size(100, 20);
			this.TbOutboundProxy.TabIndex = 11;
			// 
			// LblOutboundProxy
			// 
			this.LblOutboundProxy.AutoSize = true;
			this.LblOutboundProxy.Location = new System.Drawing.Point(354, 45);
			this.LblOutboundProxy.Name = "LblOutboundProxy";
			this.LblOutboundProxy.Size = new System.Drawing.Size(86, 13);
			this.LblOutboundProxy.TabIndex = 10;
			this.LblOutboundProxy.Text = "Outbound Proxy:";
			// 
			// TbListenPort
			// 
			this.TbListenPort.Location = new System.Drawing.Point(248, 45);
			this.TbListenPort.Name = "TbListenPort";
			this.TbListenPort.Size = new System.Drawing.Size(100, 20);
			this.TbListenPort.TabIndex = 9;
			// 
			// LblListenPort
			// 
			this.LblListenPort.AutoSize = true;
			this.LblListenPort.Location = new System.Drawing.Point(177, 48);
			this.LblListenPort.Name = "LblListenPort";
			this.LblListenPort.Size = new System.Drawing.Size(60, 13);
			this.LblListenPort.TabIndex = 8;
			this.LblListenPort.Text = "Listen Port:";
			// 
			// TbListenIP
			// 
			this.TbListenIP.Location = new System.Drawing.Point(71, 45);
			this.TbListenIP.Name = "TbListenIP";
			this.TbListenIP.Size = new System.Drawing.Size(100, 20);
			this.TbListenIP.TabIndex = 7;
			// 
			// LblListenIP
			// 
			this.LblListenIP.AutoSize = true;
			this.LblListenIP.Location = new System.Drawing.Point(6, 45);
			this.LblListenIP.Name = "LblListenIP";
			this.LblListenIP.Size = new System.Drawing.Size(51, 13);
			this.LblListenIP.TabIndex = 6;
			this.LblListenIP.Text = "Listen IP:";
			// 
			// TbSIPProxy
			// 
			this.TbSIPProxy.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(204)));
			this.TbSIPProxy.Location = new System.Drawing.Point(446, 19);
			this.TbSIPProxy.Name = "TbSIPProxy";
			this.TbSIPProxy.Size = new System.Drawing.Size(100, 20);
			this.TbSIPProxy.TabIndex = 5;
			// 
			// LblSIPProxy
			// 
			this.LblSIPProxy.AutoSize = true;
			this.LblSIPProxy.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(204)));
			this.LblSIPProxy.Location = new System.Drawing.Point(354, 22);
			this.LblSIPProxy.Name = "LblSIPProxy";
			this.LblSIPProxy.Size = new System.Drawing.Size(66, 13);
			this.LblSIPProxy.TabIndex = 4;
			this.LblSIPProxy.Text = "SIP Proxy:";
			// 
			// TbPassword
			// 
			this.TbPassword.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(204)));
			this.TbPassword.Location = new System.Drawing.Point(248, 19);
			this.TbPassword.Name = "TbPassword";
			this.TbPassword.PasswordChar = '*';
			this.TbPassword.Size = new System.Drawing.Size(100, 20);
			this.TbPassword.TabIndex = 3;
			// 
			// LblPassword
			// 
			this.LblPassword.AutoSize = true;
			this.LblPassword.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(204)));
			this.LblPassword.Location = new System.Drawing.Point(177, 22);
			this.LblPassword.Name = "LblPassword";
			this.LblPassword.Size = new System.Drawing.Size(65, 13);
			this.LblPassword.TabIndex = 2;
			this.LblPassword.Text = "Password:";
			// 
			// TbLoginID
			// 
			this.TbLoginID.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(204)));
			this.TbLoginID.Location = new System.Drawing.Point(71, 19);
			this.TbLoginID.Name = "TbLoginID";
			this.TbLoginID.Size = new System.Drawing.Size(100, 20);
			this.TbLoginID.TabIndex = 1;
			// 
			// LblLoginID
			// 
			this.LblLoginID.AutoSize = true;
			this.LblLoginID.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(204)));
			this.LblLoginID.Location = new System.Drawing.Point(6, 22);
			this.LblLoginID.Name = "LblLoginID";
			this.LblLoginID.Size = new System.Drawing.Size(59, 13);
			this.LblLoginID.TabIndex = 0;
			this.LblLoginID.Text = "Login ID:";
			// 
			// GbNATSettings
			// 
			this.GbNATSettings.Controls.Add(this.CbNatType);
			this.GbNATSettings.Controls.Add(this.LblNatType);
			this.GbNATSettings.Controls.Add(this.TbNatPassword);
			this.GbNATSettings.Controls.Add(this.LblNatPassword);
			this.GbNATSettings.Controls.Add(this.TbNatUsername);
			this.GbNATSettings.Controls.Add(this.LblNatUsername);
			this.GbNATSettings.Controls.Add(this.CbICE);
			this.GbNATSettings.Controls.Add(this.TbNatPort);
			this.GbNATSettings.Controls.Add(this.LblNatPort);
			this.GbNATSettings.Controls.Add(this.TbNatServer);
			this.GbNATSettings.Controls.Add(this.LblNatServer);
			this.GbNATSettings.Location = new System.Drawing.Point(12, 120);
			this.GbNATSettings.Name = "GbNATSettings";
			this.GbNATSettings.Size = new System.Drawing.Size(556, 80);
			this.GbNATSettings.TabIndex = 2;
			this.GbNATSettings.TabStop = false;
			this.GbNATSettings.Text = "NAT Settings";
			this.GbNATSettings.Enter += new System.EventHandler(this.GbNATSettings_Enter);
			// 
			// CbNatType
			// 
			this.CbNatType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.CbNatType.FormattingEnabled = true;
			this.CbNatType.Items.AddRange(new object[] {
																"STUN",
																"TURN"});
			this.CbNatType.Location = new System.Drawing.Point(417, 18);
			this.CbNatType.Name = "CbNatType";
			this.CbNatType.Size = new System.Drawing.Size(115, 21);
			this.CbNatType.TabIndex = 12;
			// 
			// LblNatType
			// 
			this.LblNatType.AutoSize = true;
			this.LblNatType.Location = new System.Drawing.Point(377, 22);
			this.LblNatType.Name = "LblNatType";
			this.LblNatType.Size = new System.Drawing.Size(34, 13);
			this.LblNatType.TabIndex = 10;
			this.LblNatType.Text = "Type:";
			// 
			// TbNatPassword
			// 
			this.TbNatPassword.Location = new System.Drawing.Point(253, 51);
			this.TbNatPassword.Name = "TbNatPassword";
			this.TbNatPassword.PasswordChar = '*';
			this.TbNatPassword.Size = new System.Drawing.Size(115, 20);
			this.TbNatPassword.TabIndex = 9;
			// 
			// LblNatPassword
			// 
			this.LblNatPassword.AutoSize = true;
			this.LblNatPassword.Location = new System.Drawing.Point(189, 54);
			this.LblNatPassword.Name = "LblNatPassword";
			this.LblNatPassword.Size = new System.Drawing.Size(56, 13);
			this.LblNatPassword.TabIndex = 8;
			this.LblNatPassword.Text = "Password:";
			// 
			// TbNatUsername
			// 
			this.TbNatUsername.Location = new System.Drawing.Point(253, 19);
			this.TbNatUsername.Name = "TbNatUsername";
			this.TbNatUsername.Size = new System.Drawing.Size(115, 20);
			this.TbNatUsername.TabIndex = 7;
			// 
			// LblNatUsername
			// 
			this.LblNatUsername.AutoSize = true;
			this.LblNatUsername.Location = new System.Drawing.Point(189, 22);
			this.LblNatUsername.Name = "LblNatUsername";
			this.LblNatUsername.Size = new System.Drawing.Size(58, 13);
			this.LblNatUsername.TabIndex = 6;
			this.LblNatUsername.Text = "Username:";
			// 
			// CbICE
			// 
			this.CbICE.AutoSize = true;
			this.CbICE.Location = new System.Drawing.Point(380, 53);
			this.CbICE.Name = "CbICE";
			this.CbICE.Size = new System.Drawing.Size(43, 17);
			this.CbICE.TabIndex = 5;
			this.CbICE.Text = "ICE";
			this.CbICE.UseVisualStyleBackColor = true;
			this.CbICE.CheckedChanged += new System.EventHandler(this.CbICE_CheckedChanged);
			// 
			// TbNatPort
			// 
			this.TbNatPort.Location = new System.Drawing.Point(60, 51);
			this.TbNatPort.Name = "TbNatPort";
			this.TbNatPort.Size = new System.Drawing.Size(117, 20);
			this.TbNatPort.TabIndex = 3;
			// 
			// LblNatPort
			// 
			this.LblNatPort.AutoSize = true;
			this.LblNatPort.Location = new System.Drawing.Point(6, 54);
			this.LblNatPort.Name = "LblNatPort";
			this.LblNatPort.Size = new System.Drawing.Size(29, 13);
			this.LblNatPort.TabIndex = 2;
			this.LblNatPort.Text = "Port:";
			// 
			// TbNatServer
			// 
			this.TbNatServer.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(204)));
			this.TbNatServer.Location = new System.Drawing.Point(60, 22);
			this.TbNatServer.Name = "TbNatServer";
			this.TbNatServer.Size = new System.Drawing.Size(117, 20);
			this.TbNatServer.TabIndex = 1;
			// 
			// LblNatServer
			// 
			this.LblNatServer.AutoSize = true;
			this.LblNatServer.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(204)));
			this.LblNatServer.Location = new System.Drawing.Point(6, 22);
			this.LblNatServer.Name = "LblNatServer";
			this.LblNatServer.Size = new System.Drawing.Size(48, 13);
			this.LblNatServer.TabIndex = 0;
			this.LblNatServer.Text = "Server:";
			// 
			// GbDSP
			// 
			this.GbDSP.Controls.Add(this.CbNoiseReduction);
			this.GbDSP.Controls.Add(this.CbAEC);
			this.GbDSP.Controls.Add(this.CbAGC);
			this.GbDSP.Location = new System.Drawing.Point(12, 276);
			this.GbDSP.Name = "GbDSP";
			this.GbDSP.Size = new System.Drawing.Size(273, 50);
			this.GbDSP.TabIndex = 9;
			this.GbDSP.TabStop = false;
			this.GbDSP.Text = "DSP";
			// 
			// CbNoiseReduction
			// 
			this.CbNoiseReduction.AutoSize = true;
			this.CbNoiseReduction.Location = new System.Drawing.Point(161, 19);
			this.CbNoiseReduction.Name = "CbNoiseReduction";
			this.CbNoiseReduction.Size = new System.Drawing.Size(105, 17);
			this.CbNoiseReduction.TabIndex = 2;
			this.CbNoiseReduction.Text = "Noise Reduction";
			this.CbNoiseReduction.UseVisualStyleBackColor = true;
			this.CbNoiseReduction.CheckedChanged += new System.EventHandler(this.CbNoiseReduction_CheckedChanged);
			// 
			// CbAEC
			// 
			this.CbAEC.AutoSize = true;
			this.CbAEC.Location = new System.Drawing.Point(80, 19);
			this.CbAEC.Name = "CbAEC";
			this.CbAEC.Size = new System.Drawing.Size(47, 17);
			this.CbAEC.TabIndex = 1;
			this.CbAEC.Text = "AEC";
			this.CbAEC.UseVisualStyleBackColor = true;
			this.CbAEC.CheckedChanged += new System.EventHandler(this.CbAEC_CheckedChanged);
			// 
			// CbAGC
			// 
			this.CbAGC.AutoSize = true;
			this.CbAGC.Location = new System.Drawing.Point(6, 19);
			this.CbAGC.Name = "CbAGC";
			this.CbAGC.Size = new System.Drawing.Size(48, 17);
			this.CbAGC.TabIndex = 0;
			this.CbAGC.Text = "AGC";
			this.CbAGC.UseVisualStyleBackColor = true;
			this.CbAGC.CheckedChanged += new System.EventHandler(this.CbAGC_CheckedChanged);
			// 
			// GbSpeaker
			// 
			this.GbSpeaker.Controls.Add(this.CbSpeakerDevice);
			this.GbSpeaker.Controls.Add(this.LblSpeakerDevice);
			this.GbSpeaker.Location = new System.Drawing.Point(295, 206);
			this.GbSpeaker.Name = "GbSpeaker";
			this.GbSpeaker.Size = new System.Drawing.Size(273, 64);
			this.GbSpeaker.TabIndex = 10;
			this.GbSpeaker.TabStop = false;
			this.GbSpeaker.Text = "Speaker";
			// 
			// CbSpeakerDevice
			// 
			this.CbSpeakerDevice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.CbSpeakerDevice.FormattingEnabled = true;
			this.CbSpeakerDevice.Location = new System.Drawing.Point(53, 27);
			this.CbSpeakerDevice.Name = "CbSpeakerDevice";
			this.CbSpeakerDevice.Size = new System.Drawing.Size(214, 21);
			this.CbSpeakerDevice.TabIndex = 4;
			this.CbSpeakerDevice.SelectedIndexChanged += new System.EventHandler(this.CbSpeakerDevice_SelectedIndexChanged);
			// 
			// LblSpeakerDevice
			// 
			this.LblSpeakerDevice.AutoSize = true;
			this.LblSpeakerDevice.Location = new System.Drawing.Point(6, 30);
			this.LblSpeakerDevice.Name = "LblSpeakerDevice";
			this.LblSpeakerDevice.Size = new System.Drawing.Size(44, 13);
			this.LblSpeakerDevice.TabIndex = 3;
			this.LblSpeakerDevice.Text = "Device:";
			// 
			// GbMicrophone
			// 
			this.GbMicrophone.Controls.Add(this.CbMicrophoneDevice);
			this.GbMicrophone.Controls.Add(this.LblMicrophoneDevice);
			this.GbMicrophone.Location = new System.Drawing.Point(12, 206);
			this.GbMicrophone.Name = "GbMicrophone";
			this.GbMicrophone.Size = new System.Drawing.Size(277, 64);
			this.GbMicrophone.TabIndex = 11;
			this.GbMicrophone.TabStop = false;
			this.GbMicrophone.Text = "Microphone";
			// 
			// CbMicrophoneDevice
			// 
			this.CbMicrophoneDevice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.CbMicrophoneDevice.FormattingEnabled = true;
			this.CbMicrophoneDevice.Location = new System.Drawing.Point(60, 24);
			this.CbMicrophoneDevice.Name = "CbMicrophoneDevice";
			this.CbMicrophoneDevice.Size = new System.Drawing.Size(210, 21);
			this.CbMicrophoneDevice.TabIndex = 4;
			this.CbMicrophoneDevice.SelectedIndexChanged += new System.EventHandler(this.CbMicrophoneDevice_SelectedIndexChanged);
			// 
			// LblMicrophoneDevice
			// 
			this.LblMicrophoneDevice.AutoSize = true;
			this.LblMicrophoneDevice.Location = new System.Drawing.Point(10, 27);
			this.LblMicrophoneDevice.Name = "LblMicrophoneDevice";
			this.LblMicrophoneDevice.Size = new System.Drawing.Size(44, 13);
			this.LblMicrophoneDevice.TabIndex = 3;
			this.LblMicrophoneDevice.Text = "Device:";
			// 
			// GbKeepaliveSettings
			// 
			this.GbKeepaliveSettings.Controls.Add(this.Disable_alive);
			this.GbKeepaliveSettings.Controls.Add(this.TbKeepaliveInterval);
			this.GbKeepaliveSettings.Controls.Add(this.LblKeepaliveInterval);
			this.GbKeepaliveSettings.Location = new System.Drawing.Point(295, 276);
			this.GbKeepaliveSettings.Name = "GbKeepaliveSettings";
			this.GbKeepaliveSettings.Size = new System.Drawing.Size(273, 50);
			this.GbKeepaliveSettings.TabIndex = 12;
			this.GbKeepaliveSettings.TabStop = false;
			this.GbKeepaliveSettings.Text = "Keep-Alive Settings";
			// 
			// Disable_alive
			// 
			this.Disable_alive.AutoSize = true;
			this.Disable_alive.Location = new System.Drawing.Point(202, 21);
			this.Disable_alive.Name = "Disable_alive";
			this.Disable_alive.Size = new System.Drawing.Size(61, 17);
			this.Disable_alive.TabIndex = 15;
			this.Disable_alive.Text = "Disable";
			this.Disable_alive.UseVisualStyleBackColor = true;
			this.Disable_alive.CheckedChanged += new System.EventHandler(this.Disable_alive_CheckedChanged);
			// 
			// TbKeepaliveInterval
			// 
			this.TbKeepaliveInterval.Location = new System.Drawing.Point(88, 19);
			this.TbKeepaliveInterval.Name = "TbKeepaliveInterval";
			this.TbKeepaliveInterval.Size = new System.Drawing.Size(102, 20);
			this.TbKeepaliveInterval.TabIndex = 1;
			this.TbKeepaliveInterval.TextChanged += new System.EventHandler(this.TbKeepaliveInterval_TextChanged);
			// 
			// LblKeepaliveInterval
			// 
			this.LblKeepaliveInterval.AutoSize = true;
			this.LblKeepaliveInterval.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(204)));
			this.LblKeepaliveInterval.Location = new System.Drawing.Point(6, 22);
			this.LblKeepaliveInterval.Name = "LblKeepaliveInterval";
			this.LblKeepaliveInterval.Size = new System.Drawing.Size(76, 13);
			this.LblKeepaliveInterval.TabIndex = 0;
			this.LblKeepaliveInterval.Text = "Interval (secs):";
			// 
			// button1
			// 
			this.button1.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.button1.ForeColor = System.Drawing.Color.Black;
			this.button1.Image = ((System.Drawing.Image)(resources.GetObject("button1.Image")));
			this.button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.button1.Location = new System.Drawing.Point(122, 337);
			this.button1.Name = "button1";
			this.button1.Padding = new System.Windows.Forms.Padding(5, 0, 0, 0);
			this.button1.Size = new System.Drawing.Size(84, 32);
			this.button1.TabIndex = 14;
			this.button1.Text = "      Cancel";
			this.button1.UseVisualStyleBackColor = true;
			this.button1.Click += new System.EventHandler(this.button1_Click);
			// 
			// button17
			// 
			this.button17.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.button17.ForeColor = System.Drawing.Color.Black;
			this.button17.Image = ((System.Drawing.Image)(resources.GetObject("button17.Image")));
			this.button17.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.button17.Location = new System.Drawing.Point(18, 337);
			this.button17.Name = "button17";
			this.button17.Padding = new System.Windows.Forms.Padding(5, 0, 0, 0);
			this.button17.Size = new System.Drawing.Size(84, 32);
			this.button17.TabIndex = 13;
			this.button17.Text = "  Save";
			this.button17.UseVisualStyleBackColor = true;
			this.button17.Click += new System.EventHandler(this.button17_Click);
			// 
			// Settings
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(580, 381);
			this.Controls.Add(this.button1);
			this.Controls.Add(this.button17);
			this.Controls.Add(this.GbKeepaliveSettings);
			this.Controls.Add(this.GbMicrophone);
			this.Controls.Add(this.GbSpeaker);
			this.Controls.Add(this.GbDSP);
			this.Controls.Add(this.GbNATSettings);
			this.Controls.Add(this.GbSipAccountSettings);
			this.Name = "Settings";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Settings";
			this.Load += new System.EventHandler(this.Settings_Load);
			this.GbSipAccountSettings.ResumeLayout(false);
			this.GbSipAccountSettings.PerformLayout();
			this.GbNATSettings.ResumeLayout(false);
			this.GbNATSettings.PerformLayout();
			this.GbDSP.ResumeLayout(false);
			this.GbDSP.PerformLayout();
			this.GbSpeaker.ResumeLayout(false);
			this.GbSpeaker.PerformLayout();
			this.GbMicrophone.ResumeLayout(false);
			this.GbMicrophone.PerformLayout();
			this.GbKeepaliveSettings.ResumeLayout(false);
			this.GbKeepaliveSettings.PerformLayout();
			this.ResumeLayout(false);

		}
		#endregion
	}
}
