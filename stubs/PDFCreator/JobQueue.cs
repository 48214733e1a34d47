// Stand-in for PDFCreator's COM class "PDFCreator.JobQueue" (outside program PDFCreator): the queue of
// print jobs in the spool folder. Called members only.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Threading;
using UglyToad.PdfPig.Writer;

namespace PDFCreator
{
    [ComVisible(true), ProgId("PDFCreator.JobQueue")]
    public class JobQueue
    {
        public int Count => Spool.Jobs().Length;

        /// <summary>The oldest job; throws while the queue is empty.</summary>
        public PrintJob NextJob
        {
            get
            {
                string first = Spool.Jobs().FirstOrDefault();
                if (first == null) throw new InvalidOperationException("Die Warteschlange ist leer.");
                return new PrintJob(first);
            }
        }

        /// <summary>The jobs this queue has seen arrive (at Initialize or a WaitForJob).</summary>
        private readonly HashSet<string> _seen = new HashSet<string>();

        public void Initialize()
        {
            Directory.CreateDirectory(Spool.Folder);
            _seen.UnionWith(Spool.Jobs());
        }

        /// <summary>Waits up to timeOut seconds until a job arrives that the queue has not seen yet: a caller that
        /// prints file by file and waits after each gets each file's job before it prints the next.</summary>
        public bool WaitForJob(int timeOut)
        {
            DateTime end = DateTime.UtcNow.AddSeconds(timeOut);
            while (true)
            {
                string[] jobs = Spool.Jobs();
                if (jobs.Any(j => !_seen.Contains(j)))
                {
                    _seen.UnionWith(jobs);
                    return true;
                }
                if (DateTime.UtcNow >= end) return false;
                Thread.Sleep(100);
            }
        }

        /// <summary>Waits up to timeOut seconds until at least jobCount jobs are queued.</summary>
        public bool WaitForJobs(int jobCount, int timeOut)
        {
            DateTime end = DateTime.UtcNow.AddSeconds(timeOut);
            while (Count < jobCount)
            {
                if (DateTime.UtcNow >= end) return false;
                Thread.Sleep(100);
            }
            return true;
        }

        /// <summary>Merges all jobs, in the order they were printed, into the first one.</summary>
        public void MergeAllJobs()
        {
            string[] jobs = Spool.Jobs();
            if (jobs.Length < 2) return;
            File.WriteAllBytes(jobs[0], PdfMerger.Merge(jobs));
            foreach (string job in jobs.Skip(1)) File.Delete(job);
        }

        public void DeleteJob(int index) => File.Delete(Spool.Jobs()[index]);

        public void ReleaseCom()
        {
        }
    }

    /// <summary>Stand-in for a job of PDFCreator's queue.</summary>
    [ComVisible(true)]
    public class PrintJob
    {
        private readonly string _file;
        private string _profileGuid;

        internal PrintJob(string file) => _file = file;

        public void SetProfileByGuid(string profileGuid) => _profileGuid = profileGuid;

        /// <summary>Writes the job as a PDF to fullFileName and takes it out of the queue.</summary>
        public void ConvertTo(string fullFileName)
        {
            if (_profileGuid == null) throw new InvalidOperationException("Dem Auftrag ist kein Profil zugewiesen.");
            File.Move(_file, fullFileName);
        }
    }

    /// <summary>Stand-in for PDFCreator's COM class "PDFCreator.PDFCreatorObj"; its callers only create it.</summary>
    [ComVisible(true), ProgId("PDFCreator.PDFCreatorObj")]
    public class PDFCreatorObj
    {
    }
}
