using System;
using System.ComponentModel;
using System.Threading;

namespace Elledex.Core
{
    /// <summary>
    /// Klasse für den SynchronizationContextmanager
    /// Singleton muss mindestens einmal im Hauptfenster mit Initialize() initialisiert werden
    /// </summary>
    public sealed class SynchronizationContextManager
    {
        #region attributes
        private readonly SynchronizationContext syncContext;
        private static SynchronizationContextManager manager;
        #endregion
        #region setup and shutdown
        private SynchronizationContextManager()
        {
            // Captures the calling thread's context, so construction must happen on the UI thread
            // after Windows Forms has installed its context; elsewhere a default context that
            // posts to the thread pool is taken.
            syncContext = System.ComponentModel.AsyncOperationManager.SynchronizationContext;
        }
        ///<summary>
        ///muss auf jeden Fall mindestens einmal in der Anwendung initialisiert werden
        ///</summary>
        public static void Initialize()
        {
            // Only the first call captures a context; later calls change nothing.
            if (manager == null)
            {
                manager = new SynchronizationContextManager();
            }
        }

        #endregion

        #region public methods

        ///<summary>
        ///lesender Zugriff auf die Instanz
        ///</summary>
        public static SynchronizationContextManager GetInstance()
        {
            if (manager == null)
            {
                throw new ArgumentException("Der SynchronizationContextManager muss im Hauptfenster (HandleCreated-Event) der Anwendung initialisiert werden.");
            }
            return manager;
        }

        public static SynchronizationContext GetSynchronizationContext()
        {
            return GetInstance().syncContext;
        }
        ///<summary>
        ///zum ausführen einer Aktion im UI-Thread
        ///</summary>
        public void RunInUIThread<T>(Action action, T obj)
        {
            // The callback ignores the state argument; only the action runs.
            syncContext.Post((a) => action(), obj);
        }

        ///<summary>
        ///Methode zum ausführen einer Aktion im UI-Thread
        ///</summary>
        public void RunInUIThread<T>(Action<T> action, T obj)
        {
            syncContext.Post((a) => action(obj), obj);
        }

        ///<summary>
        ///Methode zum ausführen einer Aktion im UI-Thread
        ///</summary>
        public void RunInUIThread<T>(Func<T> action, T obj)
        {
            // The function's result is discarded.
            syncContext.Post((a) => action(), obj);
        }

        #endregion
    }
}
