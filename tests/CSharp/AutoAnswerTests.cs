using System;
using System.IO;
using System.Threading;
using Xunit;

namespace Tests
{
    /// <summary>
    /// 001_AutoAnswer in a terminal, called directly by a 002 console.
    /// </summary>
    public class AutoAnswerTests
    {
        [Fact]
        public void Answers_plays_the_file_hangs_up_and_a_key_ends_it()
        {
            using (var autoAnswer = new ConsoleRun("AutoAnswer.exe", "", terminal: true))
            using (var caller = new ConsoleRun("CSharpConsole.exe", "5201"))
            {
                // AutoAnswer prints nothing; it is ready once its port is bound.
                DateTime deadline = DateTime.Now.AddSeconds(10);
                while (!File.ReadAllText("/proc/net/udp").Contains(":13C4 ") && DateTime.Now < deadline)
                    Thread.Sleep(100);
                DateTime dialled = DateTime.Now;
                caller.Type("i", "c", "username@127.0.0.1:5060");
                caller.Expect("Connected to sip:username@127.0.0.1:5060 at line#0");
                caller.Expect("Call to sip:username@127.0.0.1:5060 terminated at line#0");
                // The call lasts while feelgood.wav (2 seconds) plays.
                Assert.True(DateTime.Now - dialled >= TimeSpan.FromSeconds(2));
                Assert.False(autoAnswer.HasExited(0));
                autoAnswer.Type("x");
                Assert.True(autoAnswer.HasExited(5000));
            }
        }
    }
}
