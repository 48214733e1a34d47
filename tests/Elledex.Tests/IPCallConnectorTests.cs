/*
 * Runs IPAddInIPCallConnector.exe under mono, writes one native-messaging frame to its standard
 * input, and checks that the log named by IPCALL_LOG holds the IPCall URL built from the number.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Text;
using Xunit;

namespace Elledex.Tests
{
    public class IPCallConnectorTests
    {
        [Fact]
        public void NumberFromNativeMessagingFrameOpensCleanedIPCallUrl()
        {
            string log = Path.GetTempFileName();
            // Only the fresh path is kept, so if the program writes no log, reading it at the end
            // fails.
            File.Delete(log);
            var psi = new ProcessStartInfo("mono", "\"" + Path.Combine(TestPaths.Bin, "IPAddInIPCallConnector.exe") + "\"")
            {
                UseShellExecute = false,
                RedirectStandardInput = true,
            };
            string home = Environment.GetEnvironmentVariable("HOME");
            // The scheme folder under HOME is searched before the inherited PATH.
            psi.EnvironmentVariables["PATH"] = Path.Combine(home, ".local/share/ipcall/scheme") + ":" + Environment.GetEnvironmentVariable("PATH");
            psi.EnvironmentVariables["IPCALL_LOG"] = log;

            byte[] text = Encoding.ASCII.GetBytes("\"0711 23\"");
            using (var p = Process.Start(psi))
            {
                // The frame is a 4-byte length in machine byte order, then the text: 9 bytes for
                // "0711 23" with its quotes.
                p.StandardInput.BaseStream.Write(BitConverter.GetBytes(text.Length), 0, 4);
                p.StandardInput.BaseStream.Write(text, 0, text.Length);
                p.StandardInput.Close();
                Assert.True(p.WaitForExit(30000));
            }

            // The quotes are dropped and the space becomes an underscore.
            Assert.Contains("IPCall:0711_23", File.ReadAllLines(log));
            File.Delete(log);
        }
    }
}
