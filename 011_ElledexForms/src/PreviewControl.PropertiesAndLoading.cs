/*
 * Shows a preview of one item at a time in this control and picks the viewer from the kind of
 * source. An activity entry is sent either to the file loader or, when it has no file, to the
 * appointment, RTF or plain-text loaders. The file loader sends web-prefixed paths to the WebView2
 * core and other paths, by extension, to the picture, rich-edit, preview-handler or spreadsheet
 * control, hiding the others where needed. Each loader calls Unload first and records failures
 * through Save, so a bad input leaves the control cleared instead of throwing.
 */
using Microsoft.Web.WebView2.Core;
using PGK.Extensions;
using DevExpress.Utils.Menu;
using DevExpress.XtraBars.Docking;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using Elledex.Core.Items;
using Microsoft.Web.WebView2.WinForms;
using System;
using System.Reactive.Concurrency;
using System.Reactive.Linq;
using DevExpress.XtraLayout;
using DevExpress.XtraPdfViewer;
using Elledex.Core;
using System.Windows.Forms;
using Elledex.Contracts;

namespace Elledex.Forms;

public partial class PreviewControl : XtraUserControl
{
    #region Eigenschaften

    private CustomHeaderButton HeaderButton
    {
        get => _btn;
        set => _btn = value;
    }

    /// <summary>
    /// Moves the NewWindowRequested handler along with the value: it is detached from the old core
    /// before the swap and attached to the new one, so replacing the core never leaves two
    /// subscriptions and setting null leaves none.
    /// </summary>
    private CoreWebView2 webViewCore
    {
        get => _webViewCore;
        set
        {
            if (_webViewCore != null)
                _webViewCore.NewWindowRequested -= webViewCore_NewWindowRequested;

            _webViewCore = value;

            if (_webViewCore != null)
                _webViewCore.NewWindowRequested += webViewCore_NewWindowRequested;
        }
    }

    /// <summary>
    /// Keeps the Click handler on whichever menu item is current, detaching it from the one being
    /// replaced, the same way as the web view core.
    /// </summary>
    private DXMenuItem btnPictureEdit
    {
        get => _btnPictureEdit;
        set
        {
            if (_btnPictureEdit != null)
                _btnPictureEdit.Click -= btnPictureEdit_Click;

            _btnPictureEdit = value;

            if (_btnPictureEdit != null)
                _btnPictureEdit.Click += btnPictureEdit_Click;
        }
    }

    /// <summary>
    /// The path of the file now shown; LoadFromFile compares against it to skip reloading the same
    /// file and sets it before choosing a viewer.
    /// </summary>
    public string FilePath
    {
        get => _FilePath;
        set => _FilePath = value;
    }

    #endregion
    #region Methoden

    /// <summary>
    /// Picks a loader from the entry: a file path wins, and without one the entry type and text
    /// decide. For example, no path, type Appointment and EntryID "A1" loads that appointment; no
    /// path and text "{\rtf1 ..." goes to the RTF loader; anything else goes to plain text. Any
    /// exception is saved and the control is cleared.
    /// </summary>
    public void LoadFromActivityEntry(ActivityEntry entry)
    {
        try
        {
            if (entry.IsNull())
            {
                Unload();
                return;
            }

            string filePath = entry.FilePath;

            if (filePath.IsEmpty())
            {
                Unload();

                if (entry.Type == ActivityEntry.ActivityEntryType.Appointment &&
                    entry.EntryID.IsNotEmptyOrWhiteSpace())
                {
                    LoadFromAppointment(entry.EntryID);
                }
                else if (entry.Text.IsNotEmpty() && entry.Text.StartsWith("{\\rtf"))
                {
                    LoadFromRTF(entry.Text);
                }
                else
                {
                    LoadFromPlainText(entry.Text);
                }
            }
            else
            {
                // Entry text containing the marker "-Entwurf-" flags the file as a draft mail,
                // which changes how Word-type files are shown.
                LoadFromFile(filePath, entry.Text.IfEmpty("").ContainsEquivalenceTo("-Entwurf-"));
            }
        }
        catch (Exception ex)
        {
            ex.Save();
            Unload();
        }
    }

    public async void LoadFromFile(string filePath, bool isDraftMail = false)
    {
        try
        {
            Unload();

            // Returns after the unload, not before, when the path is empty or equals the current
            // FilePath.
            if (filePath.IsEmpty() || filePath == FilePath)
                return;

            FilePath = filePath;

            if (filePath.StartsWith(PräfixWeb))
            {
                LoadWebViewFile(filePath);
            }
            else
            {
                // Extensions that match no case fall through the switch, so nothing is shown,
                // though FilePath is already set.
                switch (filePath.GetFileExt())
                {
                    case ".bmp" or ".jpg" or ".jpeg" or ".gif" or ".tif" or ".png" or ".eps" or ".dxf" or ".cdr" or ".tiff":
                        {
                            LoadImageFile(filePath);
                            break;
                        }
                    case ".rtf":
                        {
                            RichEditControl1.LoadDocument(filePath, DevExpress.XtraRichEdit.DocumentFormat.Rtf);
                            RichEditControl1.Visible = true;
                            break;
                        }
                    case ".doc" or ".docx" or ".odt" or ".ott" or ".oth":
                        {
                            try
                            {
                                // Draft mails skip the preview handler and load straight into the
                                // rich-edit control as RTF.
                                if (!isDraftMail)
                                {
                                    try
                                    {
                                        // Clearing the path and unloading before setting the new
                                        // path makes the host drop the previous preview first.
                                        PreviewHandlerHostControl1.FilePath = "";
                                        PreviewHandlerHostControl1.UnloadPreview();
                                        PreviewHandlerHostControl1.Visible = true;

                                        PreviewHandlerHostControl1.FilePath = filePath;
                                    }
                                    catch (Exception ex)
                                    {
                                        ex.Save();
                                    }
                                }
                                else
                                {
                                    RichEditControl1.LoadDocument(filePath, DevExpress.XtraRichEdit.DocumentFormat.Rtf);
                                    RichEditControl1.Visible = true;
                                }
                            }
                            catch (Exception ex)
                            {
                                ex.Save();
                                // Reached when the draft-mail RTF load throws; the load is retried
                                // without a format, leaving the format to the rich-edit control.
                                RichEditControl1.LoadDocument(filePath);
                                RichEditControl1.Visible = true;
                            }

                            break;
                        }
                    case ".ppt" or ".pptx" or ".pps" or ".ppsx" or ".pdf" or ".rm" or ".vsd" or".vsdx":
                        {
                            PreviewHandlerHostControl1.FilePath = "";
                            PreviewHandlerHostControl1.UnloadPreview();
                            PreviewHandlerHostControl1.Visible = true;

                            PreviewHandlerHostControl1.FilePath = filePath;

                            PictureEdit1.Visible = false;
                            RichEditControl1.Visible = false;
                            SpreadsheetControl1.Visible = false;
                            LayoutControlAppointment.Visible = false;

                            break;
                        }
                    // Text and source files such as .txt, .h and .cs also open in the spreadsheet
                    // control, together with the spreadsheet formats.
                    case ".xls" or ".xlsx" or ".csv" or ".ods" or ".xlsm" or ".xlsb" or ".ots" or ".txt" or ".h" or ".cs":
                        {
                            try
                            {
                                SpreadsheetControl1.LoadDocument(filePath);
                                SpreadsheetControl1.Visible = true;
                                PreviewHandlerHostControl1.Visible = false;
                                PictureEdit1.Visible = false;
                                RichEditControl1.Visible = false;
                                LayoutControlAppointment.Visible = false;
                            }
                            catch (Exception ex)
                            {
                                ex.Save();
                            }

                            break;
                        }
                }
            }
        }
        catch (Exception ex)
        {
            ex.Save();
        }
    }

    /// <summary>
    /// Shows the appointment layout and hides the other viewers before looking up the row, so an
    /// unknown EntryID leaves an empty appointment view.
    /// </summary>
    public async void LoadFromAppointment(string eid)
    {
        try
        {
            Unload();

            LayoutControlAppointment.Visible = true;
            RichEditControl1.Visible = false;
            SpreadsheetControl1.Visible = false;
            PreviewHandlerHostControl1.Visible = false;
            PictureEdit1.Visible = false;

            // The appointment's row of the loaded appointments goes to the timer, its subject to the subject box.
            var row = System.Linq.Enumerable.FirstOrDefault(Common.TblAppointments, r => r.EntryID == eid);
            if (row is null) return;
            // The row is handed to the timer before Activate so the timer starts with this
            // appointment's data.
            TimerControl1.TimerInfos = row;
            TextEditAppointmentSubject.Text = row.Subject;
            TimerControl1.Activate();
        }
        catch (Exception ex)
        {
            ex.Save();
        }
    }

    /// <summary>
    /// Returns false and clears the preview only when the control sits on a form that is neither a
    /// floating dock form nor the import form and is not the active form. No form, one of those two
    /// form types, or an exception all give true.
    /// </summary>
    private bool IsParentFormFocused()
    {
        try
        {
            var form = this.FindForm();

            if (!form.IsNull() && 
                !form.IsOfType(typeof(FloatForm)) &&
                !form.IsOfType(typeof(ElledexImportForm)) &&
                form != Form.ActiveForm)
            {
                Unload();
                return false;
            }

            return true;
        }
        catch (Exception ex)
        {
            ex.SaveIfDebugmodus();
        }

        return true;
    }

    /// <summary>
    /// Loads any non-web path into the Windows preview handler host and hides every other viewer,
    /// including the PDF viewer when one exists.
    /// </summary>
    private void LoadPreview(string filePath)
    {
        try
        {
            if (filePath.StartsWith(PräfixWeb))
                return;

            PreviewHandlerHostControl1.FilePath = "";
            PreviewHandlerHostControl1.UnloadPreview();
            PreviewHandlerHostControl1.Visible = true;

            // A .pptx file, matched without regard to case, is copied to a temporary file and the
            // copy is previewed instead of the original; File.Copy throws if that temporary file
            // already exists, which lands in the catch below.
            if (filePath.ToLower().EndsWith("pptx"))
            {
                var tempFile = Documents.GetTempFileName(filePath, false);
                System.IO.File.Copy(filePath, tempFile);
                PreviewHandlerHostControl1.FilePath = tempFile;
            }
            else
                PreviewHandlerHostControl1.FilePath = filePath;

            PictureEdit1.Visible = false;
            RichEditControl1.Visible = false;
            SpreadsheetControl1.Visible = false;
            LayoutControlAppointment.Visible = false;

            PdfViewer1.IfNotNull(pdf => pdf.Visible = false);
        }
        catch (Exception ex)
        {
            ex.Save();
        }
    }

    /// <summary>
    /// Hands the file to the picture control and shows it at once, without waiting for the
    /// asynchronous load.
    /// </summary>
    private void LoadImageFile(string filePath)
    {
        try
        {
            PictureEdit1.LoadAsync(filePath);
            ShowPictureEdit();
        }
        catch (Exception ex)
        {
        }
    }

    /// <summary>
    /// Navigates the current WebView2 core to the address and then makes the web view visible; with
    /// no core set, the navigate call throws and the error is saved.
    /// </summary>
    private async void LoadWebViewFile(string uri)
    {
        try
        {
            webViewCore.Navigate(uri);
            WebView21.Visible = true;
        }
        catch (Exception ex)
        {
            ex.Save();
        }
    }

    #endregion

}
