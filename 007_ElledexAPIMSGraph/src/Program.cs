using System;
using System.IO;
using System.Threading;
using System.Windows.Forms;

namespace Elledex.API.MSGraph
{
    static class Program
    {
        static Mutex mutex;
        static FileStream instanceFile;

        /// <summary>
        /// Locks the file Elledex.API.MSGraph.lock in the user's local application data; false while
        /// another process of this user holds it (a file lock is seen by every process, also on Mono).
        /// </summary>
        static bool LockInstanceFile()
        {
            try
            {
                string folder = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData);
                Directory.CreateDirectory(folder);
                instanceFile = new FileStream(Path.Combine(folder, "Elledex.API.MSGraph.lock"), FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.ReadWrite);
                instanceFile.Lock(0, 1);
                return true;
            }
            catch (IOException)
            {
                return false;
            }
        }

        [STAThread]
        static void Main()
        {
            // The assembly full name is the mutex name, so a second instance of the same build
            // finds it already held.
            mutex = new Mutex(true, System.Reflection.Assembly.GetExecutingAssembly().FullName);
            // A 1 ms wait fails while another process owns the mutex, and this instance then exits
            // without showing a form. Mono keeps a named mutex inside its own process; the lock on
            // the instance file stands in for it there.
            if (!mutex.WaitOne(1, false) || !LockInstanceFile())
            {
                mutex.Dispose();
                return;
            }
            else
            {
                Application.EnableVisualStyles();
                Application.SetCompatibleTextRenderingDefault(false);
                Application.Run(new frmMain());
            }
        }
    }
}
