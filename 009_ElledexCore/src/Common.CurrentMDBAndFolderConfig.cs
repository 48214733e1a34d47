/*
 * Chooses the master data a folder view works with, and checks folder paths or entry IDs against
 * the Outlook configuration. GetCurrentMDB returns a prepared clone or a fresh clone of MDB while
 * no folder-path filter is in use, and starts a background Dataverse refresh; otherwise it filters
 * MDB by folder path. For "Elvotra" licences it then drops Index1 entries that match no configured
 * Vorgang folder. The Check methods are substring tests over the single and array folder configs.
 */
using System;
using System.IO;
using System.Collections.Generic;
using Microsoft.VisualBasic;
using System.Linq;
using Elledex.Core.Configuration;
using Elledex.Core.Items;
using PostSharp.Patterns.Diagnostics;
using System.Data.OleDb;
using Elledex.Core.My;

namespace Elledex.Core
{
    public static partial class Common
    {

        #region Public Methods

        [Log]
        public static MasterData GetCurrentMDB(string folderPath)
        {
            try
            {
                MasterData ret = null;
                if (!MDBContainsOutlookFolderPathFilter || System.IO.File.ReadAllText(Path.Combine(LocalWorkingPath, "MasterData.xml")).Contains("<OutlookFolderPathFilter>") == false)
                {
                    MDBContainsOutlookFolderPathFilter = false;
                    if (MDBClone.IsNotNull())
                    {
                        ret = MDBClone;
                        // Clearing MDBClone hands the prepared clone out once; the next call
                        // clones MDB instead.
                        MDBClone = null;
                    } else
                    {
                        ret = MDB.Clone();
                    }

                    // Not awaited, so the result returned below does not include the refreshed
                    // filter, and errors from the task are not observed here.
                    System.Threading.Tasks.Task.Run(() => MasterData.GetMasterFilterFromDataverse());
                }
                // Only reached with ret still null when the branch above was skipped.
                if(ret.IsNull())
                {
                    ret = MDB.GetFilteredMDB(folderPath);
                }
                    
                try
                {
                    if (OIConfig.LizenzName.Contains("Elvotra"))
                    {
                        List<Config.OutlookConfig.OLFolderConfig> vorgangsArray = new List<Config.OutlookConfig.OLFolderConfig>();
                        vorgangsArray.Add(OIConfig.Outlook.Vorgang);
                        vorgangsArray.AddRange(OIConfig.Outlook.VorgangArray);

                        // Example: " Beta " is trimmed and lowercased to "beta"; if no Vorgang
                        // path contains it, the entry whose untrimmed Name equals " Beta " is
                        // removed from ret, while "Alpha" stays when a path like "\\Mailbox\Alpha
                        // Projekte" exists.
                        foreach (var index in MDB.Index1)
                        {
                            bool found = false;
                            foreach (var config in vorgangsArray)
                            {
                                if(config.FolderPath.ToLower().Contains(index.Name.Trim().ToLower()))
                                {
                                    found = true;
                                    break;
                                }
                            }

                            if(found == false)
                            {
                                foreach (var rindxe in ret.Index1)
                                {
                                    if(rindxe.Name == index.Name)
                                    {
                                        // The break is required because removing from ret.Index1
                                        // while enumerating it would fail on the next step; only
                                        // the first entry with that name is removed.
                                        ret.Index1.Remove(rindxe);
                                        break;
                                    }
                                }
                            }
                        }                        
                    }
                } catch (Exception ex)
                {
                    // A failure here is saved, and ret is still returned with whatever trimming
                    // was already done.
                    ex.Save("");
                }

                return ret;
            }
            catch (Exception ex)
            {
                ex.Save("");
            }
            // On any outer failure the shared MDB itself is returned, unfiltered.
            return MDB;
        }

        [Log]
        public static bool CheckFolderInConfig(string folderName)
        {
            try
            {
                if (OIConfig.IsNull()) return false;                

                // Contains is a case-sensitive substring test, so "Kunden" matches
                // "\\Postfach\Kunden\Archiv", and an empty folderName matches every path.
                if(OIConfig.Outlook.Adresse.FolderPath.Contains(folderName))
                {
                    return true;
                }

                if(OIConfig.Outlook.Vorgang.FolderPath.Contains(folderName))
                {
                    return true;
                }

                foreach (Config.OutlookConfig.OLFolderConfig ai in OIConfig.Outlook.AdresseArray)
                {
                    if (ai.FolderPath.Contains(folderName))
                    {
                        return true;
                    }
                }
                foreach (Config.OutlookConfig.OLFolderConfig vi in OIConfig.Outlook.VorgangArray)
                {
                    if (vi.FolderPath.Contains(folderName))
                    {
                        return true;
                    }
                }

                // Adresse, Vorgang and both arrays are checked in turn and the first hit returns
                // true.
                return false;
            }
            catch(Exception)
            {

            }
            return false;
        }        

        [Log]
        public static bool CheckFolderEntryIDInConfig(string entryID)
        {
            try
            {
                if (OIConfig.IsNull()) return false;

                // Also a substring test, so a partial entry ID counts as a match.
                if (OIConfig.Outlook.Adresse.EntryID.Contains(entryID))
                {
                    return true;
                }

                if (OIConfig.Outlook.Vorgang.EntryID.Contains(entryID))
                {
                    return true;
                }

                foreach (Config.OutlookConfig.OLFolderConfig ai in OIConfig.Outlook.AdresseArray)
                {
                    if (ai.EntryID.Contains(entryID))
                    {
                        return true;
                    }
                }
                foreach (Config.OutlookConfig.OLFolderConfig vi in OIConfig.Outlook.VorgangArray)
                {
                    if (vi.EntryID.Contains(entryID))
                    {
                        return true;
                    }
                }

                return false;
            }
            catch(Exception)
            {

            }
            return false;
        }

        [Log]
        public static void DeleteCommandBarsRegKeys(string addinRegistryKey)
        {
            try
            {
                // Passing false lets missing subkeys pass without an exception; if this call
                // throws, the Controls key below is not attempted.
                My.MyProject.Computer.Registry.CurrentUser.DeleteSubKeyTree(addinRegistryKey + @"\CommandBars", false);
                My.MyProject.Computer.Registry.CurrentUser.DeleteSubKeyTree(addinRegistryKey + @"\Controls", false);
            }
            catch(Exception)
            {

            }
        }
        #endregion
    }

}
