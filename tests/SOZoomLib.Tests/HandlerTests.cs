/*
 * Checks the handler executable and the SDK object created by ProgID end to end, by reading the
 * lines the SDK writes to standard output. Each handler test starts the process, waits for a
 * marker line, sends Enter, and then asserts on the presence or order of lines. The in-process
 * test redirects Console to read the same lines.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Text;
using System.Threading;
using Xunit;

namespace SOZoomLib.Tests
{
    public class HandlerTests
    {
        // Starts the handler the way QuaviRio's frmConnection does, reads its output until the
        // expected line shows, then presses Enter (the handler waits for it) and returns all output.
        private static string RunHandler(string arguments, string until)
        {
            ProcessStartInfo info = new ProcessStartInfo(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sozoomlibhandler.exe"), arguments);
            info.UseShellExecute = false;
            info.RedirectStandardInput = true;
            info.RedirectStandardOutput = true;
            StringBuilder output = new StringBuilder();
            using (ManualResetEvent seen = new ManualResetEvent(false))
            using (Process handler = Process.Start(info))
            {
                handler.OutputDataReceived += (sender, e) =>
                {
                    lock (output) output.AppendLine(e.Data);
                    if (e.Data != null && e.Data.Contains(until)) seen.Set();
                };
                handler.BeginOutputReadLine();
                // The wait is bounded at 60 s and its result is ignored, so a marker that never
                // shows doesn't hang the test; the output assertions fail instead.
                seen.WaitOne(60000);
                // Enter is sent in either case, so the handler can exit.
                handler.StandardInput.WriteLine();
                // The timed wait can return before all the asynchronous output has been read; the
                // untimed call also waits for the redirected output to end, so the returned text
                // is complete.
                Assert.True(handler.WaitForExit(60000));
                handler.WaitForExit();
            }
            return output.ToString();
        }

        [Theory]
        [InlineData("https://meet.example/j/123456", "123456")]
        [InlineData("https://meet.example/j/123456?pwd=abc", "123456")]
        [InlineData("https://meet.example/j/234567/", "234567")]
        public void Join_AuthenticatesThenJoinsTheMeetingOfTheLink(string link, string number)
        {
            string output = RunHandler("Join KEY SECRET " + link, "SwitchToVideoWall");
            // Order matters: authentication must succeed before the join is logged, and the join
            // must carry the number taken from the link, with any query or trailing slash dropped.
            int auth = output.IndexOf("onAuthenticationReturn AUTHRET_SUCCESS");
            int join = output.IndexOf("Join meetingNumber=" + number);
            Assert.True(auth >= 0 && join > auth, output);
        }

        [Fact]
        public void MissingArgument_PrintsUsageAndJoinsNothing()
        {
            // Only two arguments follow Join, so the usage line is the marker to wait for.
            string output = RunHandler("Join KEY https://meet.example/j/123456", "SOZoomLibConsole [sdkKey]");
            Assert.Contains("Missing command line parameters.", output);
            Assert.DoesNotContain("SDKAuth", output);
        }

        [Theory]
        [InlineData("https://meet.example/j/654321", "654321")]
        [InlineData("https://meet.example/j/345678?pwd=abc", "345678")]
        [InlineData("https://meet.example/j/456789/", "456789")]
        public void Sdk_CreatedByProgId_JoinsTheMeetingOfTheLink(string link, string number)
        {
            TextWriter console = Console.Out;
            StringWriter output = new StringWriter();
            // the SDK's callbacks write from another thread: read under the writer's own lock
            TextWriter synchronizedOutput = TextWriter.Synchronized(output);
            Func<string> written = () => { lock (synchronizedOutput) return output.ToString(); };
            Console.SetOut(synchronizedOutput);
            try
            {
                dynamic sdk = Microsoft.VisualBasic.Interaction.CreateObject("SOZoomLib.SDK", "");
                Assert.True(sdk.JoinMeeting("KEY", "SECRET", link));
                // Polls up to 600 times at 100 ms, one minute in all, because the join is logged
                // from a callback thread after JoinMeeting returns.
                for (int i = 0; i < 600 && !written().Contains("Join meetingNumber=" + number); i++)
                    Thread.Sleep(100);
            }
            finally
            {
                // Console output is restored even if creating the object or the call throws.
                Console.SetOut(console);
            }
            Assert.Contains("Join meetingNumber=" + number, written());
        }
    }
}
