using Xunit;

namespace Tests
{
    /// <summary>
    /// 006_My against kamailio on 127.0.0.1:5080 (started by .ci/run), calling a 002 console.
    /// </summary>
    public class VBNetConsoleTests
    {
        [Fact]
        public void Registers_calls_a_console_lists_the_call_hangs_up_and_quits()
        {
            using (var bob = new ConsoleRun("CSharpConsole.exe", "5203"))
            using (var console = new ConsoleRun("VBNetConsole.exe", "5202"))
            {
                bob.Type("u", "bob5203", "d", "127.0.0.1:5080", "i", "r");
                bob.Expect("Successfully registered");
                console.Type("u", "vb5202", "p", "secret", "d", "127.0.0.1:5080", "i", "r");
                console.Expect("Successfully registered");
                console.Type("c", "bob5203");
                bob.Expect("Incoming call from sip:vb5202@127.0.0.1:5080 at line#0");
                console.Expect("Connected to sip:bob5203@127.0.0.1:5080 at line#0");
                console.Type("l");
                // The call list is checked in two pieces, so whatever sits between the line label
                // and the address may vary; Expect's advancing position keeps the address match
                // after the label.
                console.Expect("line#0 ");
                console.Expect(" sip:bob5203@127.0.0.1:5080");
                console.Type("H");
                console.Expect("Call to sip:bob5203@127.0.0.1:5080 terminated at line#0");
                // Commands are case-sensitive: U unregisters, where u would ask for a username.
                console.Type("U");
                console.Expect("Successfully un-registered");
                console.Type("q");
                Assert.True(console.HasExited(5000));
            }
        }
    }
}
