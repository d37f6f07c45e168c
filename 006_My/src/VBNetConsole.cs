[Microsoft.VisualBasic.CompilerServices.StandardModule]
sealed class VBNetConsole
{
    /// <summary>
    /// One control instance is shared by every handler and command in this module.
    /// </summary>
    static SIPActiveXLib.SIPClientCtl clientCtl = new SIPActiveXLib.SIPClientCtlClass();

    public static void PrintHelp()
    {
        System.Console.WriteLine("u - Enter SIP account username");
        System.Console.WriteLine("p - Enter SIP account password");
        System.Console.WriteLine("d - Enter SIP registration proxy");
        System.Console.WriteLine("i - Initialize SIP SDK");
        System.Console.WriteLine("s - Shutdown SIP SDK");
        System.Console.WriteLine("r - Register with SIP proxy");
        System.Console.WriteLine("U - Un-register from SIP proxy");
        System.Console.WriteLine("a - Set active phone line");
        System.Console.WriteLine("c - Place call");
        System.Console.WriteLine("H - Hang-up call");
        System.Console.WriteLine("l - List active calls");
        System.Console.WriteLine("h - Print help");
        System.Console.WriteLine("q - Quit");
    }

    /// <summary>
    /// Takes object so it matches ParameterizedThreadStart; Trace always passes a string.
    /// </summary>
    public static void DoTrace(object parameter)
    {
        System.Console.WriteLine("$> {0}", System.Runtime.CompilerServices.RuntimeHelpers.GetObjectValue(parameter));
    }
    public static void Trace(string text)
    {
        // Each trace line gets its own new thread, so the console write does not block the caller,
        // such as an event handler, but lines from events close together may print out of order.
        System.Threading.Thread thread = new System.Threading.Thread(new System.Threading.ParameterizedThreadStart(DoTrace));
        thread.Start(text);
    }

    public static void clientCtl_OnTerminatedLine(string sFromURI, int nLine)
    {
        // Conversions.ToString turns the line number into text for the message.
        Trace("Call to " + sFromURI + " terminated at line#" + Microsoft.VisualBasic.CompilerServices.Conversions.ToString(nLine));
    }

    public static void clientCtl_OnConnected(string sFromURI, int nLine)
    {
        Trace("Connected to " + sFromURI + " at line#" + Microsoft.VisualBasic.CompilerServices.Conversions.ToString(nLine));
    }

    public static void clientCtl_OnConnectingLine(string sFromURI, int nLine)
    {
        Trace("Incoming call from " + sFromURI + " at line#" + Microsoft.VisualBasic.CompilerServices.Conversions.ToString(nLine));
    }

    public static void clientCtl_OnUnregistration()
    {
        Trace("Successfully un-registered");
    }

    public static void clientCtl_OnRegistrationFailure()
    {
        Trace("Failed to register");
    }

    public static void clientCtl_OnRegistrationSuccess()
    {
        Trace("Successfully registered");
    }

    public static void clientCtl_OnPlayfileStop(string sFromURI, int nLine)
    {
        ((SIPActiveXLib.ISIPClientCtl)clientCtl).PhoneLine = nLine;
        ((SIPActiveXLib.ISIPClientCtl)clientCtl).Disconnect();
    }
}
