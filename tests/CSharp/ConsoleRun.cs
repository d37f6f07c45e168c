using System;
using System.Diagnostics;
using System.IO;
using System.Text;
using System.Threading;
using Xunit;

namespace Tests
{
    /// <summary>
    /// A demo console started the way a user starts it (mono program.exe args), typed at through
    /// its standard input.
    /// </summary>
    sealed class ConsoleRun : IDisposable
    {
        readonly Process process;
        readonly StringBuilder output = new StringBuilder();
        int seen;

        /// <param name="terminal">Runs it in a pseudo-terminal (script), as a program that reads
        /// keys needs: Mono's Console.ReadKey does not wait on redirected input.</param>
        public ConsoleRun(string program, string arguments = "", bool terminal = false)
        {
            string path = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, program);
            string command = "\"" + path + "\" " + arguments;
            var start = new ProcessStartInfo(terminal ? "script" : "mono",
                terminal ? "-qfc \"mono " + command.Replace("\"", "\\\"") + "\" /dev/null" : command)
            {
                UseShellExecute = false,
                RedirectStandardInput = true,
                RedirectStandardOutput = true,
                WorkingDirectory = Path.GetDirectoryName(path)
            };
            if (terminal)
                start.EnvironmentVariables["TERM"] = "xterm";
            process = Process.Start(start);
            process.OutputDataReceived += (s, e) =>
            {
                lock (output)
                {
                    output.AppendLine(e.Data);
                    Monitor.PulseAll(output);
                }
            };
            process.BeginOutputReadLine();
        }

        public void Type(params string[] lines)
        {
            foreach (string line in lines)
                process.StandardInput.WriteLine(line);
            process.StandardInput.Flush();
        }

        /// <summary>Waits until the output shows text after what earlier calls found.</summary>
        public void Expect(string text, int milliseconds = 10000)
        {
            DateTime deadline = DateTime.Now.AddMilliseconds(milliseconds);
            lock (output)
            {
                int at;
                while ((at = output.ToString().IndexOf(text, seen, StringComparison.Ordinal)) < 0)
                {
                    TimeSpan left = deadline - DateTime.Now;
                    if (left <= TimeSpan.Zero || !Monitor.Wait(output, left))
                        Assert.Fail("Expected \"" + text + "\" in:\n" + output.ToString().Substring(seen));
                }
                seen = at + text.Length;
            }
        }

        public bool HasExited(int milliseconds)
        {
            return process.WaitForExit(milliseconds);
        }

        public void Dispose()
        {
            if (!process.HasExited)
                process.Kill();
        }
    }
}
