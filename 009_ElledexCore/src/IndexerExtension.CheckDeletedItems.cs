/*
 * Brings the index database for item type T in line with the given Outlook folders. It collects
 * the entry IDs now present in those folders through an RDO session and drops index rows that
 * belong to other folders or have no entry ID. It then deletes rows whose entry ID is no longer
 * found, unless their number exceeds a limit read from a text file in the configuration directory.
 * Rows linked to mail merge records are removed through a collection, and the rest are deleted in
 * batches of 1000 by Oid. Entry IDs found in the folders but missing from the index are then
 * queued for refresh.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reactive.Linq;
using System.Threading;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using DevExpress.Data.Filtering;
using DevExpress.Xpo;
using DevExpress.Xpo.Metadata;
using Redemption;
using Elledex.Core.Configuration;
using Elledex.Core.Items;
using PostSharp.Patterns.Diagnostics;



namespace Elledex.Core
{
    internal static partial class IndexerExtension
    {
        /// <summary>
        /// Die Methode überprüft die gegebenen Ordner auf den Status der Elemente.
        /// Gelöschte (also nicht existierende) Elemente werden aus der DB entfernt.
        /// </summary>
        /// <param name="folders">The folders.</param>
        public static void CheckDeletedItems<T>(this IEnumerable<Config.OutlookConfig.OLFolderConfig> folders) where T : XPOBaseItem
        {
            // Declared outside the try so the outer finally block can release whatever session was
            // created, even when creation or later steps throw.
            RDOSession rdoSession = null;

            try
            {
                CancellationToken cancelToken = Indexer.GetInstance().CancelToken;

                if (cancelToken.IsCancellationRequested)
                    return;

                List<string> allIndexEntries = new List<string>();

                // A missing configuration or a flag that is not true falls through to the Outlook
                // session.
                if (Common.OIConfig?.UseMapiSessionForIndexer == true)
                    rdoSession = RDOExtension.CreateRDOSession(useOutlookSession: false);
                else
                    rdoSession = RDOExtension.CreateRDOSession(useOutlookSession: true);

                // If any folder lacks a FolderIndex while Outlook is offline, the whole index run
                // is cancelled and the method returns, but the outer finally block still runs.
                if (folders.Any(f => f.FolderIndex == null) && Common.OutlookInstance.Session.Offline)
                {
                    if (Indexer.ShowMsgCheckDeletedItems)
                        ControlExtension.ShowMsgBox("Um diese Funktion auszuführen, muss Outlook im Online-Modus mit dem Exchange Server verbunden sein.");
                    Indexer.CancelIndex();
                    return;
                }

                Indexer.OnNextCurrentFolderPath("Prüfung auf gelöschte Elemente...");
                // Only folders with a FolderIndex supply entry IDs, each read through the same
                // shared session.
                allIndexEntries.AddRange(folders.Where(f => f.FolderIndex != null).SelectMany(f => EntryIDs(f, rdoSession)));

                try
                {
                    // The token is read again after the ID collection, so a cancellation requested
                    // meanwhile stops the method before any database change.
                    cancelToken = Indexer.GetInstance().CancelToken;

                    if (cancelToken.IsCancellationRequested)
                        return;

                    Indexer.OnNextCurrentFolderPath("Prüfung auf gelöschte Elemente...");
                    using (UnitOfWork uow = UnitOfWorkExtensions.CreateUnitOfWork())
                    {
                        string criteriaString = "";
                        Dictionary<string, int> dicIndexEntries = default(Dictionary<string, int>);
                        // Builds an OR chain with single quotes doubled; folder indexes 3 and 7
                        // give "FolderIndex='3' OR FolderIndex='7'".
                        folders.Where(f => f.FolderIndex != null).Select(f => f.FolderIndex.ToString(), returnAsList: true).ForEach(j => {
                            if (criteriaString.IsNotEmpty())
                                criteriaString += " OR FolderIndex='" + j.Replace("'", "''") + "'";
                            else
                                criteriaString = "FolderIndex='" + j.Replace("'", "''") + "'";
                        });

                        // Index entries not stored under any FolderIndex of the given folders are
                        // deleted before the stale check runs. Without at least one such folder
                        // the criteria stays empty and this block is skipped, since an empty
                        // criteria would match every item.
                        if (criteriaString.IsNotEmpty())
                        {
                            using (XPCollection<T> itemsToDelete = new XPCollection<T>(uow, true))
                            {
                                itemsToDelete.CriteriaString = "NOT (" + criteriaString + ")";
                                itemsToDelete.Load();
                                itemsToDelete.DeleteObjectOnRemove = true;
                                // With DeleteObjectOnRemove set, each removal of the first element
                                // also deletes that object, so the loop empties the collection.
                                while (itemsToDelete?.Count > 0)
                                    itemsToDelete.Remove(itemsToDelete[0]);
                                uow.CommitChanges();
                            }
                        }

                        // These rows are only marked as deleted in the unit of work, and a later
                        // CommitChanges writes the change.
                        uow.Query<T>().Where(x => string.IsNullOrEmpty(x.EntryID)).ToArray().ForEach(uow.Delete);

                        // Distinct keeps one row per EntryID so ToDictionary does not fail on
                        // duplicate keys, and each key maps to the Oid of the row that was kept.
                        dicIndexEntries = uow.Query<T>().Where(x => !string.IsNullOrEmpty(x.EntryID)).Select(x => new { x.EntryID, x.Oid }).ToArray().Distinct(e => e.EntryID).ToDictionary(e => e.EntryID, e => e.Oid);
                        // Removes every key still present in the folders, so only stale rows
                        // remain; if the index holds A, B and C and the folders yield A and C,
                        // only B is left.
                        allIndexEntries.Intersect(dicIndexEntries.Select(e => e.Key, returnAsList: true)).ToArray().ForEach(k => dicIndexEntries.Remove(k));

                        if (dicIndexEntries.Any())
                        {
                            // Abbruch, falls zu viele gelöschte Elemente vorhanden sein sollten
                            int maxDeletedItemsCount = 0;

                            try
                            {
                                // A failure to find, read or parse the file leaves the limit at 0,
                                // and any exception is only saved.
                                FileInfo file = new FileInfo(Path.Combine(Path.GetDirectoryName(Common.OIConfig.ConfigPath), "MaxDeletedItemsCount.txt"));

                                if (file.Exists)
                                {
                                    using (Stream stream = file.OpenRead())
                                        int.TryParse(stream.ReadToEnd().IfEmpty("").ExtractDigits(), out maxDeletedItemsCount);
                                }
                            }
                            catch (Exception ex)
                            {
                                ex.Save();
                            }

                            // A limit of 0 means no limit; with a limit of 500 and 620 stale rows
                            // nothing is deleted and the error below is raised.
                            if (maxDeletedItemsCount == 0 || maxDeletedItemsCount > 0 && dicIndexEntries.Count <= maxDeletedItemsCount)
                            {
                                Indexer.OnNextCurrentFolderPath("Prüfung auf gelöschte Elemente: Index wird bereinigt...");

                                // Rx Buffer splits the Oids into chunks of 1000; 2500 stale rows
                                // give chunks of 1000, 1000 and 500, each loaded with an Oid IN
                                // query.
                                foreach (var indexkeys in dicIndexEntries.Values.ToObservable().Buffer(1000).ToEnumerable())
                                {
                                    using (XPCollection<T> mailMergeItems = new XPCollection<T>(uow, (IEnumerable)uow.GetObjects(uow.GetClassInfo<T>(), new InOperator("Oid", indexkeys), null, 0, false, false)))
                                    {
                                        string exists = "";
                                        // Uses whichever of the two association members the class
                                        // of T has, and the Exists filter keeps only items with at
                                        // least one linked record.
                                        if (mailMergeItems.GetObjectClassInfo().FindMember("MailMergeActivities").IsNotNull())
                                            exists = "MailMergeActivities";
                                        else if (mailMergeItems.GetObjectClassInfo().FindMember("MailMergeContacts").IsNotNull())
                                            exists = "MailMergeContacts";
                                        mailMergeItems.Filter = CriteriaOperator.Parse($"{exists}.Exists");
                                        mailMergeItems.DeleteObjectOnRemove = true;
                                        if (mailMergeItems.Count > 0)
                                        {
                                            while (mailMergeItems?.Count > 0)
                                            {
                                                // The key is removed from the dictionary first, so
                                                // the bulk delete below skips items already deleted
                                                // here through the collection.
                                                dicIndexEntries.Remove(mailMergeItems[0].EntryID);
                                                mailMergeItems.Remove(mailMergeItems[0]);
                                            }
                                            uow.CommitChanges();
                                        }
                                    }
                                }

                                if (dicIndexEntries.Any())
                                {
                                    Indexer.OnNextCurrentFolderPath("Prüfung auf gelöschte Elemente: Index wird bereinigt...");

                                    // Letzte gelöschte Elemente selbst löschen der Index soll ja besonders schnell sein
                                    foreach (var deletedkeys in dicIndexEntries.Values.ToObservable().Buffer(1000).ToEnumerable())
                                    {
                                        // The remaining stale rows are deleted by Oid criteria
                                        // without loading them, and each batch of 1000 is
                                        // committed on its own.
                                        uow.Delete<T>(new InOperator("Oid", deletedkeys));
                                        uow.CommitChanges();
                                    }

                                    try
                                    {
                                        // Permanently purges the rows marked as deleted. The
                                        // counts are shown when anything was purged, and a failure
                                        // is only saved.
                                        var ErrorAusgabe = uow.PurgeDeletedObjects();
                                        if (ErrorAusgabe.Purged > 0)
                                        {
                                            var ErrStr = "NonPurged: " + ErrorAusgabe.NonPurged + "\r\n" + "Processed: " + ErrorAusgabe.Processed + "\r\n" + "Purged: " + ErrorAusgabe.Purged + "\r\n" + "ReferencedByNonDeletedObjects: " + ErrorAusgabe.ReferencedByNonDeletedObjects + "\r\n";
                                            Common.ShowError(text: ErrStr);
                                        }
                                    }
                                    catch (Exception ex)
                                    {
                                        ex.Save(" uow.PurgeDeletedObjects()");
                                    }

                                    // Runs only when the bulk delete above ran.
                                    Indexer.ResetDataCacheNode();
                                }
                            }
                            else
                            {
                                string errStr = $"Die maximal Anzahl von {maxDeletedItemsCount} zu löschenden Elementen wurde überschritten! Es wurden keine Elemente aus dem Index gelöscht. Wenden Sie sich an ihren Administrator um das Problem zu lösen.";
                                Common.ShowError(new ArgumentOutOfRangeException("MaxDeletedItemsCount", dicIndexEntries.Count, errStr), show: Indexer.ShowMsgCheckDeletedItems);
                            }
                        }

                        // allItems stays a query, so the Count call and each Contains call run
                        // against the database.
                        IQueryable<string> allItems = uow.Query<T>().Select(x => x.EntryID);
                        // New items are looked for only when the counts differ; 100 rows and 100
                        // collected IDs skip this step.
                        if (allItems.Count() != allIndexEntries.Count)
                        {
                            Indexer.OnNextCurrentFolderPath("Neue Elemente werden hinzugefügt...");
                            foreach (var entryKey in allIndexEntries)
                            {
                                if (!allItems.Contains(entryKey))
                                    Indexer.AddItemToRefresh(entryKey, folders.First().FolderType == XPOBaseFolder.FolderTypes.Sonstige);
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    ex.Save();
                }
                finally
                {
                    allIndexEntries.Clear();
                }
            }
            catch (Exception ex)
            {
                ex.Save();
            }
            finally
            {
                // Runs after success, early return or a saved exception. It resets the message
                // flag, so later runs show no message until the flag is set again.
                DeleteVerteilerItems(folders);
                Indexer.ShowMsgCheckDeletedItems = false;
                OutlookExtension.ReleaseCom(ref rdoSession);
                Indexer.OnNextCurrentFolderCompleted();
            }
        }
    }
}
