Imports System.IO
Imports Elledex.Core
Imports Elledex.Core.Items
Imports Elledex.Forms
Imports Elledex.Transfer

''' <summary>
''' Takes in the transfer files (TransDataTask, ".oitt") that other programs leave in the transfer
''' folder (TransDataTask.DefaultFolderPath, set here to the local "Transfer" folder). Each file fills
''' the activity with its OITaskID, or a new one, and adds its entry; the activity is shown when the
''' file asks for it (always for a new one) and saved otherwise. A copy goes back as the answer when the
''' file names a response folder, then the file is deleted. Started once by the start-up (GetInstance).
''' </summary>
Public NotInheritable Class TransferFileImporter

    Private Shared _instance As TransferFileImporter
    Private ReadOnly _watcher As FileSystemWatcher

    Private Sub New()
        TransDataTask.DefaultFolderPath = Common.GetLocalPath("Transfer")
        Directory.CreateDirectory(TransDataTask.DefaultFolderPath)
        _watcher = New FileSystemWatcher(TransDataTask.DefaultFolderPath, "*" & TransDataTask.FileExtension)
        AddHandler _watcher.Created, Sub(sender, e) ImportFile(e.FullPath)
        _watcher.EnableRaisingEvents = True
        ' Files left from before the start are taken in too.
        For Each filePath In Directory.GetFiles(TransDataTask.DefaultFolderPath, "*" & TransDataTask.FileExtension)
            ImportFile(filePath)
        Next
    End Sub

    Public Shared Function GetInstance() As TransferFileImporter
        Try
            If _instance Is Nothing Then _instance = New TransferFileImporter()
        Catch ex As Exception
            ex.Save("")
        End Try
        Return _instance
    End Function

    Private Shared Sub ImportFile(filePath As String)
        ' The writer may still hold the file: up to three tries, half a second apart.
        Dim data As TransDataTask = Nothing
        For i = 1 To 3
            Try
                data = TransDataTask.Load(filePath)
                Exit For
            Catch ex As Exception
                If i = 3 Then
                    ex.Save(filePath)
                    Return
                End If
                Threading.Thread.Sleep(500)
            End Try
        Next
        SynchronizationContextExtension.RunInUIThread(Common.MainForm, Sub() Import(data))
    End Sub

    Private Shared Sub Import(data As TransDataTask)
        Try
            Dim activity As ActivityItem = Nothing
            If data.OITaskID.IsNotEmpty Then
                Using uow = UnitOfWorkExtensions.CreateUnitOfWork()
                    Dim xpoActivity = XPOExtension.GetActivityByTaskID(uow, data.OITaskID)
                    If xpoActivity IsNot Nothing Then activity = XPOExtension.TryGetActivityItem(xpoActivity)
                End Using
            End If
            Dim isNew = activity Is Nothing
            If isNew Then activity = New ActivityItem
            ' A new activity gets the contact that the file names, when it is found.
            If isNew AndAlso data.OIContactID.IsNotEmpty Then
                activity.ContactItem = XPOExtension.TryGetContactItemByContactID(data.OIContactID).IfNull(activity.ContactItem)
            End If
            activity.FillDataFromTransDataTask(data)
            If data.TaskEntrySubject.IsNotEmpty OrElse data.TaskEntryText.IsNotEmpty OrElse data.TaskEntryFilePath.IsNotEmpty OrElse data.PhoneCallNumber.IsNotEmpty Then
                If Not data.TaskEntryDate.HasValue Then data.TaskEntryDate = Now
                activity.AddEntryFromTransDataTask(data)
            End If

            If isNew OrElse data.OptionShowTask Then
                FormConnector.GetInstance.ShowActivityForm(Nothing, activity)
            Else
                OutlookHelper.OutlookController.SaveActivityItem(activity)
            End If

            If data.OptionResponseFolderPath.IsNotEmpty Then data.SaveResponse()
            data.Delete()
        Catch ex As Exception
            ex.Show(data.OptionFilePath)
        End Try
    End Sub

End Class
