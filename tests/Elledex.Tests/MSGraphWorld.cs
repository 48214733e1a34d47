using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Security;
using System.Threading;
using Elledex.Transfer;

namespace Elledex.Tests
{
    /// <summary>
    /// A user of 007 in a folder of its own: HOME with the registry and the local folder of Outlook Elledex,
    /// the SharePoint stand-in on 127.0.0.1 over a library folder, the sign-in stand-in's token, the main
    /// program 008 running under its process name for the watchdog, and Elledex.API.MSGraph.exe answering
    /// request files (online started by 008's start).
    /// </summary>
    public sealed class MSGraphWorld : IDisposable
    {
        public const string ClientId = "6f1c2a9e-0d4b-4c41-9a55-3b1f5d2e8c70";
        public const string Response = "ResponseFilePath:";
        public readonly string Dir = Path.Combine(Path.GetTempPath(), "elledex-msgraph-" + Guid.NewGuid().ToString("N"));
        public string Home => Path.Combine(Dir, "home");
        /// <summary>The folder of the library "Shared Documents" of the site Elledex; OI root S:\Projekte\ is its folder Projekte.</summary>
        public string Library => Path.Combine(Dir, "sharepoint", "sites", "Elledex", "Shared Documents");
        /// <summary>007's local folder: the roaming one, or 008's local folder once that holds config files (where 007 made its transfer folder).</summary>
        public string LocalFolder => new[] { Path.Combine(Home, ".local", "share", "Outlook Elledex"), Path.Combine(Home, ".config", "Pelnenix Software", "Outlook Elledex") }
            .FirstOrDefault(f => Directory.Exists(Path.Combine(f, "API", "MSGraph", "MSGraphOI"))) ?? Path.Combine(Home, ".config", "Pelnenix Software", "Outlook Elledex");
        public string TransferFolder => Path.Combine(LocalFolder, "API", "MSGraph", "MSGraphOI");
        public Process Api, MainProgram;
        readonly List<Process> processes = new List<Process>();
        int requests;

        public MSGraphWorld() : this(false) { }

        internal MSGraphWorld(bool online)
        {
            int port = FreePort();
            string baseUrl = $"http://127.0.0.1:{port}/v1.0";
            string configFolder = online ? Path.Combine(Library, "Config") : Path.Combine(Dir, "config");
            Directory.CreateDirectory(Path.Combine(configFolder, "API", "MSGraph"));
            Directory.CreateDirectory(Path.Combine(Library, "Projekte"));
            Directory.CreateDirectory(Path.Combine(Library, "Archiv"));
            Directory.CreateDirectory(Path.Combine(Dir, "responses"));
            File.WriteAllText(Path.Combine(configFolder, "MasterData.xml"), "<MasterData />");
            File.WriteAllText(Path.Combine(configFolder, "Outlook Elledex Config.xml"),
                $"<Config><MasterDataPath>{Path.Combine(configFolder, "MasterData.xml")}</MasterDataPath><SharePointConfigs><SharePointConfig>" +
                "<SharepointRoot>https://contoso.example/sites/Elledex/Shared%20Documents/Forms/AllItems.aspx?id=/sites/Elledex/Shared%20Documents/Projekte</SharepointRoot>" +
                @"<Root>S:\Projekte\</Root><SharepointSufffix></SharepointSufffix></SharePointConfig>" +
                // A root URL may name the library's folder itself, without a view page.
                "<SharePointConfig><SharepointRoot>https://contoso.example/sites/Elledex/Shared%20Documents/Archiv</SharepointRoot>" +
                @"<Root>A:\Archiv\</Root><SharepointSufffix></SharepointSufffix></SharePointConfig></SharePointConfigs></Config>");
            File.WriteAllText(Path.Combine(configFolder, "API", "MSGraph", "MSGraph.xml"),
                $"<ConfigMSGraph><ClientId>{ClientId}</ClientId><GraphBaseUrl>{baseUrl}</GraphBaseUrl></ConfigMSGraph>");
            SetRegistry(@"software\outlook elledex", "OIConfigPath", online
                ? "https://contoso.example/sites/Elledex/Shared%20Documents/Config/Outlook%20Elledex%20Config.xml"
                : Path.Combine(configFolder, "Outlook Elledex Config.xml"));
            AddRegistryValue(@"software\outlook elledex", "AutoUpdate", "False");
            if (online)
            {
                SetRegistry(@"software\pelnenix software\outlook elledex", "APIMSGraphClientID", ClientId);
                AddRegistryValue(@"software\pelnenix software\outlook elledex", "APIMSGraphBaseUrl", baseUrl);
            }

            Start("SharePointStandIn.exe", Path.Combine(Dir, "sharepoint") + " " + port);
            var signIn = Start("SignInStandIn.exe", ClientId);
            signIn.WaitForExit(30000);
            // The main program, 008, which 007's watchdog looks for by its process name: Mono names a process
            // after its runtime's file, so 008 runs on a copy of the runtime named Elledex.Application.
            File.Copy(Process.GetCurrentProcess().MainModule.FileName, Runtime);
            // Online, 008's start starts 007, which fetches the config folder; else 007 is started here, first
            // (it takes 008's local folder for its own once 008 has put its files there).
            if (!online) Api = StartApi();
            // Xvfb starts anew when its last window closes: a start that meets that moment ends at once, and goes again.
            for (int i = 0; i < 5 && (MainProgram == null || MainProgram.WaitForExit(3000)); i++)
                MainProgram = StartMainProgram("");
            for (int i = 0; i < 900 && !Directory.Exists(TransferFolder); i++) Thread.Sleep(100);
            Thread.Sleep(1000);
        }

        public Process StartApi() => Start("Elledex.API.MSGraph.exe", "");

        string Runtime => Path.Combine(Dir, "Elledex.Application");

        /// <summary>008 with the given switches (a second start hands them to the running one).</summary>
        public Process StartMainProgram(string arguments) =>
            Start(Runtime, $"\"{Path.Combine(TestPaths.Bin, "Elledex.Application.exe")}\" {arguments}", mono: false);

        /// <summary>
        /// Another program under the main program's process name, as another user's 008 would be (on Mono every process
        /// has session id 0): the SharePoint stand-in on the runtime copy.
        /// </summary>
        public Process StartUnderMainProgramsName() =>
            Start(Runtime, $"\"{Path.Combine(TestPaths.Bin, "SharePointStandIn.exe")}\" \"{Path.Combine(Dir, "other")}\" {FreePort()}", mono: false);

        /// <summary>The ids of the processes that the main program started (read from /proc: their parent).</summary>
        public List<int> StartedByMainProgram() => Directory.GetDirectories("/proc").Select(Path.GetFileName).Where(n => n.All(char.IsDigit))
            .Where(n => Stat(int.Parse(n)) is string[] stat && stat[2] == MainProgram.Id.ToString()).Select(int.Parse).ToList();

        /// <summary>Whether the process has ended (is gone or a zombie), within the time given.</summary>
        public static bool Ended(int pid, int milliseconds)
        {
            for (int i = 0; i < milliseconds / 100 && Stat(pid) is string[] stat && stat[1] != "Z"; i++) Thread.Sleep(100);
            return !(Stat(pid) is string[] last) || last[1] == "Z";
        }

        // The fields after the name in /proc/<pid>/stat: "", state, parent id, ...
        static string[] Stat(int pid)
        {
            try { string stat = File.ReadAllText($"/proc/{pid}/stat"); return stat.Substring(stat.LastIndexOf(')') + 1).Split(' '); }
            catch (IOException) { return null; }
            catch (UnauthorizedAccessException) { return null; }
        }

        public string ConfigFile => Path.Combine(Dir, "config", "Outlook Elledex Config.xml");

        static int FreePort()
        {
            var listener = new TcpListener(IPAddress.Loopback, 0);
            listener.Start();
            int port = ((IPEndPoint)listener.LocalEndpoint).Port;
            listener.Stop();
            return port;
        }

        // Mono keeps HKEY_CURRENT_USER in files under ~/.mono/registry.
        string RegistryValues(string key) => Path.Combine(Home, ".mono", "registry", "CurrentUser", key.Replace('\\', '/'), "values.xml");

        void SetRegistry(string key, string name, string value)
        {
            Directory.CreateDirectory(Path.GetDirectoryName(RegistryValues(key)));
            File.WriteAllText(RegistryValues(key), $"<values><value name=\"{name}\" type=\"string\">{SecurityElement.Escape(value)}</value></values>");
        }

        void AddRegistryValue(string key, string name, string value) =>
            File.WriteAllText(RegistryValues(key), File.ReadAllText(RegistryValues(key)).Replace("</values>",
                $"<value name=\"{name}\" type=\"string\">{SecurityElement.Escape(value)}</value></values>"));

        Process Start(string program, string arguments, bool mono = true)
        {
            var info = new ProcessStartInfo(mono ? "mono" : program, mono ? $"\"{Path.Combine(TestPaths.Bin, program)}\" {arguments}" : arguments)
            {
                UseShellExecute = false, RedirectStandardOutput = true, RedirectStandardError = true, WorkingDirectory = Dir
            };
            info.EnvironmentVariables["HOME"] = Home;
            info.EnvironmentVariables["TMPDIR"] = Directory.CreateDirectory(Path.Combine(Dir, "tmp")).FullName;
            info.EnvironmentVariables["MONO_IOMAP"] = "all";
            info.EnvironmentVariables.Remove("XDG_CONFIG_HOME");
            info.EnvironmentVariables.Remove("XDG_DATA_HOME");
            var process = Process.Start(info);
            process.OutputDataReceived += (s, e) => { };
            process.ErrorDataReceived += (s, e) => { };
            process.BeginOutputReadLine();
            process.BeginErrorReadLine();
            processes.Add(process);
            return process;
        }

        /// <summary>Drops a request file; the line "ResponseFilePath:" gets the response file's path. Returns the answer.</summary>
        public string[] Ask(string command, params string[] lines)
        {
            string response = NewResponsePath(command);
            File.WriteAllLines(Path.Combine(TransferFolder, $"{command}-{requests}"), Array.ConvertAll(lines, l => l == Response ? Response + response : l));
            return Answer(response);
        }

        /// <summary>Drops a 006 transfer task that uploads the file (APIOverwrite replaces an existing file).</summary>
        public string[] Upload(string sourceFile, string destination, bool overwrite)
        {
            string response = NewResponsePath("upload");
            var task = new TransDataTask { OptionResponseFolderPath = response };
            task.ItemProprties.Add("SourceFilename", sourceFile);
            task.ItemProprties.Add("DestFilename", destination);
            task.Save(Path.Combine(TransferFolder, (overwrite ? "APIOverwrite-" : "API-") + requests + TransDataTask.FileExtension));
            return Answer(response);
        }

        string NewResponsePath(string command) => Path.Combine(Dir, "responses", $"{command}-{Interlocked.Increment(ref requests)}");

        static string[] Answer(string response)
        {
            for (int i = 0; i < 300 && !File.Exists(response); i++) Thread.Sleep(100);
            Thread.Sleep(200);
            return File.ReadAllLines(response);
        }

        public string InLibrary(string relativePath) => Path.Combine(Library, relativePath.Replace('\\', '/'));

        public void Dispose()
        {
            // A 007 that 008 started ends on the shutdown request (it runs on 008's runtime copy, under its name).
            if (Api == null && Directory.Exists(TransferFolder)) File.WriteAllText(Path.Combine(TransferFolder, "APIShutdown-0"), "");
            foreach (var process in processes)
                try { if (!process.HasExited) process.Kill(); } catch (InvalidOperationException) { }
            try { Directory.Delete(Dir, true); } catch (IOException) { }
        }
    }
}
