/*
 * Deletes unwanted records from the item database, and reports any errors through Save instead of
 * throwing them. DeleteVerteilerItems removes contacts that carry no contact ID, company, last
 * name, first name or first email address. CheckMultipleEntryIDs finds every item of type T whose
 * EntryID is shared with another row and deletes all of them in batches of up to 1000 Oids. Within
 * each batch, items linked to mail-merge records are removed through a collection, and the
 * remaining Oids are then deleted directly. Once any duplicates are handled, it purges the deleted
 * objects and resets the data cache node.
 */
using System;
using System.Windows;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices.ComTypes;
using System.Collections.Generic;
using System.Collections.Concurrent;
using System.Linq;
using System.Reactive.Linq;
using DevExpress.Xpo;
using DevExpress.Xpo.DB;
using DevExpress.Xpo.Metadata;
using DevExpress.Xpo.Helpers;
using DevExpress.Data;
using DevExpress.Data.Filtering;
using DevExpress.Xpo.DB.Exceptions;
using DevExpress.Data.Filtering.Exceptions;
using static Elledex.Core.Indexer;
using Microsoft.VisualBasic.CompilerServices;
using PostSharp.Patterns.Diagnostics;
using System.ComponentModel.DataAnnotations;
using DevExpress.XtraEditors;
using Elledex.Core.Items;

namespace Elledex.Core
{
  internal static partial class IndexerExtension
  {
    [Log]
    private static void DeleteVerteilerItems(IEnumerable<Configuration.Config.OutlookConfig.OLFolderConfig> folders)
    {
      try
      {
        // Only the first folder's type decides this; an empty list deletes nothing.
        if (Enumerable.FirstOrDefault<Configuration.Config.OutlookConfig.OLFolderConfig>(folders)?.FolderType == XPOBaseFolder.FolderTypes.Kontakte)
        {
          checked
          {
            using (var unitOfWork = UnitOfWorkExtensions.CreateUnitOfWork())
            {
              // A contact matches only when all five fields are null or empty.
              var source = new XPQuery<XPOContact>(unitOfWork).Where(x => string.IsNullOrEmpty(x.OIContactID) & string.IsNullOrEmpty(x.CompanyName) & string.IsNullOrEmpty(x.LastName) & string.IsNullOrEmpty(x.FirstName) & string.IsNullOrEmpty(x.Email1Address));
              unitOfWork.Delete(source.ToArray());
              unitOfWork.CommitChanges();
            }
          }
        }
      }
      catch (Exception ex)
      {
        ex.Save();
      }
    }

    [Log]
    public static void CheckMultipleEntryIDs<T>(this IEnumerable<Configuration.Config.OutlookConfig.OLFolderConfig> folders) where T : XPOBaseItem
    {
      try
      {
        checked
        {
          using (var unitOfWork = UnitOfWorkExtensions.CreateUnitOfWork())
          {
            var source = new XPQuery<T>(unitOfWork);
            // Every member of a group with more than one row is kept, including the first copy, so
            // no duplicate survives the deletion.
            var enumerable = source.GroupBy(x => x.EntryID).Where(x => x.Count() > 1).ToList().SelectMany(x => x).Select(x => x.Oid, true);
            if (enumerable.Any())
            {
              // Buffer splits the Oids into lists, so 2500 duplicates become batches of 1000, 1000
              // and 500.
              foreach (var oidBatch in Observable.ToEnumerable(Observable.Buffer(enumerable.ToObservable(), 1000)))
              {
                try
                {
                  using (var collection = new XPCollection<T>(unitOfWork, unitOfWork.GetObjects(unitOfWork.GetClassInfo<T>(), new InOperator("Oid", oidBatch), null, 0, false, false)))
                  {
                    var text = "";
                    if (collection.GetObjectClassInfo().FindMember("MailMergeActivities") != null)
                    {
                      text = "MailMergeActivities";
                    }
                    else if (collection.GetObjectClassInfo().FindMember("MailMergeContacts") != null)
                    {
                      text = "MailMergeContacts";
                    }

                    collection.Filter = CriteriaOperator.Parse(string.Format("{0}.Exists", text));
                    // With this flag set, Remove deletes the object and also shrinks the
                    // collection, so the loop below ends once the filtered collection is empty.
                    collection.DeleteObjectOnRemove = true;
                    if (collection.Count > 0)
                    {
                      while (collection.Count > 0)
                      {
                        // The Oid leaves the batch so that the direct delete in the finally block
                        // skips objects this loop has already deleted.
                        oidBatch.Remove(collection[0].Oid);
                        collection.Remove(collection[0]);
                      }

                      unitOfWork.CommitChanges();
                    }
                  }
                }
                catch (Exception ex)
                {
                  ex.Save();
                }
                finally
                {
                  // This runs even if the collection step failed, so each Oid still in the batch
                  // is deleted.
                  XPOExtension.Delete<T>(unitOfWork, new InOperator("Oid", oidBatch));
                  unitOfWork.CommitChanges();
                }
              }

              try
              {
                // A failed purge is ignored, and the cache reset still runs.
                unitOfWork.PurgeDeletedObjects();
              }
              catch (Exception)
              {
              }

              ResetDataCacheNode();
            }
          }
        }
      }
      catch (Exception ex)
      {
        ex.Save();
      }
    }
  }
}
