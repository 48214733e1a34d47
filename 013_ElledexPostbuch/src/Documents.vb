' Converts Word and Excel files into plain text or into HTML or .docx copies by driving Office
' through COM interop, writing each result into the user's InternetCache folder. The path helpers
' build the target name. Each conversion opens the source read-only, saves it in the target
' format, and then closes and releases the document, workbook and application in Finally blocks.
' Shared Word and Excel instances let text extraction reuse one application when closeApp is
' False, and CloseApps later quits both. Any failure is caught and yields an empty string.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports System.IO
Imports Elledex.Dictionaries
Imports PGK.Extensions
Imports PGK.Extensions.Windows.Forms
Imports System.Text
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Word
Imports Word = Microsoft.Office.Interop.Word
Imports paths = Elledex.Postbuch.Paths

Public Class Documents

    ''' <summary>
    ''' Shared by every Word call in this class and kept between calls unless a method quits it.
    ''' </summary>
    Private Shared wordApp As Word.Application
    Private Shared excelApp As Excel.Application
    ''' <summary>
    ''' Stays 0 until the first Word-to-HTML conversion stores the major version; from then on it
    ''' decides whether that conversion writes HTML or .docx.
    ''' </summary>
    Private Shared wordVersion As Object = 0

    ''' <summary>
    ''' Builds the temp text path from the source file name placed in InternetCache, or returns ""
    ''' if building it throws.
    ''' </summary>
    Private Shared Function GetTXTPath(filePath As String) As String
        Try
            Dim fileName As String = Path.GetFileName(filePath)
            filePath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache), fileName)
            filePath = Path.ChangeExtension(filePath, "txt")
            ' With a cache folder of 40 characters, dif = 215 - 40 - 6 = 169, so the rebuilt path
            ' is 40 + 1 + 169 + 4 = 214 characters.
            If filePath.Length > 215 Then
                Dim dif As Integer = 215 - Environment.GetFolderPath(Environment.SpecialFolder.InternetCache).Length - 6
                fileName = Path.GetFileNameWithoutExtension(filePath)
                ' Because the full path was over 215, the name without extension has at least 211
                ' minus the folder length characters, so cutting to dif stays in range.
                fileName = fileName.Substring(0, dif)
                fileName = Path.ChangeExtension(fileName, "txt")
                filePath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache), fileName)
            End If
            Return filePath
        Catch ex As Exception
        End Try
        Return ""
    End Function
    ''' <summary>
    ''' Saves the Word file as Unicode text in the cache, reads that text back trimmed, and deletes
    ''' the temp file; returns "" when the path is empty or any step fails.
    ''' </summary>
    Public Shared Function GetTXTFromWordDokument(filePath As String, Optional closeApp As Boolean = True) As String
        Dim txtPath = GetTXTPath(filePath)
        Dim txtFile As New FileInfo(txtPath)
        Dim wordFile As New FileInfo(filePath)
        Dim wordDocument As Document

        Try
            If txtPath.IsEmpty Then
                Return String.Empty
            End If

            ' Removes any earlier copy so the text read below can only come from this conversion.
            If txtFile.Exists Then txtFile.Delete()

            ' Reuses an instance kept from an earlier call with closeApp False instead of starting
            ' Word again.
            If wordApp.IsNull Then
                wordApp = New Word.Application
            End If


            wordApp.Visible = False
            wordApp.DisplayAlerts = WdAlertLevel.wdAlertsNone
            wordApp.WindowState = WdWindowState.wdWindowStateMinimize

            wordDocument = wordApp.Documents.Open(filePath, [ReadOnly]:=True, PasswordDocument:="x", Visible:=False)

            wordDocument.SaveAs(txtPath, WdSaveFormat.wdFormatUnicodeText)
            wordDocument.Close(False)

            ' The return value is read before Finally runs, so deleting the temp file afterwards
            ' does not affect it.
            Return System.IO.File.ReadAllText(txtPath, Encoding.Default).IfEmpty("").Trim

        Catch ex As Exception
        Finally
            Try
                ' FileInfo caches its state from construction, so Refresh is needed to see the
                ' file that SaveAs created.
                txtFile.Refresh()
                If txtFile.Exists Then txtFile.Delete()
            Catch
            End Try
            Try
                ' Covers the case where opening succeeded but saving threw, so the document still
                ' gets closed and released.
                If wordDocument.IsNotNull Then
                    wordDocument.Close()
                    wordDocument.ReleaseComObject
                End If
            Catch
            End Try
            Try
                ' With closeApp False the shared instance stays open for the next call and must
                ' later be ended through CloseApps.
                If wordApp.IsNotNull AndAlso closeApp Then
                    wordApp.Quit()
                    wordApp.ReleaseComObject
                End If
            Catch ex As Exception
                ex.Save("")
            End Try

        End Try
        Return ""
    End Function
    ''' <summary>
    ''' Excel counterpart of the Word text extraction: saves the workbook as Unicode text, returns
    ''' the raw text without trimming, and cleans up in Finally.
    ''' </summary>
    Public Shared Function GetTXTFromExcelDokument(filePath As String, Optional closeApp As Boolean = True) As String
        Dim txtPath = GetTXTPath(filePath)
        Dim txtFile As New FileInfo(txtPath)
        Dim excelFile As New FileInfo(filePath)
        Dim myLocalWorkBook As Excel.Workbook
        Dim myLocalWorkBooks As Excel.Workbooks

        Try
            If txtPath.IsEmpty Then
                Return String.Empty
            End If

            If txtFile.Exists Then txtFile.Delete()

            If excelApp.IsNull Then
                excelApp = New Excel.Application
            End If

            excelApp.Visible = False
            excelApp.DisplayAlerts = False
            excelApp.WindowState = Excel.XlWindowState.xlMinimized

            myLocalWorkBooks = excelApp.Workbooks
            myLocalWorkBook = myLocalWorkBooks.Open(filePath,
                                                    [ReadOnly]:=True,
                                                    Password:="x")


            myLocalWorkBook.SaveAs(txtPath, AccessMode:=Excel.XlSaveAsAccessMode.xlNoChange, FileFormat:=Excel.XlFileFormat.xlUnicodeText)
            myLocalWorkBook.Close(SaveChanges:=False)
            Return File.ReadAllText(txtPath, Encoding.Default)

        Catch ex As Exception
        Finally
            Try
                ' Closing runs on a background task and is waited on for at most one second, so a
                ' slow Close delays this method by no more than that.
                System.Threading.Tasks.Task.Factory.StartNew(Sub()
                                                                 Try
                                                                     If myLocalWorkBook.IsNotNull Then
                                                                         myLocalWorkBook.Close(SaveChanges:=False)
                                                                         myLocalWorkBook.ReleaseComObject
                                                                     End If
                                                                 Catch
                                                                 End Try
                                                             End Sub).Wait(1000)
            Catch

            End Try
            Try
                If excelApp.IsNotNull Then
                    ' The Workbooks collection is closed even when closeApp is False; only Quit
                    ' depends on the flag.
                    myLocalWorkBooks.Close()
                    If closeApp Then excelApp.Quit()
                End If

            Catch
            Finally
                ' These releases sit in Finally so they run even when closing or quitting throws.
                myLocalWorkBook.ReleaseComObject
                myLocalWorkBooks.ReleaseComObject
                If closeApp Then excelApp.ReleaseComObject
            End Try
            Try
                txtFile.Refresh()
                If txtFile.Exists Then txtFile.Delete()
            Catch
            End Try

        End Try

        Return ""
    End Function
    ''' <summary>
    ''' Ends both shared instances; the releases are in Finally so they run even if Quit throws.
    ''' </summary>
    Public Shared Sub CloseApps()
        Try
            excelApp?.Quit()
        Catch ex As Exception
        Finally
            excelApp.ReleaseComObject
        End Try

        Try
            wordApp?.Quit()
        Catch ex As Exception
        Finally
            wordApp.ReleaseComObject
        End Try
    End Sub
    ''' <summary>
    ''' Same naming as GetTXTPath with an .html extension; a 40-character cache folder gives 40 + 1
    ''' + 169 + 5 = 215 characters.
    ''' </summary>
    Private Shared Function GetHtmlPath(filePath As String) As String
        Try
            Dim fileName As String = Path.GetFileName(filePath)
            filePath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache), fileName)
            filePath = Path.ChangeExtension(filePath, "html")
            If filePath.Length > 215 Then
                Dim dif As Integer = 215 - Environment.GetFolderPath(Environment.SpecialFolder.InternetCache).Length - 6
                fileName = Path.GetFileNameWithoutExtension(filePath)
                fileName = fileName.Substring(0, dif)
                fileName = Path.ChangeExtension(fileName, "html")
                filePath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache), fileName)
            End If
            Return filePath
        Catch ex As Exception
        End Try
        Return ""
    End Function
    ''' <summary>
    ''' Returns the path of an HTML or .docx copy of the Word file, reusing the existing copy when
    ''' its write time matches the source.
    ''' </summary>
    Public Shared Function ConvertWordToHtml(filePath As String) As String
        Dim htmlPath As String = GetHtmlPath(filePath)
        Dim htmlFile As New FileInfo(htmlPath)
        Dim wordFile As New FileInfo(filePath)
        Dim wordDocument As Document
        Try
            If htmlPath.IsEmpty Then
                Return htmlPath
            End If

            ' Once a stored major version above 11 is known, the copy is written as .docx instead
            ' of HTML.
            If wordVersion > 11 Then
                htmlPath = Path.ChangeExtension(htmlPath, "docx")
                htmlFile = New FileInfo(htmlPath)
            End If

            ' The Finally block stamps each output with the source's write time, so equal times
            ' mean the source has not changed since the last conversion.
            If htmlFile.Exists AndAlso htmlFile.LastWriteTime = wordFile.LastWriteTime Then
                Return htmlPath
            End If

            htmlFile.Delete()

            If wordApp.IsNull Then
                wordApp = New Word.Application
            End If

            wordDocument = wordApp.Documents.Open(filePath,
                                                  [ReadOnly]:=True)

            If wordVersion = 0 Then
                ' A version string such as "16.0" is stored as "16", which later compares as
                ' greater than 11.
                wordVersion = wordApp.Version.Substring(0, 2)
            End If

            ' The output format follows the extension chosen above, so the path name and the saved
            ' format always match.
            If (htmlFile.Extension = ".docx") Then
                wordDocument.SaveAs(htmlPath, WdSaveFormat.wdFormatDocumentDefault)
            Else
                wordDocument.SaveAs(htmlPath, WdSaveFormat.wdFormatHTML)
            End If
            Return htmlPath
        Catch ex As Exception
        Finally
            Try
                htmlFile.Refresh()
                ' This stamp is what lets the write-time check above skip later conversions.
                If htmlFile.Exists Then htmlFile.LastWriteTime = wordFile.LastWriteTime
            Catch
            End Try
            Try
                If wordDocument.IsNotNull Then
                    wordDocument.Close()
                    wordDocument.ReleaseComObject
                End If
            Catch
            End Try
            Try
                ' Unlike text extraction, this always quits the shared Word instance after
                ' converting.
                If wordApp.IsNotNull Then
                    wordApp.Quit()
                    wordApp.ReleaseComObject
                End If
            Catch ex As Exception
                ex.Save("")
            End Try

        End Try
        Return ""
    End Function
    ''' <summary>
    ''' Saves the workbook as HTML in the cache and returns that path; like the Word version, it
    ''' skips the work when the existing copy's write time matches the source.
    ''' </summary>
    Public Shared Function ConvertExcelToHtml(filePath As String) As String
        Dim htmlPath As String = GetHtmlPath(filePath)
        Dim htmlFile As New FileInfo(htmlPath)
        Dim excelFile As New FileInfo(filePath)
        Dim myLocalWorkBook As Excel.Workbook
        ' This local variable hides the shared field, so each call starts and quits its own Excel
        ' instance.
        Dim excelApp As Excel.Application
        Dim myLocalWorkBooks As Excel.Workbooks
        Try
            If htmlPath.IsEmpty Then
                Return htmlPath
            End If

            If htmlFile.Exists AndAlso htmlFile.LastWriteTime = excelFile.LastWriteTime Then
                Return htmlPath
            End If

            htmlFile.Delete()

            excelApp = New Excel.Application
            myLocalWorkBooks = excelApp.Workbooks
            myLocalWorkBook = myLocalWorkBooks.Open(filePath,
                                                    [ReadOnly]:=True
                                                    )


            myLocalWorkBook.SaveAs(htmlPath, FileFormat:=Excel.XlFileFormat.xlHtml)
            Return htmlPath


        Catch ex As Exception
        Finally
            Try
                System.Threading.Tasks.Task.Factory.StartNew(Sub()
                                                                 Try
                                                                     If myLocalWorkBook.IsNotNull Then
                                                                         myLocalWorkBook.Close(SaveChanges:=2)
                                                                         myLocalWorkBook.ReleaseComObject
                                                                     End If
                                                                 Catch
                                                                 End Try
                                                             End Sub).Wait(1000)
            Catch
            End Try
            Try
                If excelApp.IsNotNull Then
                    myLocalWorkBooks.Close()
                    excelApp.Quit()
                End If
            Catch ex As Exception
            Finally
                myLocalWorkBook.ReleaseComObject
                myLocalWorkBooks.ReleaseComObject
                excelApp.ReleaseComObject
            End Try
            Try
                htmlFile.Refresh()
                ' Stamps the source's write time so the check near the start can reuse this copy
                ' on later calls.
                If htmlFile.Exists Then htmlFile.LastWriteTime = excelFile.LastWriteTime
            Catch
            End Try

        End Try
        Return ""
    End Function
End Class
