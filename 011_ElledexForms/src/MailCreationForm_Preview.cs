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

        /// <summary>
        /// Does nothing until the Shown handler has set flagShown, so previews requested while the
        /// form is still loading its layout are dropped, not queued.
        /// </summary>
        private void LoadPreview(string filePath)
        {
            if (flagShown)
            {
                throttlePreview.Process(() =>
                {
                    Elledex.Core.ThreadExtensions.InvokeActionInNewThread(() =>
                    {
                        {
                            this.RunInUIThread(() =>
                            {
                                // Skips the reload when the requested path, trimmed and compared
                                // case-insensitively, is the one already stored in the web view's
                                // Tag. An empty or blank path never counts as a match.
                                if (this.LayoutControlWebView.Tag is string && Strings.Trim(filePath).Length > 0 && Strings.UCase((string)this.LayoutControlWebView.Tag) == Strings.UCase(Strings.Trim(filePath)))
                                {
                                    return;
                                }

                                try
                                {
                                    // The Tag still holds the previous path at this point, so it
                                    // is stored against the focused attachment's data-source row
                                    // before being overwritten below.
                                    if (this.LayoutControlWebView.Tag is string)
                                    {
                                        // Remember the last active preview path
                                        PreviewStore.AddOrUpdate((long)this.GridViewAttachments.GetDataSourceRowIndex(this.GridViewAttachments.FocusedRowHandle), (string)this.LayoutControlWebView.Tag);
                                    }

                                    // Just text preview. No HTML support. That's by design.
                                    TxtPreview.Visible = false;
                                    // A path that does not exist loads nothing, but the Tag is
                                    // still set to it further down.
                                    if (File.Exists(filePath))
                                    {
                                        // Only the last four characters are compared, lower-cased,
                                        // so "x.TXT" goes to the text box and every other
                                        // extension goes to the generic preview.
                                        if (Strings.LCase(Strings.Right(filePath, 4)) == ".txt")
                                        {
                                            TxtPreview.Visible = true;
                                            TxtPreview.LoadFile(filePath);
                                        }
                                        else
                                        {
                                            Preview.SetFilePath(filePath);
                                        }
                                    }

                                    // The trimmed path is stored so the next call can recognise a
                                    // repeat request.
                                    this.LayoutControlWebView.Tag = Strings.Trim(filePath);
                                    FileBooster.Preload(filePath, preloadFirstVersion: false);
                                }
                                catch (Exception ex)
                                {
                                    // Exceptions are logged and swallowed because this runs inside
                                    // a UI-thread callback where nothing else would catch them.
                                    this.Log().Error(ex, ex.Message);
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
                // The throttled result can arrive after the form has closed; touching controls
                // then would throw.
                if (this.IsDisposed)
                {
                    return;
                }

                this.RunInUIThread(() =>
                {

                    // Layout is suspended while several previews toggle visibility, and it is
                    // resumed at the end of the delegate.
                    this.SuspendLayout();
                    var XtraGridSelectionString2 = Strings.Trim(StringsHelper.NotNull(this.XtraGridSelection.Tag, this.XtraGridSelection.Text));
                    var txtPreviewText2 = Strings.Trim(StringsHelper.NotNull(this.TxtPreview.Tag, this.TxtPreview.Text));

                    // Preview
                    if (this.LayoutControlWebView.IsNotNull() && !this.LayoutControlWebView.IsDisposed)
                    {
                        this.LayoutControlWebView.Visible = true;
                        // The non-short-circuit & evaluates GetPreviewSupported even when the Tag
                        // or the selection is empty.
                        if (FileBooster.GetPreviewSupported(DevExpress.EasyPrinting.Languages.FormLanguages.LANG_DEU) & this.LayoutControlWebView.Tag is string & Strings.Trim(XtraGridSelectionString2).Length > 0)
                        {
                            /// Attachment
                            if (this.GridViewAttachments.GetRow(this.GridViewAttachments.FocusedRowHandle) is AttachmentRow attachmentRow)
                            {
                                PreviewMail(NotNull(this.LayoutControlWebView.Tag.ToString(), ""), attachmentRow);
                            }
                        }
                        else
                        {
                            try
                            {
                                // An empty document is assigned once so the web view has something
                                // loaded; any failure here is ignored on purpose.
                                if (this.LayoutControlWebView.Html.Length == 0)
                                {
                                    // Initialize preview
                                    this.LayoutControlWebView.DocumentText = "";
                                }
                            }
                            catch
                            {
                            }

                            // The selection is upper-cased before the ".EML" test, so this check
                            // does not depend on case.
                            if (Strings.UCase(Strings.Trim(XtraGridSelectionString2)).EndsWith(".EML"))
                            {
                                MailPreview();
                            }
                        }
                    }

                    // Preview images
                    if (this.XtraGridSelection.Tag is string & XtraGridSelectionString2.Length > 0)
                    {
                        // Runs for any non-empty selection, independent of the web-view branch
                        // above.
                        PreviewImages(XtraGridSelectionString2);
                    }

                    // Preview industry standard XML
                    if (this.XtraGridSelection.Tag is string && XtraGridSelectionString2.Length > 0 && (XtraGridSelectionString2.EndsWith(".XRE") || XtraGridSelectionString2.EndsWith(".PRX") || XtraGridSelectionString2.EndsWith(".XR7") || XtraGridSelectionString2.EndsWith(".XP2")))
                    {
                        // Text and XML previews hide the web view. They run after it, so they
                        // decide which control ends up visible.
                        this.TxtPreview.Visible = true;
                        this.LayoutControlWebView.Visible = false;
                        PreviewIndustryStandardXML(XtraGridSelectionString2);
                    }

                    // Preview text
                    if (this.TxtPreview.Tag is string && txtPreviewText2.Length > 0)
                    {
                        this.TxtPreview.Visible = true;
                        this.LayoutControlWebView.Visible = false;
                        PreviewText((string)this.TxtPreview.Tag, txtPreviewText2);
                    }

                    this.ResumeLayout();
                });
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
            LoadLayout();
            // The form is kept on top, except for the one license name checked below.
            this.TopMost = true;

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
                // Any failure while reading the license name or the column is ignored, which
                // leaves the column visible and TopMost set.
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
            // FirstOrDefault returns null when the grid has no "IsLastVersion" column, so best-fit
            // is skipped in that case.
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
            this.CheckFormBounds();
        }

        #endregion
    }
}
