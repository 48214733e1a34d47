using System;
using System.IO;
using Elledex.Core.Configuration;

namespace Elledex.Core
{
    public delegate void InitializiationAbortedEventHandler(object sender, EventArgs e);
    public delegate void ShowInstallWizardEventHandler(object sender, EventArgs e);
    public delegate void InitializiationNewStateEventHandler(string state);

    /// <summary>The state of a program's start-up: the global configuration's path, its watchers and the events 008 handles.</summary>
    public partial class Initializations
    {
        private InitializiationAbortedEventHandler InitializiationAbortedEvent;
        private ShowInstallWizardEventHandler ShowInstallWizardEvent;
        private InitializiationNewStateEventHandler InitializiationNewStateEvent;

        /// <summary>Reports each step of the start-up (the splash screen shows it).</summary>
        public event InitializiationNewStateEventHandler InitializiationNewState
        {
            add => InitializiationNewStateEvent += value;
            remove => InitializiationNewStateEvent -= value;
        }

        /// <summary>The global configuration file (registry HKCU\Software\Outlook Elledex\OIConfigPath).</summary>
        private static string OIConfigPath = "";
        private static FileSystemWatcher fswConfig;
        private static FileSystemWatcher fswConfigUser;
        private static FileSystemWatcher fswMDB;
        /// <summary>A configuration change is being handled; later change events of the same burst wait for it.</summary>
        private static bool isChanging;
        /// <summary>The master data is being converted or loaded.</summary>
        private static bool isReadingMDB;

        private void OnInitializiationAborted() => InitializiationAbortedEvent?.Invoke(this, EventArgs.Empty);

        /// <summary>The start-up is done: configuration, licence, master data and index are loaded.</summary>
        public event EventHandler InitializiationCompleted;

        private void OnShowInstallWizard() => ShowInstallWizardEvent?.Invoke(this, EventArgs.Empty);
        private void OnInitializiationComplete() => InitializiationCompleted?.Invoke(this, EventArgs.Empty);

        /// <summary>Loads the user's own settings from the local folder.</summary>
        public static void LoadOIConfigUser() => Common.OIConfigUser = UserConfig.Load(Common.LocalUserConfigPath);
    }
}
