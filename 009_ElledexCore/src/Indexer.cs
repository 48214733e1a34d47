/*
 * Holds the state of one lazily created indexer: progress subjects for folder, item, step and
 * running status, static option flags, a static XPO data store and a cancellation source for the
 * indexing task. GetInstance builds the shared instance, whose constructor calls InitObservables
 * and creates a fresh cancellation token. Dispose calls CancelIndex, then releases the
 * subscriptions, the task, the token source and the subjects. It then clears the shared reference,
 * so the next GetInstance call builds a new indexer. GetSQLStoreTyp inspects the shared store to
 * tell SQLite, SQL CE, LocalDB and full SQL Server apart.
 */
using DevExpress.Xpo;
using DevExpress.Xpo.DB;
using System;
using System.Reactive.Disposables;
using System.Reactive.Subjects;
using System.Threading;
using System.Threading.Tasks;


namespace Elledex.Core
{
    
    public sealed partial class Indexer : IDisposable
    {

        /// <summary>
        /// Once true, later calls to Dispose(bool) skip the guarded cleanup block.
        /// </summary>
        private bool disposedValue = false;

        /// <summary>
        /// Gathers subscriptions so Dispose(bool) can end them all with one call.
        /// </summary>
        private readonly CompositeDisposable dispColl = new CompositeDisposable();

        #region "Observables"

        private readonly Subject<int> _currentFolderItemsCountObserver = new Subject<int>();

        private readonly Subject<string> _currentFolderPathObserver = new Subject<string>();

        private readonly Subject<string> _currentFolderCompletedObserver = new Subject<string>();

        private readonly Subject<int> _currentItemObserver = new Subject<int>();

        private readonly Subject<int> _currentStepObserver = new Subject<int>();

        private readonly Subject<bool> _indexerIsRunningObserver = new Subject<bool>();

        private readonly Subject<string> _currentAppointmentFolderPathObserver = new Subject<string>();

        private readonly Subject<string> _currentAppointmentFolderCompletedObserver = new Subject<string>();

        private readonly Subject<bool> _indexerIsCompletedObserver = new Subject<bool>();

        #endregion

        #region "Members"



        /// <summary>
        /// The instance handed out by GetInstance; Dispose(bool) sets it to null so a later call
        /// creates a new indexer.
        /// </summary>
        private static Indexer _Indexer;

        private static bool _CheckDeletedItems;
        private static bool _IsIndexerDisabled;
        private static bool _ShowMsgCheckDeletedItems;
        private bool isCreateNewMailMergeIndex = false;

        private int _currentFolderItemsCount = 0;
        private string _currentFolderPath;

        /// <summary>
        /// Static, so every instance and every data layer from GetSimpleDataLayer share one store,
        /// and it outlives a disposed indexer.
        /// </summary>
        private static IDataStore _store;
        private static DataCacheNode _cacheNode;

        private readonly string _connectionString;
        private const string STR_Appointments_XML = "appointments.xml";
        private const string STR_Appointments_ZIP = "appointments.zip";

        #endregion
        #region "Observables"


        private readonly Subject<RefreshItem> _refreshItems = new Subject<Indexer.RefreshItem>();
        private readonly Subject<int> _refreshContactObserver = new Subject<int>();

        private readonly Subject<int> _refreshActivityObserver = new Subject<int>();

        #endregion

        #region "Run"


        private bool _isRunning;
        private bool isRestartRequested;
        private Task indexerTask;
        private CancellationToken _cancelToken;
        private CancellationTokenSource cancelTokenSource;

        #endregion

        #region "Dispose"

        /// <summary>
        /// Cleanup runs only on the first call, and only when disposing is true.
        /// </summary>
        protected void Dispose(bool disposing)
        {
            if (!disposedValue)
            {
                if (disposing)
                {

                    CancelIndex();

                    // Release observables

                    dispColl.Dispose();

                    // Task.Dispose throws for a task that has not completed, so a still-running
                    // task is not disposed; the field is only cleared.
                    if (!ObjectExtensions.IsNull<Task>(indexerTask))
                    {
                        if (indexerTask.IsCompleted)
                        {
                            indexerTask.Dispose();
                        }
                        indexerTask = null;
                    }

                    if (!ObjectExtensions.IsNull<CancellationTokenSource>(cancelTokenSource))
                    {
                        cancelTokenSource.Dispose();
                        cancelTokenSource = null;
                    }

                    _refreshItems.Dispose();
                    _refreshContactObserver.Dispose();
                    _refreshActivityObserver.Dispose();

                    _Indexer = null;



                }

            }

            // Set even when disposing is false, so a later Dispose(true) would find the flag set
            // and do no cleanup.
            disposedValue = true;
        }

        // Dieser Code wird hinzugefügt, um das Dispose-Muster richtig zu implementieren.
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
            // Runs after Dispose(true) on every call to Dispose, outside the disposedValue guard.
            _currentFolderItemsCountObserver?.Dispose();
            _currentFolderPathObserver?.Dispose();
            _currentFolderCompletedObserver?.Dispose();
            _currentItemObserver?.Dispose();
            _currentStepObserver?.Dispose();
            _indexerIsRunningObserver?.Dispose();
        }

        #endregion
        #region "Startup"

        /// <summary>
        /// Private, so instances come only from GetInstance; the token of the new source is kept in
        /// _cancelToken.
        /// </summary>
        private Indexer()
        {

            InitObservables();
            cancelTokenSource = new CancellationTokenSource();
            _cancelToken = cancelTokenSource.Token;
        }

        #endregion

        #region "Instance"

        public static Indexer GetInstance()
        {
            if (ObjectExtensions.IsNull(_Indexer))
            {
                _Indexer = new Indexer();
            }

            return _Indexer;

        }

        #endregion

        #region "Options"



        /// <summary>
        /// These options are static, so their values survive disposal and re-creation of the
        /// instance.
        /// </summary>
        public static bool CheckDeletedItems
        {
            get
            {
                return _CheckDeletedItems;
            }
            set
            {
                _CheckDeletedItems = value;
            }
        }
        public static bool IsIndexerDisabled
        {
            get
            {
                return _IsIndexerDisabled;
            }
            set
            {
                _IsIndexerDisabled = value;
            }
        }

        public static bool ShowMsgCheckDeletedItems
        {
            get
            {
                return _ShowMsgCheckDeletedItems;
            }
            set
            {
                _ShowMsgCheckDeletedItems = value;
            }
        }

        #endregion

        #region "Datalayer"
        /// <summary>
        /// Each call returns a new layer over the same shared static store.
        /// </summary>
        public SimpleDataLayer GetSimpleDataLayer()
        {
            return new SimpleDataLayer(_store);
        }


        #endregion

        #region "StoreKind"
        public static StoreKind GetSQLStoreTyp
        {
            get
            {
                // A SQLite provider is recognised first, before any SQL Server provider is looked
                // up.
                if (_store is SQLiteConnectionProvider)
                    return StoreKind.SQLITE;
                // Reached only when the store is not SQLite; a null provider is taken to mean SQL
                // CE.
                var providerSQL = GetMSSqlConnectionProvider();

                if (ObjectExtensions.IsNull<MSSqlConnectionProvider>(providerSQL))
                {
                    return Indexer.StoreKind.SQLCE;
                }
                else
                {
                    // The connection string is lowercased before the check, so "Data
                    // Source=(LocalDB)\MSSQLLocalDB" yields LocalDB. A null connection string
                    // makes the comparison false, so it yields SQL.
                    return (providerSQL as MSSqlConnectionProvider).ConnectionString?.ToLower().Contains("(localdb)") == true ? StoreKind.LocalDB : StoreKind.SQL;
                }
            }
        }

        #endregion
    }

}
