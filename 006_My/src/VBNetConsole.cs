/// <summary>
/// Runs a console front end for one SIP client control held in a static field. Main optionally sets
/// the UDP port from the first argument, attaches the event handlers, then reads single-letter
/// commands. Each command sets a property on the control or calls one of its methods. Errors from a
/// command are printed and the loop goes on. The control's events are reported through Trace. After
/// the loop, the control is shut down if it is still initialized.
/// </summary>
[Microsoft.VisualBasic.CompilerServices.StandardModule]
sealed class VBNetConsole
{
    /// <summary>
    /// Main's commands and every event handler all use this one instance, so a PhoneLine value set
    /// in one place is what later calls see everywhere.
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
    /// The parameter is typed object because ParameterizedThreadStart passes its argument that way;
    /// it is printed after a "$&gt; " prefix.
    /// </summary>
    public static void DoTrace(object parameter)
    {
        System.Console.WriteLine("$> {0}", parameter);
    }
    /// <summary>
    /// Each trace starts a new thread, so event messages may appear in any order relative to each
    /// other and to the prompts that Main writes.
    /// </summary>
    public static void Trace(string text)
    {
        System.Threading.Thread thread = new System.Threading.Thread(new System.Threading.ParameterizedThreadStart(DoTrace));
        thread.Start(text);
    }

    public static void clientCtl_OnTerminatedLine(string sFromURI, int nLine)
    {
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

    /// <summary>
    /// This handler overwrites the shared PhoneLine before calling Disconnect, so a later H command
    /// acts on this line unless a is used again.
    /// </summary>
    public static void clientCtl_OnPlayfileStop(string sFromURI, int nLine)
    {
        clientCtl.PhoneLine = nLine;
        clientCtl.Disconnect();
    }

    /// <summary>
    /// Wires the handlers to the control's events and runs the commands PrintHelp lists until q.
    /// The optional argument is the port to listen on (5060 when none).
    /// </summary>
    public static void Main(string[] args)
    {
        // This conversion is outside the loop's try block, so a non-numeric argument ends the
        // program with an exception before any handler is attached.
        if (args.Length > 0)
        {
            clientCtl.UDPPort = Microsoft.VisualBasic.CompilerServices.Conversions.ToInteger(args[0]);
        }
        // The handlers are attached before the loop, so events caused by any later command reach
        // them.
        clientCtl.OnRegistrationSuccess += new SIPActiveXLib._ISIPClientCtlEvents_OnRegistrationSuccessEventHandler(clientCtl_OnRegistrationSuccess);
        clientCtl.OnRegistrationFailure += new SIPActiveXLib._ISIPClientCtlEvents_OnRegistrationFailureEventHandler(clientCtl_OnRegistrationFailure);
        clientCtl.OnUnregistration += new SIPActiveXLib._ISIPClientCtlEvents_OnUnregistrationEventHandler(clientCtl_OnUnregistration);
        clientCtl.OnConnectingLine += new SIPActiveXLib._ISIPClientCtlEvents_OnConnectingLineEventHandler(clientCtl_OnConnectingLine);
        clientCtl.OnConnected += new SIPActiveXLib._ISIPClientCtlEvents_OnConnectedEventHandler(clientCtl_OnConnected);
        clientCtl.OnTerminatedLine += new SIPActiveXLib._ISIPClientCtlEvents_OnTerminatedLineEventHandler(clientCtl_OnTerminatedLine);
        clientCtl.OnPlayfileStop += new SIPActiveXLib._ISIPClientCtlEvents_OnPlayfileStopEventHandler(clientCtl_OnPlayfileStop);
        PrintHelp();
        while (true)
        {
            string command = System.Console.ReadLine();
            // ReadLine returns null at the end of input, which ends the loop like q. Piped input
            // therefore still reaches the shutdown below.
            if (command == null || command == "q")
            {
                break;
            }
            // Any exception from a command is caught here, its message is printed, and the next
            // command is read.
            try
            {
                // Commands are matched case-sensitively, so u and U, and h and H, are different
                // commands. Unknown input does nothing.
                if (command == "u")
                {
                    System.Console.Write("Username: ");
                    clientCtl.UserID = System.Console.ReadLine();
                }
                else if (command == "p")
                {
                    System.Console.Write("Password: ");
                    clientCtl.Password = System.Console.ReadLine();
                }
                else if (command == "d")
                {
                    System.Console.Write("Registration proxy: ");
                    clientCtl.RegistrationProxy = System.Console.ReadLine();
                }
                else if (command == "i")
                {
                    clientCtl.Initialize("0.0.0.0");
                    System.Console.WriteLine("Initialized");
                }
                else if (command == "s")
                {
                    clientCtl.Shutdown();
                    System.Console.WriteLine("Shut down");
                }
                else if (command == "r")
                {
                    clientCtl.Register();
                }
                else if (command == "U")
                {
                    clientCtl.UnRegister();
                }
                else if (command == "a")
                {
                    System.Console.Write("Phone line: ");
                    // Text such as "3" becomes 3. Non-numeric text throws before the assignment,
                    // so PhoneLine keeps its old value and the error is printed.
                    clientCtl.PhoneLine = Microsoft.VisualBasic.CompilerServices.Conversions.ToInteger(System.Console.ReadLine());
                }
                else if (command == "c")
                {
                    System.Console.Write("SIP URI: ");
                    // No line number is passed here; Connect is called with only the URI that was
                    // typed.
                    clientCtl.Connect(System.Console.ReadLine());
                }
                else if (command == "H")
                {
                    clientCtl.Disconnect();
                }
                else if (command == "l")
                {
                    // Every line from 0 to MaxPhoneLines - 1 is checked; with 4 lines, indices 0
                    // to 3 are checked. Only lines whose state is not Lcs_Free are printed, so
                    // nothing appears when all lines are free.
                    for (int line = 0; line < clientCtl.MaxPhoneLines; line++)
                    {
                        SIPActiveXLib.CallState state = clientCtl.get_CallState(line);
                        if (state != SIPActiveXLib.CallState.Lcs_Free)
                        {
                            System.Console.WriteLine("line#{0} {1} {2}", line, state, clientCtl.get_RemoteURI(line));
                        }
                    }
                }
                else if (command == "h")
                {
                    PrintHelp();
                }
            }
            catch (System.Exception ex)
            {
                System.Console.WriteLine("Error: " + ex.Message);
            }
        }
        // Shutdown is called only while the control reports it is initialized, so quitting after
        // s, or without ever using i, skips this call.
        if (clientCtl.IsInitialized)
        {
            clientCtl.Shutdown();
        }
    }
}
