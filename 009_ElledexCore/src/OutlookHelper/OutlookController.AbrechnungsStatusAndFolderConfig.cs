/*
 * Sets a billing status on a batch of Outlook items through Redemption, turns a folder the user
 * picks in Outlook into an OLFolderConfig, and maps the current folder's name to a configured
 * process folder path. The batch update opens one RDO session, then fetches, updates and releases
 * each item in turn, reporting progress to the splash screen as it goes. The path lookup depends
 * on the folder naming pattern "-Posteingang" or "-Postausgang" and on the folder paths stored in
 * Common.OIConfig.
 */
using System;
using System.Collections.Generic;

using DevExpress.XtraSplashScreen;

using PGK.Extensions;
using Redemption;
using Outlook = Microsoft.Office.Interop.Outlook;
using static Elledex.Core.Configuration.Config.OutlookConfig;


namespace Elledex.Core.OutlookHelper
{

    public static partial class OutlookController

    {



        #region Iterating


        /// <summary>
        /// Each entry ID is fetched from the shared session and passed with upValue and sids to
        /// RDOExtension.SetAbrechnungsStatusAndUpdateIndex. If one item fails, its error is shown
        /// and the loop moves on to the next ID.
        /// </summary>
        public static void SetTerminAbrechnungsStatusAndUpdateIndex(IEnumerable<string> eids, object upValue, IEnumerable<string> sids)
        {
            RDOSession _rsession = null;
            RDOMail _mMail = null;
            string _askEmailAuthor = null;
            try
            {
                _rsession = RDOExtension.CreateRDOSession(true);
                int _cnt = 0;

                foreach (var eid in eids)
                {
                    try
                    {
                        _mMail = _rsession.GetMessageFromID(eid);
                        RDOExtension.SetAbrechnungsStatusAndUpdateIndex(_mMail, upValue, sids);

                    }
                    catch (Exception ex)
                    {
                        var _mbName = "";
                        // If GetMessageFromID threw, _mMail is null, so reading the store name
                        // fails silently and _mbName stays empty.
                        try { _mbName = _mMail.Store.Name; }
                        catch { }

                        ex.Show("Termin mit der EntryID: {0} konnte nicht aktualisiert werden.{1}{1}Store:{2}".FormatWith(eid, "\r\n", _mbName.IfEmpty(_askEmailAuthor)));
                    }
                    finally
                    {
                        // The counter and cleanup run in finally, so failed items are counted and
                        // released as well.
                        _cnt++;
                        OutlookExtension.ReleaseCom(ref _mMail);
                        _mMail = null;

                        // Common.GCCollect(0) is called once per hundred items, for example after
                        // items 100 and 200.
                        if (_cnt % 100 == 0)
                        {
                            Common.GCCollect(0);
                        }


                        // One progress step is sent per item, including failed ones. When no
                        // splash screen is open, the null-conditional call does nothing.
                        SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.PerformStepProgressBar, null);

                    }
                }

            }
            catch (Exception ex)
            {
                // Errors outside the per-item loop, such as a failed session creation, are saved
                // rather than shown.
                ex.Save();
            }
            finally
            {
                OutlookExtension.ReleaseCom(ref _rsession);
                _rsession = null;
            }

        }
    

        #endregion




        /// <summary>
        /// Returns null when the picker is cancelled, when an error occurs, or when calender is
        /// true and the chosen folder does not hold appointments.
        /// </summary>
        public static OLFolderConfig GetOLFolderConfigFromOutlook(bool calender)
        {
            try
            {
                var _mapiFolder = Common.OutlookInstance.Session.PickFolder();
                if (_mapiFolder.IsNotNull())
                {
                    if (calender && _mapiFolder.DefaultItemType != Outlook.OlItemType.olAppointmentItem)
                    {
                        ControlExtension.ShowMsgBox("Bitte wählen Sie einen Kalender-Ordner aus!");
                        return null;
                    }
                    // Every double backslash in the path is removed, so "\\Mailbox\Inbox" is
                    // stored as "Mailbox\Inbox".
                    return new OLFolderConfig { EntryID = _mapiFolder.EntryID, FolderPath = _mapiFolder.FolderPath.Replace(@"\\", ""), StoreID = _mapiFolder.StoreID };
                }
            }
            catch (Exception ex)
            {
                Common.ShowError(ex, true, "");
            }

            return null;
        }

       


        public static string GetProjectVorgangPathFromCurrentFolder()
        {
            try
            {
                // Only licences whose name contains "Elvotra" get a path. All other licences, and
                // any exception, yield an empty string.
                if (Common.OIConfig.LizenzName.Contains("Elvotra"))
                {
                    return GetProjectVorgangPath(Common.OutlookInstance.ActiveExplorer().CurrentFolder);
                }
                return "";
            }
            catch (Exception)
            {
                return "";
            }
        }

        public static string GetProjectVorgangPath(object parent)
        {
            var _vorgangsPath = string.Empty;
            try
            {
                // With no parent given, the parent folder of the selected explorer item is used.
                if (parent == null) parent = ((dynamic)GetSelectedExplorerItem()).Parent;
                string _folderName = ((dynamic)parent).Name;

                if (parent == (object)Common.OutlookInstance.Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderInbox) || parent == (object)Common.OutlookInstance.Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderOutbox)) return "";

                var _posaus = "Posteingang";
                if (_folderName.Contains("Postausgang")) _posaus = "Postausgang";

                if (!_folderName.Contains($"-{_posaus}")) return "";

                // For example, "Projekt-Posteingang" becomes "Projekt-Vorgaenge", which is then
                // searched for within the configured folder paths.
                _folderName = _folderName.Replace(_posaus, "Vorgaenge");

                // The main Vorgang folder is checked first, but the first match in VorgangArray
                // overrides it.
                if (Common.OIConfig.Outlook.Vorgang.FolderPath.Contains(_folderName)) _vorgangsPath = Common.OIConfig.Outlook.Vorgang.FolderPath;

                foreach (OLFolderConfig vorgang in Common.OIConfig.Outlook.VorgangArray)
                {
                    if (vorgang.FolderPath.Contains(_folderName))
                    {
                        _vorgangsPath = vorgang.FolderPath;
                        break;
                    }
                }
                return _vorgangsPath;

            }
            catch (Exception)
            {
                
            }

            return _vorgangsPath;
        }






    }


}
