/*
 * Startup and shutdown of the mail creation form. Loading shows a wait form while signatures and
 * templates are bound to the tree lists and saved expand and title settings are restored. Closing
 * removes attachment temp files, saves those settings and disposes dispColl. LoadEvents turns
 * ribbon button clicks into subscriptions that are collected in dispColl.
 */
using DevExpress.Data;
using DevExpress.Utils.Helpers;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraSplashScreen;
using Elledex.Core;
using static Elledex.Core.Common;
using Elledex.Core.Items;
using PGK.Extensions;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Reactive.Disposables;
using System.Reactive.Linq;

namespace Elledex.Forms
{
    public partial class MailCreationForm : RibbonForm
    {
        private void MailCreationForm_Load(object sender, EventArgs e)
        {
            try
            {
                SplashScreenManager.ShowForm(FindForm(), typeof(ProgressWaitForm), false, false, false, 1000);
                SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.ChangeVisibilityProgressbar, false);
                SplashScreenManager.Default?.SetWaitFormCaption("E-Mail Vorlagen werden gelesen...");
                // signatures is static, so the first form opened in the process fills it and later
                // forms reuse it. If it stays empty, every later load tries again.
                if (!signatures.Any())
                {
                    LoadSignatures();
                }
                TreeListSignatures.DataSource = MailCreationForm.signatures;
                TreeListSelection.DataSource = templates;
                LoadExpandNodes();
                LoadSetLetterTitle();
                GridViewAttachments.OptionsDetail.EnableMasterViewMode = true;
            }
            catch (Exception ex)
            {
                ex.Show();
            }
            finally
            {
                // Runs in finally, so the wait form closes even when loading throws.
                SplashScreenManager.CloseForm(false);
            }
        }

        private void MailCreationForm_Closing(object sender, CancelEventArgs e)
        {
            try
            {
                // If the cast or a removal throws, the empty catch skips the saves and the dispose
                // below.
                if (GridControlAttachments.DataSource is not null)
                {
                    (( ActivityEntry[ ] )GridControlAttachments.DataSource).ForEach(f => Ftp.RemoveFolderTempFiles(f.Id));
                }
                SaveExpandNodes();
                SaveSetLetterTitle();
                dispColl.Dispose();
            }
            catch (Exception)
            {
            }
        }

        private static void LoadSignatures()
        {
            try
            {
                // For this license name nothing is loaded, so the collection stays empty.
                if (OIConfig.LizenzName != "Beispielkanzlei Nord")
                {
                    var di = new DirectoryInfo(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Microsoft", "Signatures"));
                    // Files in each subfolder returned for this suffix are copied up into the
                    // signatures folder, overwriting files with the same name. Then those
                    // subfolders and the root folder are each passed to AddFolders.
                    var dii = di.EnumerateDirectoriesSave("-Dateien");
                    dii.ForEach(f =>
                    {
                        var files = f.EnumerateFiles();
                        files.ForEach(file =>
                            file.CopyTo(Path.Combine(di.FullName, file.Name), overwrite: true));
                    });
                    dii.Concat([di]).ForEach(signatures.AddFolders);
                }
            }
            catch (Exception)
            {
            }
        }

        private void LoadEvents()
        {
            try
            {
                // Each subscription goes into dispColl and ends when closing disposes it.
                BarButtonItemAddAttachmentSelectionNormal.GetEventAsObservable("ItemClick").Subscribe(_ => AddSelectionAsAttachments(false)).AddToCompositeDisposable(dispColl);
                BarButtonItemAddAttachmentSelectionPDF.GetEventAsObservable("ItemClick").Subscribe(_ => AddSelectionAsAttachments(true)).AddToCompositeDisposable(dispColl);
                // Visibility is checked only once, when this runs, so showing the button later
                // adds no handler.
                if (BarButtonItemAddAttachmentSelectionSharepoint.Visibility == DevExpress.XtraBars.BarItemVisibility.Always)
                {
                    BarButtonItemAddAttachmentSelectionSharepoint.GetEventAsObservable("ItemClick").Subscribe(_ => AddSelectionAsSharepointLinks()).AddToCompositeDisposable(dispColl);
                }
            }
            catch (Exception)
            {
            }
        }
    }
}
