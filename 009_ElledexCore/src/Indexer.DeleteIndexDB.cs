/*
 * Rebuilds the index database and exposes small static controls that act on the shared Indexer
 * instance returned by GetInstance(). DeleteIndexDB cancels any running indexing and disposes the
 * default XPO session and data layer. It then clears and recreates the schema through a separate
 * unit of work, and restores the version record, data layer, folders and a full reindex. The
 * appointment cache methods save any exception and always end with Common.GCCollect.
 */
using System;
using System.Threading;
using DevExpress.Xpo;
using Elledex.Core.Items;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Core
{
    public sealed partial class Indexer : IDisposable
    {
        [Log()]
        public static void DeleteIndexDB(bool showError = true)
        {
            try
            {
                // Cancellation comes first so that indexing stops using the database before it is
                // cleared.
                CancelIndex();

                using (var s = new UnitOfWork(GetInstance().GetSimpleDataLayer()))
                {
                    try
                    {
                        // The default session and data layer are disposed before clearing, while
                        // the unit of work s keeps its own layer from GetSimpleDataLayer.
                        XpoDefault.Session.Disconnect();
                        XpoDefault.Session.Dispose();
                        XpoDefault.DataLayer.Dispose();
                        // db löschen und alle tabellen neu erstellen
                        s.ClearDatabase();
                        s.CreateObjectTypeRecords();
                    }
                    catch (Exception ex)
                    {
                        // If clearing fails, the four tables are dropped by name, and if that
                        // fails too, their rows are deleted. A failure in that last step is
                        // swallowed, so the version record is still written.
                        try
                        {
                            // Once one statement throws, the rest of this block are skipped, and
                            // the delete fallback starts again from the first table.
                            s.ExecuteNonQuery("DROP TABLE [XPOActivity]");
                            s.ExecuteNonQuery("DROP TABLE [XPOContact]");
                            s.ExecuteNonQuery("DROP TABLE [XPOBaseItem]");
                            s.ExecuteNonQuery("DROP TABLE [Folder]");
                        }
                        catch (Exception)
                        {
                            try
                            {
                                s.ExecuteNonQuery("DELETE FROM [XPOActivity]");
                                s.ExecuteNonQuery("DELETE FROM [XPOContact]");
                                s.ExecuteNonQuery("DELETE FROM [XPOBaseItem]");
                                s.ExecuteNonQuery("DELETE FROM [Folder]");
                            }
                            catch (Exception)
                            {
                            }
                        }
                    }

                    // The version record is written into the cleared database, and InitDataLayer
                    // then rebuilds the default layer disposed above.
                    Items.DBVersion.CreateVersion(GetInstance().GetSimpleDataLayer());

                    InitDataLayer();

                    // Compaction runs only for SQL CE stores.
                    if (GetSQLStoreTyp == StoreKind.SQLCE)
                    {
                        CompactIndexDB();
                    }
                }

                // Folders are set up and a full index starts only after the unit of work has been
                // disposed.
                InitFolder();
                StartIndexAll();
            }
            catch (Exception ex)
            {
                // Any error not caught by the inner fallbacks ends the sequence here and is passed
                // to Show.
                ex.Show();
            }
        }

        /// <summary>
        /// Löscht alles aus dem Cache
        /// </summary>
        public static void ResetDataCacheNode()
        {
            _cacheNode.Reset();
        }

        [Log()]
        public static void RegisterCustomFunctions()
        {
            IsCurrentUserFunction.Register();
            // The user names are set as a one-element array holding Common.Benutzer.
            IsCurrentUserFunction.SetUserNames(new string[] { Common.Benutzer });
        }

        /// <summary>
        /// lädt den Cache für Gerätetermine
        /// </summary>
        [Log()]
        public static void LoadAppointmentsCache()
        {
            try
            {
                // Constructing the reader is the whole loading step, and errors are saved rather
                // than shown.
                var reader = new AppointmentArchiveReader();
            }
            catch (Exception ex)
            {
                ex.Save();
            }
            finally
            {
                Common.GCCollect();
            }
        }

        /// <summary>
        /// speichert den Cache für Gerätetermine
        /// </summary>
        [Log()]
        public static void SaveAppointmentsCache()
        {
            try
            {
            }
            catch (Exception ex)
            {
                ex.Save();
            }
            finally
            {
                Common.GCCollect();
            }
        }

        public static bool IsRunning
        {
            get
            {
                return GetInstance()._isRunning;
            }
        }

        public CancellationToken CancelToken { get => _cancelToken; }

        [Log()]
        public static void CancelIndex()
        {
            // Signals cancellation through the shared instance's token source; DeleteIndexDB calls
            // this first.
            GetInstance().cancelTokenSource.Cancel();
        }
    }
}
