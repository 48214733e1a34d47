Imports System.IO
Imports Elledex.Core
Imports Elledex.Core.Items
Imports Elledex.Forms

''' <summary>
''' Watches the file import folders of the global configuration (Config.FileImportFolders, set in the
''' configuration program). A file that lands in one is offered as a document entry for an activity,
''' through the same path as a document passed on the command line ("/safs"): the user picks the
''' activity and the file is moved there. Started once by the start-up (GetInstance).
''' </summary>
Public NotInheritable Class FileImporter

    Private Shared _instance As FileImporter
    Private ReadOnly _watchers As New List(Of FileSystemWatcher)

    Private Sub New()
        For Each folder In If(Common.OIConfig.FileImportFolders, New String() {}).Where(Function(x) x.IsNotEmptyOrWhiteSpace AndAlso Directory.Exists(x.Trim()))
            Dim watcher As New FileSystemWatcher(folder.Trim())
            AddHandler watcher.Created, Sub(sender, e) OfferFile(e.FullPath)
            watcher.EnableRaisingEvents = True
            _watchers.Add(watcher)
        Next
    End Sub

    Public Shared Function GetInstance() As FileImporter
        Try
            If _instance Is Nothing Then _instance = New FileImporter()
        Catch ex As Exception
            ex.Save("")
        End Try
        Return _instance
    End Function

    Private Shared Sub OfferFile(filePath As String)
        Try
            If Directory.Exists(filePath) Then Return
            ' Waits until the writer has let go of the file, at most ten seconds.
            For i = 1 To 20
                Try
                    Using File.Open(filePath, FileMode.Open, FileAccess.Read, FileShare.None)
                    End Using
                    Exit For
                Catch ex As IOException
                    Threading.Thread.Sleep(500)
                End Try
            Next
            SynchronizationContextExtension.RunInUIThread(Common.MainForm, Sub() AddToActivity(filePath))
        Catch ex As Exception
            ex.Save(filePath)
        End Try
    End Sub

    Private Shared Sub AddToActivity(filePath As String)
        Dim entry As New ActivityEntry
        With entry
            .Subject = Path.GetFileNameWithoutExtension(filePath)
            .FilePath = filePath
            .EntryDate = Now
            .User = Common.Benutzer
            .Direction = ActivityEntry.ActivityEntryDirectionType.Incoming
            Select Case Path.GetExtension(filePath).ToLower()
                Case ".pdf"
                    .Type = ActivityEntry.ActivityEntryType.Pdf
                Case ".doc", ".docx"
                    .Type = ActivityEntry.ActivityEntryType.Word
                Case ".xls", ".xlsx"
                    .Type = ActivityEntry.ActivityEntryType.Excel
                Case Else
                    .Type = ActivityEntry.ActivityEntryType.Document
            End Select
        End With
        FormConnector.GetInstance.AddEntryToActivity(entry, False, True, Nothing, Nothing, True, Nothing)
    End Sub

End Class
