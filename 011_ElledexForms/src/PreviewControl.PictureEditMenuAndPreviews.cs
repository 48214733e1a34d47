/*
 * Switches which viewer this preview control shows and adjusts the picture editor's context menu
 * and saving. Each Show method makes its own viewer visible and hides the other six, except that
 * ShowPdfPreview does nothing when there is no PDF viewer. Each one also clears the preview
 * handler host's file path and unloads it before hiding it. Every method catches any exception,
 * records it through ProjectData and clears it straight away, so a failure leaves the visibility
 * changes made up to that point.
 */
using System;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.Utils.Menu;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.ButtonPanel;
using DevExpress.XtraEditors.Events;
using DevExpress.XtraEditors.ImageEditor;
using Elledex.Core;
using Microsoft.VisualBasic.CompilerServices;
using PGK.Extensions;

namespace Elledex.Forms;

public partial class PreviewControl : XtraUserControl
{
    /// <summary>
    /// Runs each time the picture editor's context menu opens and hides built-in items by matching
    /// their captions against localized resource strings.
    /// </summary>
    private void PictureEdit1_PopupMenuShowing(object sender, PopupMenuShowingEventArgs e)
    {
        try
        {
            ((DXSubMenuItem)e.PopupMenu).Items.ForEach(delegate (DXMenuItem x)
            {
                // The comparison ignores case, so "copy" matches a resource value of "Copy"; an
                // item whose caption differs in any other way stays visible.
                if (x.Caption.EqualsIgnoreCase(Resources.Res.Copy))
                {
                    x.Visible = false;
                }
                else if (x.Caption.EqualsIgnoreCase(Resources.Res.Zoom + "..."))
                {
                    x.Visible = false;
                }
                else if (x.Caption.EqualsIgnoreCase(Resources.Res.Resize + "..."))
                {
                    x.Visible = false;
                }
                else if (x.Caption.EqualsIgnoreCase(Resources.Res.ChangeBackColor))
                {
                    x.Visible = false;
                }
            });
            // The same menu item collection can be shown many times, so the Contains check keeps
            // btnPictureEdit from being added twice.
            if (!((DXSubMenuItem)e.PopupMenu).Items.Contains(btnPictureEdit))
            {
                ((DXSubMenuItem)e.PopupMenu).Items.Add(btnPictureEdit);
                // The header button's icon is set only when the edit item is first added, but the
                // button is made visible every time the menu opens.
                HeaderButton.ImageOptions.ImageUri.Uri = "Edit;Size16x16";
            }
            HeaderButton.Visible = true;
        }
        catch (Exception ex)
        {
            // The exception is recorded and cleared at once, so the error is swallowed and the
            // menu opens in whatever state was reached.
            ProjectData.SetProjectError(ex);
            ProjectData.ClearProjectError();
        }
    }

    /// <summary>
    /// Writes the edited image back to FilePath when the image editor dialog closes.
    /// </summary>
    private void PictureEdit1_ImageEditorDialogClosed(object sender, ImageEditorDialogClosedEventArgs e)
    {
        try
        {
            // Unmodified images are not written, so closing the editor without changes leaves the
            // file untouched.
            if (e.IsImageModified)
            {
                // Overwrites the file at FilePath with the edited image; a failed save is
                // swallowed by the catch below.
                e.Image.Save(FilePath);
            }
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            ProjectData.ClearProjectError();
        }
    }

    private void ShowRichEditPreview()
    {
        try
        {
            ((Control)WebView21).Visible = false;
            ((Control)RichEditControl1).Visible = true;
            // The file path is cleared before UnloadPreview, then the host is hidden, so the host
            // is left with no file.
            PreviewHandlerHostControl1.FilePath = string.Empty;
            PreviewHandlerHostControl1.UnloadPreview();
            ((Control)PreviewHandlerHostControl1).Visible = false;
            ((Control)PictureEdit1).Visible = false;
            ((Control)SpreadsheetControl1).Visible = false;
            LayoutControlAppointment.Visible = false;
            // PdfViewer1 may be null, so it is hidden only when it exists.
            PdfViewer1.IfNotNull(delegate
            {
                ((Control)PdfViewer1).Visible = false;
            });
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            ProjectData.ClearProjectError();
        }
    }

    private void ShowPictureEditPreview()
    {
        try
        {
            ((Control)WebView21).Visible = false;
            ((Control)PictureEdit1).Visible = true;
            ((Control)RichEditControl1).Visible = false;
            PreviewHandlerHostControl1.FilePath = string.Empty;
            PreviewHandlerHostControl1.UnloadPreview();
            ((Control)PreviewHandlerHostControl1).Visible = false;
            ((Control)SpreadsheetControl1).Visible = false;
            LayoutControlAppointment.Visible = false;
            PdfViewer1.IfNotNull(delegate
            {
                ((Control)PdfViewer1).Visible = false;
            });
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            ProjectData.ClearProjectError();
        }
    }

    private void ShowWebPreview()
    {
        try
        {
            ((Control)WebView21).Visible = true;
            ((Control)PictureEdit1).Visible = false;
            ((Control)RichEditControl1).Visible = false;
            PreviewHandlerHostControl1.FilePath = string.Empty;
            PreviewHandlerHostControl1.UnloadPreview();
            ((Control)PreviewHandlerHostControl1).Visible = false;
            ((Control)SpreadsheetControl1).Visible = false;
            LayoutControlAppointment.Visible = false;
            PdfViewer1.IfNotNull(delegate
            {
                ((Control)PdfViewer1).Visible = false;
            });
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            ProjectData.ClearProjectError();
        }
    }

    private void ShowPdfPreview()
    {
        try
        {
            // Without a PDF viewer the method returns before changing anything, so whichever
            // viewer was showing stays visible.
            if (PdfViewer1.IsNull())
            {
                return;
            }
            ((Control)WebView21).Visible = false;
            ((Control)PdfViewer1).Visible = true;
            ((Control)RichEditControl1).Visible = false;
            // Same clear-then-unload order as the other Show methods.
            PreviewHandlerHostControl1.FilePath = string.Empty;
            PreviewHandlerHostControl1.UnloadPreview();
            ((Control)PreviewHandlerHostControl1).Visible = false;
            ((Control)PictureEdit1).Visible = false;
            ((Control)SpreadsheetControl1).Visible = false;
            LayoutControlAppointment.Visible = false;
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            ProjectData.ClearProjectError();
        }
    }

    private void ShowSpreadsheetPreview()
    {
        try
        {
            ((Control)WebView21).Visible = false;
            ((Control)SpreadsheetControl1).Visible = true;
            ((Control)RichEditControl1).Visible = false;
            PreviewHandlerHostControl1.FilePath = string.Empty;
            PreviewHandlerHostControl1.UnloadPreview();
            ((Control)PreviewHandlerHostControl1).Visible = false;
            ((Control)PictureEdit1).Visible = false;
            LayoutControlAppointment.Visible = false;
            // The spreadsheet view still hides the PDF viewer only when one exists.
            PdfViewer1.IfNotNull(delegate
            {
                ((Control)PdfViewer1).Visible = false;
            });
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            ProjectData.ClearProjectError();
        }
    }
}
