using System;
using System.Threading;
using SIPActiveXLib;

namespace CSharpConsole
{
    /// <summary>
    /// Callbacks share the single static clientCtl and each changes its PhoneLine, so overlapping
    /// events can switch the selected line under one another.
    /// </summary>
    class Program
    {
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
            // Each message is printed from its own new thread so event callbacks never block on
            // console output; messages from closely spaced events may therefore print out of
            // order.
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
            // PhoneLine selects which line the next call operates on, so it must be set to the
            // event's line before AcceptCall, or the accept goes to whichever line was selected
            // before.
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
            // Disconnect acts on the selected line, so the line whose file finished playing is
            // selected first; this also changes the active line any later command uses.
            clientCtl.PhoneLine = nLine;
            clientCtl.Disconnect();
        }
    }
}
