' Shows a preview of an activity entry or a file by choosing one of five hosted viewers: rich text
' editor, picture box, PDF viewer, spreadsheet, or shell preview handler host.
' LoadFromActivityEntry either renders the entry's own text or hands its path to LoadFromFile,
' which dispatches on the file extension and the user's preview settings. Each Load method fills
' its viewer and then calls the matching Show method, which makes that viewer the only visible one
' and unloads the preview handler host. FilePath records the loaded file so the same path is not
' loaded twice, and Unload clears it.
Imports DevExpress.Pdf
Imports System.IO

Public Class PreviewControl

    ''' <summary>
    ''' Path of the currently loaded file. LoadFromFile compares against it to skip reloading, and
    ''' Unload always resets it to empty.
    ''' </summary>
    Public Property FilePath As String

#Region "Public"
    ''' <summary>
    ''' Lädt den Preview aus dem angegebenen Aktivitäts-Eintrag (Datei oder Text des Eintrags)
    ''' </summary>
    Public Sub LoadFromActivityEntry(entry As Items.ActivityEntry)
        Try
            ' A null entry just clears the preview.
            If entry.IsNull Then Unload : Exit Sub
            Dim documentPath = entry.FilePath
            ' Entries without a path, or whose entry type has no file extension, are rendered from
            ' their text. Text beginning with "{\rtf" is treated as RTF, and anything else,
            ' including empty text, as plain text.
            If documentPath.IsEmpty OrElse entry.EntryType.FileExtension.IsEmptyOrWhiteSpace Then
                Unload()
                If entry.EntryText.IsNotEmpty AndAlso entry.EntryText.StartsWith("{\rtf") Then
                    LoadFromRTF(entry.EntryText)
                Else LoadFromPlainText(entry.EntryText)
                End If
            Else LoadFromFile(documentPath)
            End If
        Catch ex As Exception
            ex.Show()
            ' After any failure the error is shown and the viewers are reset to the empty rich
            ' edit state.
            Unload()
        End Try
    End Sub
    ''' <summary>
    ''' Lädt den Preview aus der angegebenen Datei
    ''' </summary>
    Public Sub LoadFromFile(documentPath As String)
        Try
            'Nicht neu Laden, wenn Datei bereits geladen ist!
            If FilePath = documentPath Then Exit Sub
            ' Unload empties FilePath, so an empty or nonexistent path ends with a blank rich edit
            ' view and no remembered file.
            Unload()
            If documentPath.IsEmpty Then Exit Sub
            If Not System.IO.File.Exists(documentPath) Then Exit Sub
            ' FilePath is set before dispatching, so a path whose loading fails is still not
            ' reloaded on the next call with the same path.
            FilePath = documentPath
            ' Normalizes the extension, for example "Report.PDF" gives ".PDF", then "pdf".
            Dim ext = System.IO.Path.GetExtension(documentPath).ToLower.Replace(".", "")
            Select Case ext
                ' Outlook messages are converted to HTML and shown in the rich edit control.
                Case "msg" : LoadFromHtml(OutlookController.GetHtmlFromMSG(documentPath))
                ' For Excel, Word and PDF files, the user configuration chooses between the system
                ' preview handler and the built-in viewer. Unlisted extensions always go to the
                ' preview handler.
                Case "xls", "xlsx", "xltx", "xlsm", "xltm" : If OI.Config.UserConfig.PreviewExcel = Configuration.UserConfig.PreviewSettings.PreviewHandler Then LoadPreview(documentPath) Else LoadExcelFile(documentPath)
                Case "docx", "doc" : If OI.Config.UserConfig.PreviewWord = Configuration.UserConfig.PreviewSettings.PreviewHandler Then LoadPreview(documentPath) Else LoadFileInRichEdit(documentPath)
                Case "htm", "html", "mht", "txt", "rtf" : LoadFileInRichEdit(documentPath)
                Case "tif", "tiff", "jpg", "png", "bmp", "gif", "jpeg" : LoadImageFile(documentPath)
                Case "pdf" : If OI.Config.UserConfig.PreviewPDF = Configuration.UserConfig.PreviewSettings.PreviewHandler Then LoadPreview(documentPath) Else LoadPdfFile(documentPath)
                Case Else
                    LoadPreview(documentPath)
            End Select
        Catch ex As Exception
            ex.Show()
        End Try
    End Sub
    Private Sub LoadPreview(documentPath As String)
        Try
            ' The host is emptied and unloaded before the new path is assigned, and all other
            ' viewers are then hidden.
            PreviewHandlerHostControl1.FilePath = ""
            PreviewHandlerHostControl1.UnloadPreview()
            PreviewHandlerHostControl1.Visible = True
            PreviewHandlerHostControl1.FilePath = documentPath
            PictureEdit1.Visible = False
            RichEditControl1.Visible = False
            PdfViewer1.Visible = False
            SpreadsheetControl1.Visible = False
        Catch ex As Exception
            ex.Show()
        End Try
    End Sub
    Private Sub LoadImageFile(documentPath As String)
        Try
            ' LoadAsync loads in the background, so the picture box may become visible before the
            ' image has arrived.
            PictureEdit1.LoadAsync(documentPath)
            ShowPictureEdit()
        Catch ex As Exception
            ex.Show()
        End Try
    End Sub
    Private Sub LoadFileInRichEdit(documentPath As String)
        Try
            ' If the rich edit control cannot load the file, any exception falls back to the
            ' system preview handler. Both catch branches do the same thing.
            RichEditControl1.LoadDocument(documentPath)
            ShowRichEdit()
        Catch ex As InvalidOperationException
            LoadPreview(documentPath)
        Catch ex As Exception
            LoadPreview(documentPath)
        End Try
    End Sub
    Private Sub LoadFromPlainText(txt As String)
        Try
            RichEditControl1.Text = txt
            ShowRichEdit()
        Catch ex As Exception
            ex.Show()
        End Try
    End Sub
    Private Sub LoadFromHtml(html As String)
        Try
            RichEditControl1.HtmlText = html
            ShowRichEdit()
        Catch ex As Exception
            ex.Show()
        End Try
    End Sub
    Private Sub LoadFromRTF(rtf As String)
        Try
            RichEditControl1.RtfText = rtf
            ShowRichEdit()
        Catch ex As Exception
            ex.Show()
        End Try
    End Sub
    ''' <summary>
    ''' Also serves as the default empty state used by Unload. Errors while switching viewers are
    ''' ignored.
    ''' </summary>
    Private Sub ShowRichEdit()
        Try
            RichEditControl1.Visible = True
            PreviewHandlerHostControl1.FilePath = ""
            PreviewHandlerHostControl1.UnloadPreview()
            PreviewHandlerHostControl1.Visible = False
            PictureEdit1.Visible = False
            PdfViewer1.Visible = False
            SpreadsheetControl1.Visible = False
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ShowPictureEdit()
        Try
            PictureEdit1.Visible = True
            RichEditControl1.Visible = False
            PreviewHandlerHostControl1.FilePath = ""
            PreviewHandlerHostControl1.UnloadPreview()
            PreviewHandlerHostControl1.Visible = False
            PdfViewer1.Visible = False
            SpreadsheetControl1.Visible = False

        Catch ex As Exception

        End Try
    End Sub
    Private Sub ShowPdfViewer()
        Try
            PdfViewer1.Visible = True
            RichEditControl1.Visible = False
            PreviewHandlerHostControl1.FilePath = ""
            PreviewHandlerHostControl1.UnloadPreview()
            PreviewHandlerHostControl1.Visible = False
            PictureEdit1.Visible = False
            SpreadsheetControl1.Visible = False

        Catch ex As Exception

        End Try
    End Sub
    Private Sub ShowSpreadsheetControl()
        Try
            SpreadsheetControl1.Visible = True
            RichEditControl1.Visible = False
            PreviewHandlerHostControl1.FilePath = ""
            PreviewHandlerHostControl1.UnloadPreview()
            PreviewHandlerHostControl1.Visible = False
            PictureEdit1.Visible = False
            PdfViewer1.Visible = False

        Catch ex As Exception

        End Try
    End Sub
    Public Sub Unload()
        Try
            ' Text is reset only when present. A failed reset is saved rather than shown, so
            ' Unload never displays an error.
            If RichEditControl1.Text.IsNotEmpty Then
                Try
                    RichEditControl1.ResetText()
                Catch ex As Exception
                    ex.Save()
                End Try
            End If
            ShowRichEdit()
        Catch ex As Exception
            ex.Save()
        Finally
            ' Runs even if resetting fails, so FilePath is always empty afterwards.
            FilePath = ""
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' The rich edit control is disposed explicitly together with this control, and errors are
    ''' ignored.
    ''' </summary>
    Private Sub PreviewControl_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        Try
            RichEditControl1.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LoadPdfFile(documentPath As String)
        Try
            Try
                ' The previous PDF is closed first. The file is then opened with
                ' PdfDocumentProcessor only to read its metadata. The viewer loads it only when
                ' Creator is missing or does not contain "DPE Build".
                PdfViewer1.CloseDocument()

                Using proc = New PdfDocumentProcessor()
                    proc.LoadDocument(documentPath)
                    If proc.IsNotNull Then
                        If proc.Document.IsNotNull Then
                            If proc.Document.Creator.IsNull OrElse Not proc.Document.Creator.Contains("DPE Build") Then
                                PdfViewer1.LoadDocument(documentPath)
                            End If
                        End If
                    End If

                End Using
            Catch ex As Exception
                ex.Show()
            End Try

        Catch ex As Exception
            ex.Save()
        Finally
            ' Shows the PDF viewer whether loading succeeded, was skipped because of the Creator
            ' check, or failed, so a blank viewer is possible.
            ShowPdfViewer()
        End Try
    End Sub
    Private Sub LoadExcelFile(documentPath As String)
        Try
            Try
                ' If LoadDocument returns False or throws, the file is handed to the preview
                ' handler instead.
                Dim res = SpreadsheetControl1.LoadDocument(documentPath)
                If res Then
                    ShowSpreadsheetControl()
                Else LoadPreview(documentPath)
                End If
            Catch ex As Exception
                LoadPreview(documentPath)
            End Try

        Catch ex As Exception
            ex.Save()
        End Try
    End Sub


End Class
