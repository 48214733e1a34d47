/*
 * Switches the preview area between its viewers (rich text, picture, web view, PDF and
 * spreadsheet) by making one visible and in front and hiding the rest, and loads content into some
 * of them. The Show methods that hide the web view call TryDisposeWebView first, so it drops its
 * page before it is hidden. PdfViewer1 and PictureEdit1 may be null and are checked, and
 * PdfViewer1 is created on demand in ShowPdfViewer. Unload resets the control to an empty rich
 * text document, and the Disposed handler releases the viewers.
 */
using PGK.Extensions;
using System;
using System.Threading.Tasks;
using System.Windows.Forms;
using DevExpress.XtraPdfViewer;
using DevExpress.XtraRichEdit;
using DevExpress.XtraSpreadsheet;
using Elledex.Core;
using Microsoft.VisualBasic.CompilerServices;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Forms;

public partial class PreviewControl
{
    /// <summary>
    /// Puts the RTF into RichEditControl1 in simple view with word wrap, then shows it; any failure
    /// is swallowed, so the previous viewer may stay on screen.
    /// </summary>
    [Log]
    private void LoadFromRTF(string rtf)
    {
        try
        {
            // The inner try keeps a failed colour replacement from skipping the load; the colour
            // table entry 240,240,240 becomes 0,0,0.
            try
            {
                // Damit RichEdit dennoch in Schwarz erscheint
                rtf = rtf.Replace(@"\red240\green240\blue240", @"\red0\green0\blue0");
            }
            catch (Exception ex)
            {
                // Setting and at once clearing the project error records nothing, so the exception
                // is discarded.
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }

            RichEditControl1.RtfText = rtf;

            RichEditControl1.ActiveViewType = RichEditViewType.Simple;

            // The cast relies on ActiveView being the simple view chosen on the line above.
            RichEditControl1.ActiveView.CastTo<SimpleView>().WordWrap = true;

            ShowRichEdit();
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            ProjectData.ClearProjectError();
        }
    }

    /// <summary>
    /// WebView21 and SpreadsheetControl1 are used without null checks, while PdfViewer1 and
    /// PictureEdit1 are checked because they may not exist.
    /// </summary>
    private void ShowRichEdit()
    {
        RichEditControl1.Visible = true;
        RichEditControl1.BringToFront();

        SpreadsheetControl1.Visible = false;
        SpreadsheetControl1.SendToBack();

        TryDisposeWebView();
        WebView21.Visible = false;
        WebView21.SendToBack();

        if (PdfViewer1 is not null)
        {
            PdfViewer1.Visible = false;
            PdfViewer1.SendToBack();
        }

        if (PictureEdit1 is not null)
        {
            PictureEdit1.Visible = false;
            PictureEdit1.SendToBack();
        }
    }

    private void ShowPictureEdit()
    {
        // Without a picture control nothing changes and the current viewer stays visible.
        if (PictureEdit1 is null)
            return;

        RichEditControl1.Visible = false;
        RichEditControl1.SendToBack();

        SpreadsheetControl1.Visible = false;
        SpreadsheetControl1.SendToBack();

        TryDisposeWebView();
        WebView21.Visible = false;
        WebView21.SendToBack();

        if (PdfViewer1 is not null)
        {
            PdfViewer1.Visible = false;
            PdfViewer1.SendToBack();
        }

        PictureEdit1.Visible = true;
        PictureEdit1.BringToFront();
    }

    /// <summary>The file the web view shows; cleared when the web view lets its page go.</summary>
    private string _currentFilePath;

    /// <summary>Lets the web view's page go (it shows a blank page) before it is hidden; errors are only logged.</summary>
    private void TryDisposeWebView()
    {
        try
        {
            // Navigates only when a file is recorded; clearing the field means a second call does
            // nothing until a new file is set.
            if (_currentFilePath != null)
                WebView21?.CoreWebView2?.Navigate("about:blank");
            _currentFilePath = null;
        }
        catch (Exception ex)
        {
            ex.SaveIfDebugmodus();
        }
    }

    /// <summary>
    /// The web view is shown with its current page, so TryDisposeWebView is not called here.
    /// </summary>
    private void ShowWebView()
    {
        try
        {
            RichEditControl1.Visible = false;
            RichEditControl1.SendToBack();

            if (PictureEdit1 is not null)
            {
                PictureEdit1.Visible = false;
                PictureEdit1.SendToBack();
            }

            SpreadsheetControl1.Visible = false;
            SpreadsheetControl1.SendToBack();

            if (PdfViewer1 is not null)
            {
                PdfViewer1.Visible = false;
                PdfViewer1.SendToBack();
            }

            WebView21.Visible = true;
            WebView21.BringToFront();
        }
        catch (Exception ex)
        {
            ex.Save();
        }
    }

    private void ShowPdfViewer()
    {
        try
        {
            // Created on first use, docked to fill and added to Controls; later calls reuse the
            // same instance.
            if (PdfViewer1 is null)
            {
                PdfViewer1 = new PdfViewer();
                PdfViewer1.Dock = DockStyle.Fill;
                Controls.Add(PdfViewer1);
            }

            RichEditControl1.Visible = false;
            RichEditControl1.SendToBack();

            if (PictureEdit1 is not null)
            {
                PictureEdit1.Visible = false;
                PictureEdit1.SendToBack();
            }

            SpreadsheetControl1.Visible = false;
            SpreadsheetControl1.SendToBack();

            TryDisposeWebView();
            WebView21.Visible = false;
            WebView21.SendToBack();

            PdfViewer1.Visible = true;
            PdfViewer1.BringToFront();
        }
        catch (Exception ex)
        {
            ex.Save();
        }
    }

    private void ShowSpreadsheetControl()
    {
        RichEditControl1.Visible = false;
        RichEditControl1.SendToBack();

        if (PictureEdit1 is not null)
        {
            PictureEdit1.Visible = false;
            PictureEdit1.SendToBack();
        }

        TryDisposeWebView();
        WebView21.Visible = false;
        WebView21.SendToBack();

        if (PdfViewer1 is not null)
        {
            PdfViewer1.Visible = false;
            PdfViewer1.SendToBack();
        }

        SpreadsheetControl1.Visible = true;
        SpreadsheetControl1.BringToFront();
    }

    /// <summary>
    /// Leaves an empty rich text document on screen, closes any open PDF, cancels spreadsheet
    /// editing and clears the timer; FilePath is emptied in finally even when a step throws.
    /// </summary>
    [Log]
    public void Unload()
    {
        try
        {
            RichEditControl1.CreateNewDocument();
            ShowRichEdit();

            if (PdfViewer1 is not null && PdfViewer1.IsDocumentOpened)
                PdfViewer1.CloseDocument();

            // Cancel mode discards any value still being typed into a cell.
            SpreadsheetControl1.CloseCellEditor(CellEditorEnterValueMode.Cancel);
            TimerControl1.TimerInfos = null;
        }
        catch (Exception ex)
        {
            ex.Save();
        }
        finally
        {
            FilePath = "";
        }
    }

    [Log]
    private void PreviewControl_Disposed(object sender, EventArgs e)
    {
        try
        {
            // All steps share one try, so an exception here skips the later steps, including
            // dispColl.Dispose.
            RichEditControl1.Dispose();

            if (PdfViewer1 is not null && PdfViewer1.IsDocumentOpened)
                PdfViewer1?.CloseDocument();

            SpreadsheetControl1.CloseCellEditor(CellEditorEnterValueMode.Cancel);

            TryDisposeWebView();

            dispColl.Dispose();
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            ProjectData.ClearProjectError();
        }
    }

    /// <summary>
    /// There is no await, so this runs to completion synchronously; PdfViewer1 must already exist,
    /// and the other viewers are not hidden here.
    /// </summary>
    private async Task LoadPdfFileAsync(string filePath)
    {
        try
        {
            PdfViewer1.Visible = true;
            PdfViewer1.BringToFront();

            PdfViewer1.LoadDocument(filePath);
        }
        catch (Exception ex)
        {
            ex.Save();
        }
    }

    private async Task LoadExcelFileAsync(string filePath)
    {
        try
        {
            // Shown only after a successful load; if loading throws, the error is saved and the
            // rich edit is shown instead.
            SpreadsheetControl1.LoadDocument(filePath);

            SpreadsheetControl1.SendToBack();
            SpreadsheetControl1.BringToFront();
            SpreadsheetControl1.Visible = true;
        }
        catch (Exception ex)
        {
            ex.Save();
            ShowRichEdit();
        }
    }
}
