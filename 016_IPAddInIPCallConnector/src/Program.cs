/*
 * Reads one length-prefixed message from standard input, strips its quotes and backslashes, turns
 * spaces into underscores, and launches the result as an "IPCall:" URI through the shell.
 * OpenStandardStreamIn supplies the raw text to Main, and on one named machine the URI and any
 * exception message are appended to a desktop log file.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Threading;

namespace IPAddInIPCallConnector
{
    internal class Program
    {

        private static void Main(string[] args)
        {
            try
            {
                string tel = OpenStandardStreamIn();

                tel = tel.Trim();

                // Only one outer quote is cut from each end; the Replace below removes any others,
                // so "12 34" becomes 12_34.
                if (tel.StartsWith("\""))
                {
                    tel = tel.Substring(1);
                }
                if (tel.EndsWith("\""))
                {
                    tel = tel.Substring(0, tel.Length - 1);
                }

                tel = tel.Replace("\"", "").Replace("\\", "");

                tel = tel.Replace(" ", "_");

                string url = "IPCall:" + tel;

                if (Environment.MachineName == "DEVBOX-PC")
                {
                    string msg = "\n\r\n\r" + DateTime.Now.ToLongTimeString() + "    " + url;
                    File.AppendAllText("C:\\Users\\DevUser\\Desktop\\DebugFileIPAddInConnector.txt", msg);
                }

                // Starts the bare scheme first, then the full URI.
                Process.Start("IPCall:");
                Process.Start(url);

                Thread.Sleep(500);



            }
            catch (Exception ex)
            {

                try
                {
                    if (Environment.MachineName == "DEVBOX-PC")
                    {
                        File.AppendAllText("C:\\Users\\DevUser\\Desktop\\DebugFileIPAddInConnector.txt", ex.Message);
                    }

                }
                catch (Exception)
                {

                    // An exception from the log write leaves Main.
                    throw;
                }


            }

        }

        private static string OpenStandardStreamIn()
        {
            Stream stdin = Console.OpenStandardInput();
            int length = 0;

            byte[] bytes = new byte[4];
            // The first four bytes hold the message length as an Int32 in the machine's byte
            // order.
            stdin.Read(bytes, 0, 4);
            length = BitConverter.ToInt32(bytes, 0);

            string input = "";

            // Each byte becomes one char, so multi-byte characters are not decoded, and a zero or
            // negative length gives an empty string.
            for (int i = 0; i < length; i++)
                input += ((char)stdin.ReadByte()).ToString();


            return input;
        }

    }
}
