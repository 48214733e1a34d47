using System.IO;
using System.Threading;
using Xunit;
using static Elledex.Tests.MSGraphWorld;

namespace Elledex.Tests
{
    // 007 as 009 uses it: request files dropped into its transfer folder, answered from the SharePoint
    // stand-in's library folder through frmMain.CheckFile, GraphWorker and the Graph client.
    public class MSGraphCommandTests : IClassFixture<MSGraphWorld>
    {
        /// <summary>
        /// One running program, one library and one request counter for every test of the class.
        /// </summary>
        readonly MSGraphWorld world;

        public MSGraphCommandTests(MSGraphWorld world) { this.world = world; }

        /// <summary>
        /// Drops the three characters of S:\ and writes straight into the library without the
        /// program, so S:\Projekte\Suche\a.txt lands in the library's Projekte\Suche; returns the
        /// local path.
        /// </summary>
        string Put(string oiPath, string text)
        {
            string file = world.InLibrary(oiPath.Substring(@"S:\".Length));
            Directory.CreateDirectory(Path.GetDirectoryName(file));
            File.WriteAllText(file, text);
            return file;
        }

        [Fact]
        public void SearchFindsAFilePutIntoTheLibrary()
        {
            // Two files with different numbers, so a search for 4711 must find just one.
            Put(@"S:\Projekte\Suche\Vertrag-4711.txt", "Vertrag");
            Put(@"S:\Projekte\Suche\Angebot-0815.txt", "Angebot");

            // The answer is OK and one Pfad: line for the match; the Angebot file is not listed.
            Assert.Equal(new[] { "OK", @"Pfad:S:\Projekte\Suche\Vertrag-4711.txt" },
                world.Ask("APISearch", "OITaskID:4711", "", "AdditionalPropertiesSearch:False", "FullTextSearch:False", Response, "FullResults:False"));
            // The old search lists the folders instead of asking the drive's search; several names are split at ";".
            var old = world.Ask("APISearchOLD", "OITaskID:4711;0815", "", "AdditionalPropertiesSearch:False", "FullTextSearch:False", Response, "FullResults:True");
            // With FullResults:True each hit is its path followed by ";" and more fields, hence
            // StartsWith.
            Assert.Equal("OK", old[0]);
            Assert.Contains(old, l => l.StartsWith(@"S:\Projekte\Suche\Angebot-0815.txt;"));
            Assert.Contains(old, l => l.StartsWith(@"S:\Projekte\Suche\Vertrag-4711.txt;"));
        }

        [Fact]
        public void UploadLandsInTheLibraryAndKeepsAnExistingFile()
        {
            // The source lies outside the library, in the world's own folder.
            string source = Path.Combine(world.Dir, "Brief.txt");
            File.WriteAllText(source, "erste Fassung");
            Assert.Equal(new[] { "OK", @"S:\Projekte\Upload\Neu\Brief.txt" }, world.Upload(source, @"S:\Projekte\Upload\Neu\Brief.txt", false));
            Assert.Equal("erste Fassung", File.ReadAllText(world.InLibrary(@"Projekte\Upload\Neu\Brief.txt")));

            File.WriteAllText(source, "zweite Fassung");
            // Without overwrite the existing file stays and the upload takes the name with (1)
            // before the extension, which the answer reports.
            Assert.Equal(new[] { "OK", @"S:\Projekte\Upload\Neu\Brief(1).txt" }, world.Upload(source, @"S:\Projekte\Upload\Neu\Brief.txt", false));
            Assert.Equal("erste Fassung", File.ReadAllText(world.InLibrary(@"Projekte\Upload\Neu\Brief.txt")));

            // APIOverwrite replaces the content under the file's own name.
            Assert.Equal(new[] { "OK", @"S:\Projekte\Upload\Neu\Brief.txt" }, world.Upload(source, @"S:\Projekte\Upload\Neu\Brief.txt", true));
            Assert.Equal("zweite Fassung", File.ReadAllText(world.InLibrary(@"Projekte\Upload\Neu\Brief.txt")));

            // A source file that does not exist answers ErrorFile.
            var missing = world.Upload(Path.Combine(world.Dir, "fehlt.txt"), @"S:\Projekte\Upload\fehlt.txt", false);
            Assert.StartsWith("ErrorFile", missing[0]);
        }

        [Fact]
        public void DownloadReturnsTheBytesOfAFileAndAFolder()
        {
            Put(@"S:\Projekte\Download\Akte\Plan.txt", "Plan");
            Put(@"S:\Projekte\Download\Akte\Unter\Notiz.txt", "Notiz");
            string target = Path.Combine(world.Dir, "download");

            // The last line is True for this file and False for the folder below; a file's answer
            // names its copy in the target folder.
            var file = world.Ask("APIDownload", @"S:\Projekte\Download\Akte\Plan.txt", target, Response, "True");
            Assert.Equal(new[] { "OK", Path.Combine(target, "Plan.txt") }, file);
            Assert.Equal("Plan", File.ReadAllText(file[1]));

            // A folder answers only OK and lands with its subfolders under its own name in the
            // target.
            Assert.Equal(new[] { "OK" }, world.Ask("APIDownload", @"S:\Projekte\Download\Akte", target, Response, "False"));
            Assert.Equal("Notiz", File.ReadAllText(Path.Combine(target, "Akte", "Unter", "Notiz.txt")));
        }

        [Fact]
        public void WrongPathAnswersError()
        {
            // A path under no configured root fails with a message naming that path.
            var outside = world.Ask("APIDownload", @"T:\Anderswo\X.txt", world.Dir, Response, "True");
            Assert.StartsWith("ErrorFile", outside[0]);
            Assert.Contains(@"Keine Konfiguration für den Pfad T:\Anderswo\X.txt gefunden.", string.Join("\n", outside));

            // Under a configured root, a missing item carries the Graph error code itemNotFound.
            var missing = world.Ask("APIDownload", @"S:\Projekte\Fehlt\X.txt", world.Dir, Response, "True");
            Assert.StartsWith("ErrorFile", missing[0]);
            Assert.Contains("Code: itemNotFound", string.Join("\n", missing));

            // APIFileExist answers a missing file with OK and False, not an error.
            Assert.Equal(new[] { "OK", "False" }, world.Ask("APIFileExist", @"S:\Projekte\Fehlt\X.txt", Response));
        }

        [Fact]
        public void LinksArePermissionsOfTheFile()
        {
            const string file = @"S:\Projekte\Links\Freigabe.txt";
            Put(file, "teilen");
            // The lines are the file, a recipient, a switch and an expiry date; the answer's
            // second line is the link, which reappears as the third field of the permission.
            var link = world.Ask("APICreateLink", file, "kunde@example.org", "True", "31.12.2030", Response);
            Assert.Equal("OK", link[0]);

            var permissions = world.Ask("APIGetPermissions", file, Response);
            // OK plus exactly one permission line, so the file had none before.
            Assert.Equal(2, permissions.Length);
            var fields = permissions[1].Split(';');
            Assert.Equal(new[] { "kunde@example.org", "True", link[1] }, new[] { fields[0], fields[1], fields[2] });

            Assert.Equal(new[] { "OK" }, world.Ask("APIDropLink", file, "kunde@example.org", link[1], Response));
            Assert.Equal(new[] { "OK" }, world.Ask("APIGetPermissions", file, Response));

            world.Ask("APICreateLink", file, "chef@example.org", "False", "31.12.2030", Response);
            // The fifth field of a permission line is its id, which APIDropLinkTEMPID takes with
            // an empty recipient line.
            string id = world.Ask("APIGetPermissions", file, Response)[1].Split(';')[4];
            Assert.Equal(new[] { "OK" }, world.Ask("APIDropLinkTEMPID", file, "", id, Response));
            Assert.Equal(new[] { "OK" }, world.Ask("APIGetPermissions", file, Response));
            // Dropping the same id again fails, since the permission is gone.
            Assert.StartsWith("ErrorFile", world.Ask("APIDropLinkTEMPID", file, "", id, Response)[0]);
        }

        [Fact]
        public void FoldersFilesMoveRenameListAndDelete()
        {
            // Both A and B are made by one request; the answer repeats the path.
            Assert.Equal(new[] { "OK", @"S:\Projekte\Ordner\A\B" }, world.Ask("APICreateFolder", @"S:\Projekte\Ordner\A\B", Response));
            Assert.True(Directory.Exists(world.InLibrary(@"Projekte\Ordner\A\B")));
            Put(@"S:\Projekte\Ordner\A\Alt.txt", "Inhalt");

            // APIRename takes only the new name, APIMove the target folder; each answers the new
            // full path.
            Assert.Equal(new[] { "OK", @"S:\Projekte\Ordner\A\Neu.txt" }, world.Ask("APIRename", @"S:\Projekte\Ordner\A\Alt.txt", "Neu.txt", Response));
            Assert.Equal(new[] { "OK", @"S:\Projekte\Ordner\A\B\Neu.txt" }, world.Ask("APIMove", @"S:\Projekte\Ordner\A\Neu.txt", @"S:\Projekte\Ordner\A\B", Response));
            Assert.Equal("Inhalt", File.ReadAllText(world.InLibrary(@"Projekte\Ordner\A\B\Neu.txt")));

            // The paths come after the response line, and only those that exist are answered.
            Assert.Equal(new[] { "OK", @"S:\Projekte\Ordner\A\B\Neu.txt" },
                world.Ask("APIFileListExist", Response, @"S:\Projekte\Ordner\A\Alt.txt", @"S:\Projekte\Ordner\A\B\Neu.txt"));
            // Only Neu.txt is found below S:\Projekte\Ordner, because Alt.txt was renamed.
            Assert.Equal(new[] { "OK", @"S:\Projekte\Ordner\A\B\Neu.txt" }, world.Ask("APIListFiles", @"S:\Projekte", @"S:\Projekte\Ordner", Response));
            var list = world.Ask("APIFileList", @"S:\Projekte\Ordner\A", "True", "True", "False", Response);
            // OK and three more lines, the file under B being the last.
            Assert.Equal(4, list.Length);
            Assert.StartsWith(@"S:\Projekte\Ordner\A\B\Neu.txt;", list[3]);
            Assert.StartsWith(@"S:\Projekte\Ordner\A\B\Neu.txt;", world.Ask("APIFileLink", @"S:\Projekte\Ordner\A\B\Neu.txt", "False", Response)[1]);

            Assert.Equal(new[] { "OK" }, world.Ask("APIDelete", @"S:\Projekte\Ordner\A\B\Neu.txt", "False", Response));
            Assert.False(File.Exists(world.InLibrary(@"Projekte\Ordner\A\B\Neu.txt")));
        }

        [Fact]
        public void CheckOutThenCheckIn()
        {
            const string file = @"S:\Projekte\Check\Vertrag.docx";
            Put(file, "Vertrag");
            // False checks out and True checks in; a second check-out fails with notAllowed and a
            // second check-in with invalidRequest.
            Assert.Equal(new[] { "OK" }, world.Ask("APICheckInOut", file, "False", Response));
            var again = world.Ask("APICheckInOut", file, "False", Response);
            Assert.Contains("Fehlercode: notAllowed", string.Join("\n", again));
            Assert.Equal(new[] { "OK" }, world.Ask("APICheckInOut", file, "True", Response));
            Assert.Contains("Fehlercode: invalidRequest", string.Join("\n", world.Ask("APICheckInOut", file, "True", Response)));
        }

        [Fact]
        public void CheckIfAPIDriveKnowsTheConfiguredRoots()
        {
            // A path under a configured root answers only OK; another drive answers the message
            // followed by every configured root, written with forward slashes after three spaces
            // and a dash.
            Assert.Equal(new[] { "OK" }, world.Ask("APICheckIfAPIDrive", @"S:\Projekte\A\x.docx", "CheckIfinRootFolder:False", Response));
            var other = world.Ask("APICheckIfAPIDrive", @"T:\Daten\x.docx", "CheckIfinRootFolder:False", Response);
            Assert.Equal(@"Keine Konfiguration für den Pfad T:\Daten\x.docx gefunden.", other[0]);
            Assert.Contains("   - S:/Projekte/", other);
            Assert.Contains("   - A:/Archiv/", other);
        }
    }

    // The watchdog looks for any process named Elledex.Application, so these run alone.
    [CollectionDefinition("MSGraph lifetime", DisableParallelization = true)]
    public class MSGraphLifetimeCollection { }

    [Collection("MSGraph lifetime")]
    public class MSGraphLifetimeTests
    {
        [Fact]
        public void ShutdownFileEndsTheProgram()
        {
            // A new world for each test, since each one ends or kills the program.
            using (var world = new MSGraphWorld())
            {
                // Any file named APIShutdown- in the transfer folder asks for shutdown; the
                // program removes it as it ends.
                File.WriteAllText(Path.Combine(world.TransferFolder, "APIShutdown-1"), "");
                Assert.True(world.Api.WaitForExit(20000));
                Assert.False(File.Exists(Path.Combine(world.TransferFolder, "APIShutdown-1")));
            }
        }

        [Fact]
        public void ProgramEndsWhenTheMainProgramIsGone()
        {
            using (var world = new MSGraphWorld())
            {
                // Gives the watchdog time to look while the main program is still running; the API
                // must still be up.
                Thread.Sleep(6000);
                Assert.False(world.Api.HasExited);
                world.MainProgram.Kill();
                Assert.True(world.Api.WaitForExit(20000));
            }
        }

        [Fact]
        public void ProgramEndsWithoutItsConfig()
        {
            using (var world = new MSGraphWorld())
            {
                // ConfigFile is the offline config folder's file, so the next start finds no
                // config.
                File.Delete(world.ConfigFile);
                // One 007 at a time: the running one goes first.
                world.Api.Kill();
                world.Api.WaitForExit();
                // The new start must end on its own within 20 seconds.
                Assert.True(world.StartApi().WaitForExit(20000));
                // 007 takes 008's local folder once 008 has put its local files there.
                Assert.Contains(Directory.GetFiles(world.Home, "ErrorLogFile.txt", SearchOption.AllDirectories), log =>
                    File.ReadAllText(log).Contains("Die Konfigurationsdatei von Outlook Elledex konnte nicht gefunden werden."));
            }
        }

        [Fact]
        public void SecondStartEndsWhileOneRuns()
        {
            using (var world = new MSGraphWorld())
            {
                // A second start ends while the first keeps running.
                Assert.True(world.StartApi().WaitForExit(20000));
                Assert.False(world.Api.HasExited);
            }
        }

        // A brand-new user: the config folder lands where 008 reads its local copy, which is then 007's local folder too.
        [Fact]
        public void OnlineFirstStartDownloadsTheConfigFolder()
        {
            // Online the config sits in the library and the main program's start starts the API.
            using (var world = new MSGraphWorld(online: true))
            {
                string mainLocalFolder = Path.Combine(world.Home, ".local", "share", "Outlook Elledex");
                // LocalFolder is the first candidate that holds the transfer folder.
                Assert.Equal(mainLocalFolder, world.LocalFolder);
                Assert.True(File.Exists(Path.Combine(mainLocalFolder, "API-HTTPS-InitCompleted")));
                Assert.True(File.Exists(Path.Combine(mainLocalFolder, "Outlook Elledex Config.xml")));
                Assert.True(File.Exists(Path.Combine(mainLocalFolder, "API", "MSGraph", "MSGraph.xml")));
                File.WriteAllText(world.InLibrary(@"Projekte\Online.txt"), "online");
                // A file written straight into the library is found, so the API runs on the
                // downloaded config.
                Assert.Equal(new[] { "OK", "True" }, world.Ask("APIFileExist", @"S:\Projekte\Online.txt", Response));
            }
        }

        // 007's watchdog waits while any other process has 008's name (on Mono: also another user's, and 007 itself when
        // 008 started it): 008's end ends the 007 it started by the APIShutdown request.
        [Fact]
        public void MainProgramsEndEndsTheApiItStarted()
        {
            using (var world = new MSGraphWorld(online: true))
            {
                // Read before any other process starts under the main program's name, so only the
                // children of the main program are collected.
                var api = world.StartedByMainProgram();
                Assert.NotEmpty(api);
                // With another process under that name the watchdog keeps waiting, so the API can
                // end only through the shutdown request.
                world.StartUnderMainProgramsName();
                // 008 has set up its API bridge once it has left the user's name for it.
                string userFile = Path.Combine(world.Dir, "tmp", "ShPointApi", "APIUsername");
                // Waits up to 60 seconds, 600 times 100 ms.
                for (int i = 0; i < 600 && !File.Exists(userFile); i++) Thread.Sleep(100);
                // A second start hands /q to the running main program, which then ends.
                world.StartMainProgram("/q").WaitForExit(30000);
                Assert.True(world.MainProgram.WaitForExit(30000));
                // Each child must be gone or a zombie within 20 seconds.
                Assert.All(api, pid => Assert.True(Ended(pid, 20000)));
            }
        }
    }
}
