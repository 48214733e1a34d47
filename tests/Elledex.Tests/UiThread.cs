using System;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using Elledex.Core;
using Xunit;

namespace Elledex.Tests
{
    /// <summary>
    /// Tests of process-wide state (XPO's data layer, the mail store folder, Common's configuration) and of
    /// screens: they run alone, after the others, as Mono's Windows Forms take one interface thread at a time.
    /// </summary>
    [CollectionDefinition("XpoDefault", DisableParallelization = true)]
    public class XpoDefaultCollection { }

    /// <summary>The interface thread of the screens under test: a message loop that tests hand work to.</summary>
    internal static class UiThread
    {
        private static readonly Control marshal;

        static UiThread()
        {
            Control control = null;
            var ready = new ManualResetEventSlim();
            var thread = new Thread(() =>
            {
                control = new Control();
                control.CreateControl();
                // Posts go to this thread's loop (Mono's WindowsFormsSynchronizationContext posts to the first
                // thread that made a control, which may be another test's); a control made later (a dialog a
                // screen opens before it awaits) keeps it.
                SynchronizationContext.SetSynchronizationContext(new Context(control));
                WindowsFormsSynchronizationContext.AutoInstall = false;
                SynchronizationContextManager.Initialize();
                Application.ThreadException += (s, e) => Errors.Add(e.Exception.ToString() + "\n" + e.Exception.StackTrace);
                ready.Set();
                Application.Run();
            }) { IsBackground = true };
            thread.SetApartmentState(ApartmentState.STA);
            thread.Start();
            ready.Wait();
            marshal = control;
        }

        /// <summary>Runs on the interface thread; a call still blocked after 30 s (a dialog waiting) fails with the dialogs' texts.</summary>
        public static T Run<T>(Func<T> func)
        {
            var call = marshal.BeginInvoke((Func<T>)(() => { OwnContext(); return func(); }));
            if (!call.AsyncWaitHandle.WaitOne(TimeSpan.FromSeconds(30)))
                throw new TimeoutException("blocked; dialogs: " + string.Join(" | ", CloseDialogs()));
            return (T)marshal.EndInvoke(call);
        }

        public static void Run(Action action) => Run(() => { action(); return 0; });

        /// <summary>Hands work to the interface thread without waiting (it may open a dialog).</summary>
        public static void Post(Action action) => marshal.BeginInvoke((Action)(() => { OwnContext(); action(); }));

        /// <summary>Keeps this thread's context for the awaits of the screens' code (a control made here may install Mono's own).</summary>
        private static void OwnContext()
        {
            if (!(SynchronizationContext.Current is Context)) SynchronizationContext.SetSynchronizationContext(new Context(marshal));
        }

        private class Context : SynchronizationContext
        {
            private readonly Control control;
            public Context(Control control) { this.control = control; }
            public override void Post(SendOrPostCallback d, object state) => control.BeginInvoke(d, state);
            public override void Send(SendOrPostCallback d, object state) => control.Invoke(d, state);
            public override SynchronizationContext CreateCopy() => this;
        }

        /// <summary>Waits for a message box (a question to the user) and answers it.</summary>
        public static void Answer(DialogResult answer) =>
            Until(() => (Form)Application.OpenForms.Cast<Form>().FirstOrDefault(f => f.GetType().Name == "MessageBoxForm")).Invoke((Action)(() =>
                Application.OpenForms.Cast<Form>().First(f => f.GetType().Name == "MessageBoxForm").DialogResult = answer));

        /// <summary>Waits until the interface thread gives a value (a form opened, an item saved).</summary>
        public static T Until<T>(Func<T> func, int seconds = 20) where T : class
        {
            for (var end = DateTime.Now.AddSeconds(seconds); DateTime.Now < end; Thread.Sleep(100))
            {
                var value = Run(func);
                if (value != null) return value;
            }
            throw new TimeoutException(typeof(T).Name + " did not come; open: " + string.Join(", ", Run(() => Application.OpenForms.Cast<Form>().Select(f => f.GetType().Name + " '" + f.Text + "'").ToList())) + "; dialogs: " + string.Join(" | ", CloseDialogs()));
        }

        /// <summary>Waits until a form of the type shows (a screen opened, a dialog up).</summary>
        public static T Open<T>() where T : Form =>
            Until(() => Application.OpenForms.OfType<T>().FirstOrDefault(f => f.Visible));

        /// <summary>Fails when a message box (an error shown to the user) is open.</summary>
        public static void NoDialog()
        {
            var errors = CloseDialogs().Concat(Errors).ToList();
            Errors.Clear();
            Assert.True(errors.Count == 0, string.Join("\n", errors));
        }

        /// <summary>Errors no handler caught on the interface thread (the program's would show them).</summary>
        public static readonly System.Collections.Generic.List<string> Errors = new System.Collections.Generic.List<string>();

        /// <summary>Closes the open message boxes and gives their titles and texts.</summary>
        public static System.Collections.Generic.List<string> CloseDialogs() => (System.Collections.Generic.List<string>)marshal.Invoke((Func<object>)(() =>
        {
            var boxes = Application.OpenForms.Cast<Form>().Where(f => f.GetType().Name == "MessageBoxForm").ToList();
            var texts = boxes.Select(f => f.Text + ": " + f.GetType().GetField("msgbox_text", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance)?.GetValue(f)).ToList();
            boxes.ForEach(f => f.Close());
            return texts;
        }));
    }
}
