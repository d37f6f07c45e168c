using System;
using System.Windows.Forms;

namespace softphone
{
	static class Program
	{
		/// <summary>
		/// Opens the Settings dialog over a live phone control.
		/// </summary>
		[STAThread]
		static void Main()
		{
			AxSIPActiveXLib.AxSIPClientCtl ctl = new AxSIPActiveXLib.AxSIPClientCtl();
			ctl.CreateControl();
			new Settings(ref ctl).ShowDialog();
		}
	}
}
