using System;
using System.Collections.Generic;
using System.IO;
using System.Reactive.Subjects;
using System.Windows.Forms;
using Elledex.Core;
using Elledex.Core.OutlookHelper;
using static Elledex.Core.Configuration.Config.OutlookConfig;

namespace Elledex.Forms
{
    /// <summary>
    /// Moves Outlook items (contacts or tasks) into another working folder; reports a message per item and
    /// the progress, can be cancelled between items, and writes what it did to a log file (LogFilePath).
    /// </summary>
    public sealed class ItemMover : IDisposable
    {
        readonly string targetDocPath;
        readonly Subject<string> messages = new Subject<string>();
        readonly Subject<string> progress = new Subject<string>();
        volatile bool cancelled;

        /// <param name="targetDocPath">The document path of the folder the items go to (written to the log).</param>
        public ItemMover(string targetDocPath)
        {
            this.targetDocPath = targetDocPath;
            LogFilePath = Path.Combine(Path.GetTempPath(), $"ElledexVerschieben_{DateTime.Now:yyyyMMdd_HHmmss}.log");
        }

        public string LogFilePath { get; }

        public IObservable<string> GetMessages() => messages;

        public IObservable<string> GetProgress() => progress;

        public void CancelRun() => cancelled = true;

        /// <summary>
        /// Moves each item into the folder. isContact: the items are contacts, else tasks (for the log);
        /// owner: the window the run belongs to; withLog: the log file is written.
        /// </summary>
        public void Start(string[] entryIDs, OLFolderConfig folder, bool withLog, IWin32Window owner, bool isContact)
        {
            var log = new List<string> { $"{(isContact ? "Kontakte" : "Vorgänge")} nach {folder.FolderPath} (Dokumente: {targetDocPath})" };
            var session = Common.RDOSession ?? RDOExtension.CreateRDOSession();
            var target = session.GetFolderFromPath(folder.FolderPath);
            for (int i = 0; i < entryIDs.Length && !cancelled; i++)
            {
                progress.OnNext($"{i + 1} / {entryIDs.Length}");
                string line;
                try
                {
                    var item = OutlookController.GetRDOItem(entryIDs[i]);
                    if (item == null || target == null)
                        line = $"Nicht gefunden: {entryIDs[i]}";
                    else
                    {
                        string subject = item.Subject;
                        item.Move(target);
                        line = $"Verschoben: {subject}";
                    }
                }
                catch (Exception ex)
                {
                    line = $"Fehler bei {entryIDs[i]}: {ex.Message}";
                }
                log.Add(line);
                messages.OnNext(line);
            }
            if (cancelled) log.Add("Abgebrochen.");
            if (withLog) File.WriteAllLines(LogFilePath, log);
        }

        public void Dispose()
        {
            messages.OnCompleted();
            progress.OnCompleted();
        }
    }
}
