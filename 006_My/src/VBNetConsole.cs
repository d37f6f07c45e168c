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

    /// <summary>
    /// Wires the handlers to the control's events and runs the commands PrintHelp lists until q.
    /// The optional argument is the port to listen on (5060 when none).
    /// </summary>
    public static void Main(string[] args)
    {
        if (args.Length > 0)
        {
            ((SIPActiveXLib.ISIPClientCtl)clientCtl).UDPPort = Microsoft.VisualBasic.CompilerServices.Conversions.ToInteger(args[0]);
        }
        ((SIPActiveXLib._ISIPClientCtlEvents_Event)clientCtl).OnRegistrationSuccess += new SIPActiveXLib._ISIPClientCtlEvents_OnRegistrationSuccessEventHandler(clientCtl_OnRegistrationSuccess);
        ((SIPActiveXLib._ISIPClientCtlEvents_Event)clientCtl).OnRegistrationFailure += new SIPActiveXLib._ISIPClientCtlEvents_OnRegistrationFailureEventHandler(clientCtl_OnRegistrationFailure);
        ((SIPActiveXLib._ISIPClientCtlEvents_Event)clientCtl).OnUnregistration += new SIPActiveXLib._ISIPClientCtlEvents_OnUnregistrationEventHandler(clientCtl_OnUnregistration);
        ((SIPActiveXLib._ISIPClientCtlEvents_Event)clientCtl).OnConnectingLine += new SIPActiveXLib._ISIPClientCtlEvents_OnConnectingLineEventHandler(clientCtl_OnConnectingLine);
        ((SIPActiveXLib._ISIPClientCtlEvents_Event)clientCtl).OnConnected += new SIPActiveXLib._ISIPClientCtlEvents_OnConnectedEventHandler(clientCtl_OnConnected);
        ((SIPActiveXLib._ISIPClientCtlEvents_Event)clientCtl).OnTerminatedLine += new SIPActiveXLib._ISIPClientCtlEvents_OnTerminatedLineEventHandler(clientCtl_OnTerminatedLine);
        ((SIPActiveXLib._ISIPClientCtlEvents_Event)clientCtl).OnPlayfileStop += new SIPActiveXLib._ISIPClientCtlEvents_OnPlayfileStopEventHandler(clientCtl_OnPlayfileStop);
        PrintHelp();
        while (true)
        {
            string command = System.Console.ReadLine();
            if (command == null || Microsoft.VisualBasic.CompilerServices.Operators.CompareString(command, "q", false) == 0)
            {
                break;
            }
            try
            {
                if (Microsoft.VisualBasic.CompilerServices.Operators.CompareString(command, "u", false) == 0)
                {
                    System.Console.Write("Username: ");
                    ((SIPActiveXLib.ISIPClientCtl)clientCtl).UserID = System.Console.ReadLine();
                }
                else if (Microsoft.VisualBasic.CompilerServices.Operators.CompareString(command, "p", false) == 0)
                {
                    System.Console.Write("Password: ");
                    ((SIPActiveXLib.ISIPClientCtl)clientCtl).Password = System.Console.ReadLine();
                }
                else if (Microsoft.VisualBasic.CompilerServices.Operators.CompareString(command, "d", false) == 0)
                {
                    System.Console.Write("Registration proxy: ");
                    ((SIPActiveXLib.ISIPClientCtl)clientCtl).RegistrationProxy = System.Console.ReadLine();
                }
                else if (Microsoft.VisualBasic.CompilerServices.Operators.CompareString(command, "i", false) == 0)
                {
                    ((SIPActiveXLib.ISIPClientCtl)clientCtl).Initialize("0.0.0.0");
                    System.Console.WriteLine("Initialized");
                }
                else if (Microsoft.VisualBasic.CompilerServices.Operators.CompareString(command, "s", false) == 0)
                {
                    ((SIPActiveXLib.ISIPClientCtl)clientCtl).Shutdown();
                    System.Console.WriteLine("Shut down");
                }
                else if (Microsoft.VisualBasic.CompilerServices.Operators.CompareString(command, "r", false) == 0)
                {
                    ((SIPActiveXLib.ISIPClientCtl)clientCtl).Register();
                }
                else if (Microsoft.VisualBasic.CompilerServices.Operators.CompareString(command, "U", false) == 0)
                {
                    ((SIPActiveXLib.ISIPClientCtl)clientCtl).UnRegister();
                }
                else if (Microsoft.VisualBasic.CompilerServices.Operators.CompareString(command, "a", false) == 0)
                {
                    System.Console.Write("Phone line: ");
                    ((SIPActiveXLib.ISIPClientCtl)clientCtl).PhoneLine = Microsoft.VisualBasic.CompilerServices.Conversions.ToInteger(System.Console.ReadLine());
                }
                else if (Microsoft.VisualBasic.CompilerServices.Operators.CompareString(command, "c", false) == 0)
                {
                    System.Console.Write("SIP URI: ");
                    ((SIPActiveXLib.ISIPClientCtl)clientCtl).Connect(System.Console.ReadLine());
                }
                else if (Microsoft.VisualBasic.CompilerServices.Operators.CompareString(command, "H", false) == 0)
                {
                    ((SIPActiveXLib.ISIPClientCtl)clientCtl).Disconnect();
                }
                else if (Microsoft.VisualBasic.CompilerServices.Operators.CompareString(command, "l", false) == 0)
                {
                    int num = ((SIPActiveXLib.ISIPClientCtl)clientCtl).MaxPhoneLines - 1;
                    for (int line = 0; line <= num; line++)
                    {
                        SIPActiveXLib.CallState state = ((SIPActiveXLib.ISIPClientCtl)clientCtl).get_CallState(line);
                        if (state != SIPActiveXLib.CallState.Lcs_Free)
                        {
                            System.Console.WriteLine("line#{0} {1} {2}", line, state, ((SIPActiveXLib.ISIPClientCtl)clientCtl).get_RemoteURI(line));
                        }
                    }
                }
                else if (Microsoft.VisualBasic.CompilerServices.Operators.CompareString(command, "h", false) == 0)
                {
                    PrintHelp();
                }
            }
            catch (System.Exception ex)
            {
                Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                System.Console.WriteLine("Error: " + ex.Message);
                Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
        }
        if (((SIPActiveXLib.ISIPClientCtl)clientCtl).IsInitialized)
        {
            ((SIPActiveXLib.ISIPClientCtl)clientCtl).Shutdown();
        }
    }
}
