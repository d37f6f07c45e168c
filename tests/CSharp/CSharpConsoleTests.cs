/*
 * Each test starts CSharpConsole.exe through ConsoleRun with its own local SIP port as the
 * argument, types menu keys and values, and then waits for printed lines with Expect. No two
 * consoles share a port, and the peer addresses in the expected lines are built from these ports.
 */
using Xunit;

namespace Tests
{
    /// <summary>
    /// 002_CSharpConsole against kamailio on 127.0.0.1:5080 (started by .ci/run).
    /// </summary>
    public class CSharpConsoleTests
    {
        [Fact]
        public void Registers_and_unregisters_with_the_proxy()
        {
            using (var console = new ConsoleRun("CSharpConsole.exe", "5170"))
            {
                console.Type("u", "alice", "p", "secret", "d", "127.0.0.1:5080", "i", "r");
                console.Expect("Successfully registered");
                console.Type("U");
                console.Expect("Successfully un-registered");
                console.Type("q");
                Assert.True(console.HasExited(5000));
            }
        }

        [Fact]
        public void Registration_without_an_answer_fails()
        {
            using (var console = new ConsoleRun("CSharpConsole.exe", "5171"))
            {
                // Nothing listens on 5999 in these tests, so the register request gets no answer
                // and the console reports failure; no password is typed here.
                console.Type("u", "alice", "d", "127.0.0.1:5999", "i", "r");
                console.Expect("Failed to register");
            }
        }

        [Fact]
        public void Calls_another_console_lists_the_call_and_hangs_up()
        {
            using (var bob = new ConsoleRun("CSharpConsole.exe", "5173"))
            using (var alice = new ConsoleRun("CSharpConsole.exe", "5172"))
            {
                bob.Type("u", "bob", "i");
                bob.Expect("Initialized");
                // alice dials bob's user@host:port without a d address, so the call goes straight
                // to port 5173, and bob sees alice at her own port 5172.
                alice.Type("u", "alice", "i", "c", "bob@127.0.0.1:5173");
                bob.Expect("Incoming call from sip:alice@127.0.0.1:5172 at line#0");
                bob.Expect("Connected to sip:alice@127.0.0.1:5172 at line#0");
                alice.Expect("Connected to sip:bob@127.0.0.1:5173 at line#0");
                // The listing is checked as two fragments, so whatever stands between the line
                // number and the URI is not asserted.
                alice.Type("l");
                alice.Expect("line#0 ");
                alice.Expect(" sip:bob@127.0.0.1:5173");
                alice.Type("H");
                alice.Expect("Call to sip:bob@127.0.0.1:5173 terminated at line#0");
                bob.Expect("Call to sip:alice@127.0.0.1:5172 terminated at line#0");
                // line#0 is used again after the hang-up, and a call to the silent port ends with
                // a termination message.
                alice.Type("c", "carol@127.0.0.1:5999");
                alice.Expect("Call to sip:carol@127.0.0.1:5999 terminated at line#0");
            }
        }

        [Fact]
        public void Calls_a_registered_user_through_the_proxy()
        {
            using (var bob = new ConsoleRun("CSharpConsole.exe", "5175"))
            using (var alice = new ConsoleRun("CSharpConsole.exe", "5174"))
            {
                bob.Type("u", "bob5175", "d", "127.0.0.1:5080", "i", "r");
                bob.Expect("Successfully registered");
                // alice dials a bare user name, so bob sees her as coming from the proxy address
                // 5080 and not from her port 5174.
                alice.Type("u", "alice5174", "d", "127.0.0.1:5080", "i", "c", "bob5175");
                bob.Expect("Incoming call from sip:alice5174@127.0.0.1:5080");
                alice.Expect("Connected to sip:bob5175@127.0.0.1:5080 at line#0");
                // This time bob hangs up, so alice checks only the termination text.
                bob.Type("H");
                alice.Expect("terminated at line#0");
            }
        }
    }
}
