Imports System.IO
Imports System.Text.RegularExpressions
Imports DevExpress.Xpo
Imports Elledex.Postbuch.Items
Imports Microsoft.WindowsAPICodePack.Shell

''' <summary>
''' The file check of the "Prüfung" page: indexes the documents in the Elledex document folders
''' (FileInfoIndexed) and compares them with the files of the register entries: files found in both
''' (FileMatchingPathes), files missing in the activities (FileMissingInAcivities) and files of
''' entries missing in the file system (FileMissingInFileSystem). Runs on a worker thread in its own
''' unit of work; StepDone is raised once per file or entry checked.
''' </summary>
Public Class FileCheck

    Public Event StepDone()

    ''' <summary>
    ''' The document folders of the activity folders in the Outlook Elledex configuration.
    ''' </summary>
    Private Shared Function GetDocumentFolders() As List(Of String)
        Return OI.Config.Load.GetTaskFolders.Select(Function(x) x.DocPath).
            Where(Function(p) p.IsNotEmptyOrWhiteSpace AndAlso Directory.Exists(p)).
            Distinct(StringComparer.OrdinalIgnoreCase).ToList
    End Function

    Private Shared Sub DeleteAll(Of T)(uow As UnitOfWork)
        For Each item In New XPCollection(Of T)(uow).ToList
            uow.Delete(item)
        Next
    End Sub

    ''' <summary>
    ''' Indexes every file below the document folders. With clearBefore the indexed files and all
    ''' lists of the check are removed first; else files already indexed are kept as they are.
    ''' </summary>
    Public Sub IndexFiles(clearBefore As Boolean)
        Using uow As New UnitOfWork
            If clearBefore Then
                DeleteAll(Of FileInfoIndexed)(uow)
                DeleteAll(Of FileMatchingPathes)(uow)
                DeleteAll(Of FileMissingInAcivities)(uow)
                DeleteAll(Of FileMissingInFileSystem)(uow)
                uow.CommitChanges()
            End If
            Dim known As New HashSet(Of String)(uow.Query(Of FileInfoIndexed).ToList.Select(Function(x) x.FilePath), StringComparer.OrdinalIgnoreCase)
            Dim skippedFolders As List(Of String) = Nothing
            For Each folder In GetDocumentFolders()
                For Each file As ShellObject In ShellFileSystemFolder.FromFolderPath(folder).GetAllShellObjectsNew(skippedFolders)
                    Dim path = file.ParsingName
                    If known.Add(path) Then
                        Dim info As New FileInfo(path)
                        Dim indexed As New FileInfoIndexed(uow) With {
                            .FilePath = path,
                            .CreateDate = info.CreationTime,
                            .ChangeDate = info.LastWriteTime
                        }
                        ' Elledex writes its IDs into the document's keywords: T… the activity, A… the contact.
                        For Each id In If(file.FindElledexIDs(), "").Split(";"c).Select(Function(x) x.Trim)
                            If Regex.IsMatch(id, "^T\d+$") Then indexed.OITaskID = id
                            If Regex.IsMatch(id, "^A\d+$") Then indexed.OIContactID = id
                        Next
                        If known.Count Mod 100 = 0 Then uow.CommitChanges()
                    End If
                    RaiseEvent StepDone()
                Next
            Next
            uow.CommitChanges()
            If skippedFolders.IsNotNull AndAlso skippedFolders.Count > 0 Then
                WriteErrorLog(Nothing, False, "Nicht lesbare Ordner: " & String.Join(", ", skippedFolders))
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Compares the indexed files with the files of the register entries and fills the three lists
    ''' anew: an indexed file with an entry is consistent, one without an entry is missing in the
    ''' activities, and an entry whose file does not exist is missing in the file system.
    ''' </summary>
    Public Sub CheckPathes()
        Using uow As New UnitOfWork
            DeleteAll(Of FileMatchingPathes)(uow)
            DeleteAll(Of FileMissingInAcivities)(uow)
            DeleteAll(Of FileMissingInFileSystem)(uow)
            Dim entries = uow.Query(Of ActivityEntry).ToList
            Dim entryPaths As New HashSet(Of String)(entries.Where(Function(x) x.FilePath.IsNotEmptyOrWhiteSpace).Select(Function(x) x.FilePath), StringComparer.OrdinalIgnoreCase)
            For Each file In uow.Query(Of FileInfoIndexed).ToList
                If entryPaths.Contains(file.FilePath) Then
                    Dim match As New FileMatchingPathes(uow) With {.FilePath = file.FilePath, .OITaskID = file.OITaskID, .OIContactID = file.OIContactID,
                        .OIDocumentID = file.OIDocumentID, .CreateDate = file.CreateDate, .ChangeDate = file.ChangeDate}
                Else
                    Dim missing As New FileMissingInAcivities(uow) With {.FilePath = file.FilePath, .OITaskID = file.OITaskID, .OIContactID = file.OIContactID,
                        .OIDocumentID = file.OIDocumentID, .CreateDate = file.CreateDate, .ChangeDate = file.ChangeDate}
                End If
                RaiseEvent StepDone()
            Next
            For Each entry In entries
                If entry.FilePath.IsNotEmptyOrWhiteSpace Then AddIfMissingInFileSystem(uow, entry)
                RaiseEvent StepDone()
            Next
            uow.CommitChanges()
        End Using
    End Sub

    ''' <summary>
    ''' Checks the file of every register entry that names one, whatever was indexed, and lists the
    ''' entries whose file does not exist as missing in the file system.
    ''' </summary>
    Public Sub CheckFilesStark()
        Using uow As New UnitOfWork
            For Each entry In uow.Query(Of ActivityEntry).Where(Function(x) Not String.IsNullOrEmpty(x.FilePath)).ToList
                If uow.Query(Of FileMissingInFileSystem).Where(Function(x) x.FilePath = entry.FilePath).Count = 0 Then AddIfMissingInFileSystem(uow, entry)
                RaiseEvent StepDone()
            Next
            uow.CommitChanges()
        End Using
    End Sub

    ''' <summary>
    ''' Adds each file missing in the activities to the activity its keywords name (the OITaskID), as
    ''' a new activity entry of the type its extension gives. Each file is logged in "Elledex Postbuch
    ''' Recover Entries ….log" on the desktop; the lists are filled anew by the next check.
    ''' </summary>
    Public Sub RepairEntries()
        Dim log As New List(Of String)
        Using uow As New UnitOfWork
            For Each file In uow.Query(Of FileMissingInAcivities).ToList
                Dim taskID = file.OITaskID
                Dim entryID = If(taskID.IsEmptyOrWhiteSpace, Nothing, uow.Query(Of ActivityEntry).Where(Function(x) x.OITaskID = taskID AndAlso x.EntryID <> "").Select(Function(x) x.EntryID).FirstOrDefault)
                Dim mail = If(entryID.IsEmptyOrWhiteSpace, Nothing, OutlookController.GetRDOItem(entryID))
                If mail Is Nothing Then
                    log.Add("Kein Vorgang gefunden ({0}): {1}".FormatWith(taskID, file.FilePath))
                Else
                    Dim oiEntries = mail.GetOIActivityEntries
                    If Not oiEntries.Any(Function(x) String.Equals(x.FilePath, file.FilePath, StringComparison.OrdinalIgnoreCase)) Then
                        Dim type As OI.ActivityEntry.ActivityEntryType = OI.ActivityEntry.ActivityEntryType.Document
                        [Enum].TryParse(If(uow.GetActivityEntryTypeByFileExtension(Path.GetExtension(file.FilePath).TrimStart("."c).ToLower)?.Name, "").Replace("-", ""), True, type)
                        oiEntries.Add(New OI.ActivityEntry With {.CreationTime = Date.Now, .EntryDate = file.ChangeDate, .Type = type, .FilePath = file.FilePath,
                            .Subject = Path.GetFileName(file.FilePath), .User = Environment.UserName, .OIContactID = file.OIContactID})
                        mail.SetOIActivityEntries(oiEntries)
                        mail.Save()
                    End If
                    log.Add("Wiederhergestellt ({0}): {1}".FormatWith(taskID, file.FilePath))
                End If
                RaiseEvent StepDone()
            Next
        End Using
        IO.File.WriteAllLines(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop),
            "Elledex Postbuch Recover Entries {0:yyyy-MM-dd HH-mm-ss}.log".FormatWith(Date.Now)), log)
    End Sub

    ''' <summary>
    ''' Moves listed files to another root folder in the register and in the activities: asks for the
    ''' old and the new root; a path under the old root is changed to the same path under the new one
    ''' (a file missing in the file system), a file under the new root is found by its old path (a file
    ''' missing in the activities). Only where the file exists at the new path.
    ''' </summary>
    Public Sub ChangeEntries(entries As IEnumerable)
        Dim oldRoot = Interaction.InputBox("Alter Stammpfad (wird ersetzt):", "Stammpfade ändern").TrimEnd("\"c)
        If oldRoot.IsEmptyOrWhiteSpace Then Return
        Dim newRoot = Interaction.InputBox("Neuer Stammpfad:", "Stammpfade ändern").TrimEnd("\"c)
        If newRoot.IsEmptyOrWhiteSpace Then Return
        Using uow As New UnitOfWork
            For Each item As Object In entries
                Dim filePath As String = item.FilePath
                Dim oldPath As String = Nothing, newPath As String = Nothing
                If filePath.StartsWith(oldRoot & "\", StringComparison.OrdinalIgnoreCase) Then
                    oldPath = filePath
                    newPath = newRoot & filePath.Substring(oldRoot.Length)
                ElseIf filePath.StartsWith(newRoot & "\", StringComparison.OrdinalIgnoreCase) Then
                    oldPath = oldRoot & filePath.Substring(newRoot.Length)
                    newPath = filePath
                End If
                If newPath IsNot Nothing AndAlso File.Exists(newPath) Then ChangeFilePath(uow, oldPath, newPath)
                RaiseEvent StepDone()
            Next
            uow.CommitChanges()
        End Using
    End Sub

    Private Shared Sub ChangeFilePath(uow As UnitOfWork, oldPath As String, newPath As String)
        For Each entry In uow.Query(Of ActivityEntry).Where(Function(x) x.FilePath = oldPath).ToList
            entry.FilePath = newPath
            Dim mail = If(entry.EntryID.IsEmptyOrWhiteSpace, Nothing, OutlookController.GetRDOItem(entry.EntryID))
            If mail Is Nothing Then Continue For
            Dim oiEntries = mail.GetOIActivityEntries
            Dim changed = False
            For Each oiEntry In oiEntries.Where(Function(x) String.Equals(x.FilePath, oldPath, StringComparison.OrdinalIgnoreCase))
                oiEntry.FilePath = newPath
                changed = True
            Next
            If changed Then
                mail.SetOIActivityEntries(oiEntries)
                mail.Save()
            End If
        Next
    End Sub

    Private Shared Sub AddIfMissingInFileSystem(uow As UnitOfWork, entry As ActivityEntry)
        If File.Exists(entry.FilePath) Then Return
        Dim missing As New FileMissingInFileSystem(uow) With {.FilePath = entry.FilePath, .OITaskID = entry.OITaskID, .OIContactID = entry.ContactInfo?.OIContactID,
            .CreateDate = entry.CreateDate, .ChangeDate = entry.EntryDate}
    End Sub

End Class
