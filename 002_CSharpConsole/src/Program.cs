/*
 * A console front end drives a SIP client control. Main creates the control, optionally sets its
 * UDP port from the first argument and subscribes handlers to its registration and call events. It
 * then reads one-letter commands from standard input until "q" or end of input, mapping each
 * command to a property or method of the control. The event handlers report through Trace, answer
 * every incoming call, and hang up a line when its file playback stops. On exit the control is
 * shut down if it is still initialized.
 */
using System;
using System.Threading;
using SIPActiveXLib;

namespace CSharpConsole
{
    class Program
    {
        /// <summary>
        /// Set once in Main and shared by the command loop and the event handlers; because handlers
        /// also write PhoneLine, an event can change which line a later "H" command acts on.
        /// </summary>
        static SIPClientCtl clientCtl;  // Object reference for SIP client SDK

        static void PrintHelp()
        {
            Console.WriteLine("u - Enter SIP account username");
            Console.WriteLine("p - Enter SIP account password");
            Console.WriteLine("d - Enter SIP registration proxy");
            Console.WriteLine("i - Initialize SIP SDK");
            Console.WriteLine("s - Shutdown SIP SDK");
            Console.WriteLine("r - Register with SIP proxy");
            Console.WriteLine("U - Un-register from SIP proxy");
            Console.WriteLine("a - Set active phone line");
            Console.WriteLine("c - Place call");
            Console.WriteLine("H - Hang-up call");
            Console.WriteLine("l - List active calls");
            Console.WriteLine("h - Print help");
            Console.WriteLine("q - Quit");
        }

        /// <summary>
        /// Helper method to support thread-safe console logging
        /// </summary>
        private static void DoTrace(object parameter)
        {
            Console.WriteLine("$> {0}", parameter);
        }

        /// <summary>
        /// Thread-safe console logging
        /// </summary>
        private static void Trace(string text)
        {
            // Each message gets its own new thread, so the calling event handler returns without
            // waiting for console output; messages from back-to-back calls may therefore print in
            // any order.
            Thread tid = new Thread(DoTrace);
            tid.Start(text);
        }

        static void clientCtl_OnTerminatedLine(string sFromURI, int nLine)
        {
            Trace("Call to " + sFromURI + " terminated at line#" + nLine);
        }

        static void clientCtl_OnConnected(string sFromURI, int nLine)
        {
            Trace("Connected to " + sFromURI + " at line#" + nLine);
        }

        static void clientCtl_OnConnectingLine(string sFromURI, int nLine)
        {
            Trace("Incoming call from " + sFromURI + " at line#" + nLine);
            // The incoming line is made active before AcceptCall so the accept targets it; it
            // stays active afterwards, so a following "H" hangs up this call.
            clientCtl.PhoneLine = nLine;
            clientCtl.AcceptCall();
        }

        static void clientCtl_OnUnregistration()
        {
            Trace("Successfully un-registered");
        }

        static void clientCtl_OnRegistrationFailure()
        {
            Trace("Failed to register");
        }

        static void clientCtl_OnRegistrationSuccess()
        {
            Trace("Successfully registered");
        }

        static void clientCtl_OnPlayfileStop(string sFromURI, int nLine)
        {
            // Selects the line whose playback stopped, then disconnects it, ending the call on
            // that line.
            clientCtl.PhoneLine = nLine;
            clientCtl.Disconnect();
        }

        /// <summary>
        /// Creates the control, wires its events and runs the commands PrintHelp lists until q.
        /// The optional argument is the port to listen on (5060 when none).
        /// </summary>
        static void Main(string[] args)
        {
            clientCtl = new SIPClientCtl();
            // A non-numeric argument makes int.Parse throw here, outside the loop's try block, so
            // the program stops before any command is read.
            if (args.Length > 0)
                clientCtl.UDPPort = int.Parse(args[0]);

            clientCtl.OnRegistrationSuccess += new _ISIPClientCtlEvents_OnRegistrationSuccessEventHandler(clientCtl_OnRegistrationSuccess);
            clientCtl.OnRegistrationFailure += new _ISIPClientCtlEvents_OnRegistrationFailureEventHandler(clientCtl_OnRegistrationFailure);
            clientCtl.OnUnregistration += new _ISIPClientCtlEvents_OnUnregistrationEventHandler(clientCtl_OnUnregistration);
            clientCtl.OnConnectingLine += new _ISIPClientCtlEvents_OnConnectingLineEventHandler(clientCtl_OnConnectingLine);
            clientCtl.OnConnected += new _ISIPClientCtlEvents_OnConnectedEventHandler(clientCtl_OnConnected);
            clientCtl.OnTerminatedLine += new _ISIPClientCtlEvents_OnTerminatedLineEventHandler(clientCtl_OnTerminatedLine);
            clientCtl.OnPlayfileStop += new _ISIPClientCtlEvents_OnPlayfileStopEventHandler(clientCtl_OnPlayfileStop);

            PrintHelp();
            string command;
            // ReadLine returns null at end of input, so piped input ends the loop just like "q".
            // Commands are case-sensitive: "U" and "H" differ from "u" and "h", and any unknown
            // text falls through the switch with no output.
            while ((command = Console.ReadLine()) != null && command != "q")
            {
                // An exception from any command, including a bad number for "a", is printed and
                // the loop goes on to the next command.
                try
                {
                    switch (command)
                    {
                        case "u":
                            Console.Write("Username: ");
                            clientCtl.UserID = Console.ReadLine();
                            break;
                        case "p":
                            Console.Write("Password: ");
                            clientCtl.Password = Console.ReadLine();
                            break;
                        case "d":
                            Console.Write("Registration proxy: ");
                            clientCtl.RegistrationProxy = Console.ReadLine();
                            break;
                        case "i":
                            clientCtl.Initialize("0.0.0.0");
                            Console.WriteLine("Initialized");
                            break;
                        case "s":
                            clientCtl.Shutdown();
                            Console.WriteLine("Shut down");
                            break;
                        case "r":
                            clientCtl.Register();
                            break;
                        case "U":
                            clientCtl.UnRegister();
                            break;
                        case "a":
                            Console.Write("Phone line: ");
                            // The entered number is not checked against MaxPhoneLines here, and
                            // non-numeric input throws a FormatException, which the catch below
                            // reports.
                            clientCtl.PhoneLine = int.Parse(Console.ReadLine());
                            break;
                        case "c":
                            Console.Write("SIP URI: ");
                            clientCtl.Connect(Console.ReadLine());
                            break;
                        case "H":
                            clientCtl.Disconnect();
                            break;
                        case "l":
                            for (int line = 0; line < clientCtl.MaxPhoneLines; line++)
                            {
                                CallState state = clientCtl.get_CallState(line);
                                if (state != CallState.Lcs_Free)
                                    Console.WriteLine("line#{0} {1} {2}", line, state, clientCtl.get_RemoteURI(line));
                            }
                            break;
                        case "h":
                            PrintHelp();
                            break;
                    }
                }
                catch (Exception ex)
                {
                    Console.WriteLine("Error: " + ex.Message);
                }
            }

            // The guard skips Shutdown when "s" already ran or "i" never did.
            if (clientCtl.IsInitialized)
                clientCtl.Shutdown();
        }
    }
}
