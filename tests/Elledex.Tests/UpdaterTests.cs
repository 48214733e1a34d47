using System;
using System.Globalization;
using System.IO;
using System.Threading;
using Microsoft.Win32;
using Xunit;
using UpdateCheck = Elledex.Updater.Updater;

namespace Elledex.Tests
{
    // 002's update check against an update text and a setup in a local folder (file: URLs in place of the
    // update server), with the installed version in the registry where the setup leaves it.
    public class UpdaterTests : IDisposable
    {
        private const string InstallKey = @"HKEY_LOCAL_MACHINE\Software\Outlook Elledex";
        private readonly string _server = Path.Combine(Path.GetTempPath(), "elledex-update-" + Guid.NewGuid().ToString("N"));
        private readonly object _installedVersion = Registry.GetValue(InstallKey, "Version", null);

        public UpdaterTests()
        {
            Directory.CreateDirectory(Path.Combine(_server, "V4"));
            File.WriteAllText(Path.Combine(_server, "V4", "OutlookElledexSetup.msi"),
                "#!/bin/sh\necho started > '" + Path.Combine(_server, "setup-started") + "'\n");
            Registry.SetValue(InstallKey, "Version", "4.2.0.0");
            UpdateCheck.URLUpdateTXT = new Uri(Path.Combine(_server, "OutlookElledexUpdate.txt")).AbsoluteUri;
            // The download test expects {0} to become the installed major, 4, which is why the
            // setup is written under V4.
            UpdateCheck.URLUpdateSetup = new Uri(_server).AbsoluteUri + "/V{0}/OutlookElledexSetup.msi";
            // These are static and outlive a test, so clearing them keeps one test's update text
            // or critical flag out of the next.
            UpdateCheck.UpdateTXT = null;
            UpdateCheck.CriticalVersionInstalled = false;
        }

        public void Dispose()
        {
            if (_installedVersion != null)
                Registry.SetValue(InstallKey, "Version", _installedVersion);
            else
                using (var key = Registry.LocalMachine.OpenSubKey(@"Software\Outlook Elledex", true))
                    key?.DeleteValue("Version", false);
            // Recursive, so the setup, the update text and any marker file go with the folder.
            Directory.Delete(_server, true);
        }

        private void ServeUpdateText(string text)
        {
            File.WriteAllText(Path.Combine(_server, "OutlookElledexUpdate.txt"), text);
        }

        [Fact]
        public void EqualVersionIsNoUpdate()
        {
            ServeUpdateText("Version 4.2.0.0 (Stand: 02.06.2025)\n- Dashboards\n");
            Assert.False(UpdateCheck.CheckForUpdates(true));

            // 40.0.0.0 is of another major, not of the installed 4.
            UpdateCheck.UpdateTXT = null;
            ServeUpdateText("Version 40.0.0.0 (Stand: 01.12.2025)\n\nVersion 4.2.0.0 (Stand: 02.06.2025)\n");
            Assert.False(UpdateCheck.CheckForUpdates(true));
        }

        [Fact]
        public void NewerVersionDownloadsAndStartsTheSetup()
        {
            ServeUpdateText("Version 4.3.0.0 (Stand: 13.11.2025)\n- Neu\n\nVersion 4.2.0.0 (Stand: 02.06.2025)\n");
            var downloaded = Path.Combine(Path.GetTempPath(), "OutlookElledexSetup.msi");
            File.Delete(downloaded);

            Assert.True(UpdateCheck.CheckForUpdates(true));

            Assert.Equal(File.ReadAllText(Path.Combine(_server, "V4", "OutlookElledexSetup.msi")), File.ReadAllText(downloaded));
            var started = Path.Combine(_server, "setup-started");
            // Polls up to 50 times at 100 ms, about 5 s, since the setup may still be starting
            // when CheckForUpdates returns.
            for (int i = 0; i < 50 && !File.Exists(started); i++)
                Thread.Sleep(100);
            Assert.True(File.Exists(started));
        }

        [Fact]
        public void OldReleaseDateMakesTheUpdateCritical()
        {
            // The release date is German (dd.MM.yyyy), read in the culture of the German Windows the program is made for.
            var culture = Thread.CurrentThread.CurrentCulture;
            // Saved with the culture, so the finally block can restore both for later tests.
            var days = UpdateCheck.GetDaysBeforCriticalAutoupdate();
            Thread.CurrentThread.CurrentCulture = new CultureInfo("de-DE");
            UpdateCheck.SetDaysBeforCriticalAutoupdate(30);
            try
            {
                ServeUpdateText("Version 4.3.0.0 (Stand: 13.01.2020)\n");
                // 13.01.2020 lies far more than the 30 days set above in the past, so the update
                // counts as critical.
                Assert.Equal("4.3.0.0 (Stand: 13.01.2020)", UpdateCheck.GetNewVersionString("4", true));
                Assert.True(UpdateCheck.CriticalVersionInstalled);
            }
            finally
            {
                Thread.CurrentThread.CurrentCulture = culture;
                UpdateCheck.SetDaysBeforCriticalAutoupdate(days);
            }
        }
    }
}
