/*
 * Opens the program's forms through one connector object that other code reaches through
 * IFormConnector, also across AppDomain boundaries since it derives from MarshalByRefObject. Most
 * public methods just forward to helper methods. The activity and contact methods build their
 * forms directly. The master data window is kept in one field whose setter moves the FormClosed
 * handler along with the form, so closing the window disposes it, clears the field and calls
 * ReadMDB(0).
 */
using PGK.Extensions;
using System;
using System.IO;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Elledex.Contracts;
using Elledex.Core;
using static Elledex.Core.Configuration.Config.OutlookConfig;
using Microsoft.VisualBasic.CompilerServices;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Forms
{
    /// <summary>
    /// Class <c>FormConnector</c> contains methods to open forms that are provided via addin-dlls.
    /// Other projects have reference to this class (eg. Kalenderblattmarker) and can only use this logic to open the specific form.
    /// </summary>
    public sealed partial class FormConnector : MarshalByRefObject, IFormConnector
    {
        /// <summary>
        /// A call with only entryID and item binds to the synchronous overload, because C# prefers
        /// the candidate that needs no default arguments. This returns before the form is shown,
        /// and exceptions from Create cannot be awaited by the caller.
        /// </summary>
        public void ShowActivityForm(string entryID, object? item = null, string storeID = null)
        {
            // The form opens on the interface thread, also for a call over IPC.
            this.RunInUIThread(async () =>
            {
                // Awaiting Create means Show only runs on a fully built form.
                var activityForm = await ActivityForm.Create(entryID, item, storeID);
                activityForm.Show();
            });
        }

        public void ShowAppointmentsForm()
        {
            ShowAppointmentsView();
        }

        public void ShowContactForm(string entryID, object item = null)
        {
            ShowContactForEntry(entryID, item);
        }

        /// <summary>
        /// The method contains no await, so it runs synchronously, and as async void any exception
        /// goes to the synchronization context rather than to the caller. A ContactItem is passed
        /// on as is; any other item is ignored and storeID is used instead.
        /// </summary>
        public async void ShowContactForm(string entryID, object? item = null, string storeID = null)
        {
            // ContactFormController opens (or brings forward) the contact's form.
            if (item is Elledex.Core.Items.ContactItem contactItem) ContactFormController.ShowForm(entryID, contactItem);
            else ContactFormController.ShowForm(entryID, storeID);
        }

        public void ShowContactFromOIContactID(string oiContactID)
        {
            ShowContactByContactId(oiContactID);
        }

        public void ShowContactsForm()
        {
            ShowContactsView();
        }

        public void ShowImportForm(string folderPath)
        {
            ShowElledexImportForm(folderPath);
        }

        public void ShowInfo()
        {
            ShowInfoDialog();
        }

        /// <summary>
        /// This forwards to ShowMasterDataForm, not to ShowMDBForm below.
        /// </summary>
        public void ShowMDB()
        {
            ShowMasterDataForm();
        }

        private MasterDataForm? mdbForm
        {
            get
            {
                return _mdbForm;
            }
            // Only the setter is synchronized; on an instance member it locks this connector, so
            // two assignments cannot interleave their handler changes.
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // A fresh delegate still removes the earlier subscription, because delegates
                // compare equal by target and method.
                FormClosedEventHandler eventHandler = new(mdbForm_Closed);
                if (_mdbForm != null)
                {
                    // The old form is detached first so that closing it later does not run
                    // mdbForm_Closed for the new one.
                    _mdbForm.FormClosed -= eventHandler;
                }

                _mdbForm = value;

                if (_mdbForm != null)
                {
                    _mdbForm.FormClosed += eventHandler;
                }
            }
        }

        private void ShowMDBForm()
        {
            try
            {
                if (Elledex.Core.Common.OIConfig.MasterDataPath.IsEmpty())
                {
                    MasterDataForm.ShowMessageConvertFail();
                    return;
                }

                if (File.Exists(Elledex.Core.Common.OIConfig.MasterDataPath) || Elledex.Core.APIOI.IsSharepointOnlineModus)
                {
                    // The existing instance is reused, so repeated calls bring the same window
                    // forward instead of opening another.
                    if (mdbForm.IsNull())
                    {
                        mdbForm = new();
                    }

                    mdbForm.Show();

                    if (mdbForm.IsNotNull())
                    {
                        if (mdbForm.WindowState == FormWindowState.Minimized)
                        {
                            mdbForm.WindowState = FormWindowState.Normal;
                        }

                        mdbForm.Activate();
                    }
                }
                else
                {
                    // The first two characters give the drive, for example "S:" from
                    // "S:\Stamm\daten.mdb".
                    string drive = Elledex.Core.Common.OIConfig.MasterDataPath.Substring(0, 2);

                    Elledex.Core.ControlExtension.ShowMsgBox($"Die Stammdatenbank konnte nicht gefunden werden! Bitte überprüfen Sie folgenden Pfad: {Environment.NewLine}{Environment.NewLine}{ Elledex.Core.Common.OIConfig.MasterDataPath }{Environment.NewLine}{Environment.NewLine}Daten können nur im Onlinebetrieb bearbeitet werden. Überprüfen Sie die ggf. die Verbindung zum Netzlaufwerk ({drive}).");
                }
            }
            catch (ObjectDisposedException ex)
            {
                // An ObjectDisposedException is recorded and cleared with no message; every other
                // exception is shown to the user.
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ex.Show("");
                ProjectData.ClearProjectError();
            }
        }

        private void mdbForm_Closed(object sender, FormClosedEventArgs e)
        {
            try
            {                
                // Assigning null through the setter also removes the handler from the disposed
                // form, so the next ShowMDBForm call creates a new window.
                mdbForm.Dispose();
                mdbForm = null;
                Elledex.Core.Initializations.ReadMDB(0);
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
        }

        public void ShowNewActivityForm()
        {
            // Unlike ShowActivityForm, this does not pass through RunInUIThread, so it runs on the
            // calling thread.
            var activityForm = ActivityForm.Create();
            activityForm.Show();
        }

    }
}
