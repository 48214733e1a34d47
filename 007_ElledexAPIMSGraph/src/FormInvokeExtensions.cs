/*
 * Closes Windows Forms from any thread. CloseLogins shuts every open form except the main form,
 * marshalling each close onto the form's UI thread.
 */
using System;
using System.Windows.Forms;

namespace Elledex.API.MSGraph
{
    public static class FormInvokeExtensions
    {
        public delegate void CloseFormDel(Form form);
        public static void CloseForm(Form form)
        {
            // Off the UI thread, the call re-enters itself through Invoke; exceptions from Invoke
            // are swallowed.
            if (form.InvokeRequired)
            {
                try
                {
                    form.Invoke(new CloseFormDel(CloseForm), new object[] { form });
                }
        
                catch (Exception e)
                {
                }
            }
            else
            {
                form.Close();
            }
        }

        public static void CloseLogins()
        {
            FormCollection fc = Application.OpenForms;
            var l = new System.Collections.Generic.List<Form>();

            // Forms are copied first because closing one changes Application.OpenForms during
            // enumeration; the exact type test keeps only frmMain itself open.
            foreach (Form btn in fc)
            {
                if (btn.GetType() != typeof(Elledex.API.MSGraph.frmMain)) l.Add(btn);
            }

            for (var i = 0; i < l.Count; i++)
            {
                CloseForm(l[i]);
            }
        }
    }
}
