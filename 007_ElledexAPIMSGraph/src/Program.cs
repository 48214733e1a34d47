using System;
using System.Threading;
using System.Windows.Forms;

namespace Elledex.API.MSGraph
{
    static class Program
    {
        static Mutex mutex;

        [STAThread]
        static void Main()
        {
            // The assembly full name is the mutex name, so a second instance of the same build
            // finds it already held.
            mutex = new Mutex(true, System.Reflection.Assembly.GetExecutingAssembly().FullName);
            // A 1 ms wait fails while another process owns the mutex, and this instance then exits
            // without showing a form.
            if (!mutex.WaitOne(1, false))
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
