/*
 * Shows a preview of attachment files inside the mail-creation form and prepares the form's layout
 * once it is first shown. LoadPreview ignores requests until the Shown handler sets flagShown,
 * then hands a closure to throttlePreview. That closure starts a new thread which immediately
 * marshals back to the UI thread, where the file is loaded into PreviewControl1. The control's Tag
 * holds the path currently shown, and the outgoing path is saved in PreviewStore before it is
 * replaced. throttlePreview_Result runs delivered actions unless the form is disposed.
 */
using PGK.Extensions;
using System;
using System.IO;
using System.Linq;
using Microsoft.VisualBasic;
using DevExpress.XtraBars;
using DevExpress.XtraLayout;
using DevExpress.XtraLayout.Utils;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;
using DevExpress.XtraBars.Ribbon;
using Elledex.Core;

namespace Elledex.Forms
{
    public partial class MailCreationForm : global::DevExpress.XtraBars.Ribbon.RibbonForm
    {
        #region Vorschau

        private void LoadPreview(string filePath)
        {
            // flagShown is set only as the last step of MailCreationForm_Shown, so preview
            // requests made before that are dropped rather than deferred.
            if (flagShown)
            {
                throttlePreview.Process(() =>
                {
                    Elledex.Core.ThreadExtensions.InvokeActionInNewThread(() =>
                    {
                        {
                            // All reads and writes of PreviewControl1 and the grid happen inside
                            // this UI-thread callback; the outer thread does no work of its own.
                            this.RunInUIThread(() =>
                            {
                                // Skips the reload when the requested path, trimmed and compared
                                // case-insensitively, is the one already stored in the preview's
                                // Tag. An empty or blank path never counts as a match.
                                if (this.PreviewControl1.Tag is string && Strings.Trim(filePath).Length > 0 && Strings.UCase((string)this.PreviewControl1.Tag) == Strings.UCase(Strings.Trim(filePath)))
                                {
                                    return;
                                }

                                try
                                {
                                    // The outgoing path is keyed by the focused row's data-source
                                    // index (not its row handle), cast to long, and stored before
                                    // Tag is overwritten below.
                                    if (this.PreviewControl1.Tag is string)
                                    {
                                        // Remember the last active preview path
                                        PreviewStore.AddOrUpdate((long)this.GridViewAttachments.GetDataSourceRowIndex(this.GridViewAttachments.FocusedRowHandle), (string)this.PreviewControl1.Tag);
                                    }

                                    // When the file does not exist nothing is loaded, yet Tag is
                                    // still set below, so a repeat request for the same path is
                                    // skipped by the check above.
                                    if (File.Exists(filePath))
                                    {
                                        // Only the last four characters are compared, lower-cased,
                                        // so "x.TXT" is shown as plain text (no HTML support, by
                                        // design) and every other extension goes to the generic preview.
                                        if (Strings.LCase(Strings.Right(filePath, 4)) == ".txt")
                                        {
                                            PreviewControl1.LoadFromPlainText(File.ReadAllText(filePath));
                                        }
                                        else
                                        {
                                            PreviewControl1.LoadFromFile(filePath);
                                        }
                                    }

                                    // The path is stored trimmed so the trimmed, upper-cased
                                    // comparison at the top matches it on the next call.
                                    this.PreviewControl1.Tag = Strings.Trim(filePath);
                                }
                                catch (Exception ex)
                                {
                                    // If reading or loading throws, the Tag assignment is skipped,
                                    // so Tag keeps the previous path and the same file can be
                                    // requested again.
                                    ex.Save();
                                }
                            });
                        }
                    });
                });
            }
        }


        private void throttlePreview_Result(Action obj)
        {
            try
            {
                // Guards against a throttled action arriving after the form has closed; any
                // exception from the action itself is swallowed.
                if (this.IsDisposed)
                {
                    return;
                }

                // The throttle hands on the last preview asked for (LoadPreview); the form's
                // PreviewControl shows it.
                obj?.Invoke();
            }
            catch (Exception)
            {
            }
            finally
            {
            }
        }

        #endregion

        #region MailCreationForm_Shown

        private void MailCreationForm_Shown(object sender, EventArgs e)
        {
            // The saved layout is loaded before any visibility changes below, so those changes
            // override it.
            LoadLayout();
            this.TopMost = true;

            // The signature and selection items are always shown or hidden together, depending on
            // whether any signatures exist.
            if (signatures.Any())
            {
                this.LayoutControlItemSignatures.Visibility = LayoutVisibility.Always;
                this.LayoutControlItemSelection.Visibility = LayoutVisibility.Always;
            }
            else
            {
                this.LayoutControlItemSignatures.Visibility = LayoutVisibility.Never;
                this.LayoutControlItemSelection.Visibility = LayoutVisibility.Never;
            }

            try
            {
                // For one specific licence name the Marked column is hidden and TopMost is undone;
                // any exception here, such as a missing column, is ignored.
                if (Common.OIConfig.LizenzName == "Example Consulting Group")
                {
                    this.GridViewAttachments.Columns["Marked"].Visible = false;
                    this.TopMost = false;
                }
            }
            catch (Exception)
            {
            }

            this.BarButtonItemAddAttachmentSelectionSharepoint.SetVisibility(APIOI.APITyp == APIOI.Typ.Sharepoint);

            this.LoadEvents();
            this.SetTouchUIAndMonitor(true);
            this.CheckOfflineModus();

            // Columns best fit
            var gridColumn = this.GridViewAttachments.Columns.Where(x => x.Name == "IsLastVersion").FirstOrDefault();
            // The column may be absent, so BestFit runs only when it was found; the filter below
            // is applied either way.
            if (gridColumn.IsNotNull())
            {
                gridColumn.BestFit();
            }

            // Filter on the last version
            GridViewAttachments.ActiveFilterString = string.Format("[{0}] = True", "IsLastVersion");

            // Now it's save to start some work
            this.flagShown = true;
        }

        #endregion

        #region MailCreationForm_Activated

        private void MailCreationForm_Activated(object sender, EventArgs e)
        {
            // Runs on every activation, not just the first.
            this.CheckFormBounds();
        }

        #endregion
    }
}
