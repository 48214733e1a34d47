/*
 * Prepares the application's configuration and master data at startup. ConvertMasterData builds a
 * MasterData.xml from an older MDB file when no XML master data is found and records the new path
 * in the config. InitConfig loads the config and master data in order, then starts background
 * tasks. InitFSWMDB watches the master data file when it sits outside the config directory.
 */
using System;
using System.IO;
using System.Threading.Tasks;
using Elledex.Core.Configuration;
using Elledex.Core.Items;
using PGK.Extensions;

namespace Elledex.Core;

public partial class Initializations
{
    /// <summary>
    /// Returns true when master data is already present or a conversion and save succeed;
    /// UnauthorizedAccessException yields false with no error shown, while any other exception is
    /// shown first.
    /// </summary>
    public static bool ConvertMasterData(Config oiConfig)
    {

        try
        {
            if (oiConfig.IsNull())
                return false;

            if (File.Exists(Path.Combine(Common.LocalWorkingPath, "MasterData.xml")))
                return true;

            var masterDataPath = oiConfig.MasterDataPath;

            if (masterDataPath.IsNotEmpty())
                return true;

            if (File.Exists(masterDataPath))
                return true;

            if (!File.Exists(oiConfig.MDBPath)) return false;
            // The XML goes next to the MDB file, so an MDB at C:\data\old.mdb gives
            // C:\data\MasterData.xml.
            masterDataPath = Path.Combine(new DirectoryInfo(Path.GetDirectoryName(oiConfig.MDBPath)).FullName, "MasterData.xml");

            if (File.Exists(masterDataPath)) return false;
            var m = new MasterData();
            if (!m.LoadOldMDB(oiConfig.MDBPath)) return false;
            // The new path is written to the config file only after the save succeeds and a config
            // path is read from the registry.
            oiConfig.MasterDataPath = masterDataPath;
            if (m.SavePublic())
            {
                // The converted data becomes the shared master data only after a successful save.
                Common.MDB = m;

                // Zuweisen des Pfads zur OIConfig.XML im Registry
                var oiConfigPath = GetOIConfigPathFromRegisty();

                if (oiConfigPath.IsEmpty())
                    return false;

                oiConfig.Save(oiConfigPath);

                return true;
            }

            return false;
        }
        catch (UnauthorizedAccessException)
        {
        }
        catch (Exception ex)
        {
            ex.ShowError();
        }

        return false;
    }

    private void InitFSWMDB()
    {
        try
        {
            // The watcher is created only for an existing master data file in a different
            // directory from the config, compared ordinally and so case-sensitively.
            if (!File.Exists(Common.OIConfig.MasterDataPath) ||
                string.Compare(Path.GetDirectoryName(Common.OIConfig.MasterDataPath), Path.GetDirectoryName(OIConfigPath),
                    StringComparison.Ordinal) == 0) return;
            fswMDB = new FileSystemWatcher
            {
                Path = Path.GetDirectoryName(Common.OIConfig.MasterDataPath),
                Filter = "MasterData.xml",
                EnableRaisingEvents = true
            };
        }
        catch (Exception ex)
        {
            ex.ShowError();
        }
    }

    private void FSWMDB_Changed(object sender, FileSystemEventArgs e)
    {
       ReadMDB(0, true);
    }

    /// <summary>
    /// The public paths are set and the config copied before it is loaded; startup stops if the
    /// config or the master data fails to load.
    /// </summary>
    private void InitConfig()
    {
        try
        {
            Common.SetPublicPathMembers();
            CopyOIConfig();

            var oiConfig = LoadOIConfig();
            if (oiConfig.IsNull())
                return;

            LoadOIConfigUser();
            ReadMDB(0, false);
            if (Common.MDB.IsNull())
                return;

            // Services start in both modes, but the tasks below run only when online.
            Task.Run(Common.StartServices);

            if (!Common.IsOffline)
            {
                Task.Run(SendFailedBookingsExport);
                Task.Run(ValidateTimer);
                Task.Run(AutoSigningTimer);
                Task.Run(AdministratorTimer);
                Task.Run(HyBook4FMTimer);
                Task.Run(FIRESaleTimer);

                // This catch sees only failures to schedule the tasks, not exceptions thrown
                // inside them.
                try
                {
                    Task.Run(RestoreFirmenkontie);
                    Task.Run(RestorePersonal);
                }
                catch (Exception ex)
                {
                    ex.SaveIfDebugmodus();
                }

                Task.Run(CheckForWAMLanccess);

                Task.Run(ReadTransactionServerPort);
                Task.Run(ReadFAHSyncPath);
            }

            // Status tracing runs whether or not the application is offline.
            Task.Run(StatusTraceTimer);
        }
        catch (Exception ex)
        {
            ex.ShowError();
        }
    }
}
