Imports System.IO
Imports Elledex.Transfer
Imports Xunit

Public Class TransferTests
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "elledex-transfer-" & Path.GetRandomFileName())

    ''' <summary>
    ''' Builds a task whose option file is named after "Angebot 17.docx" inside the temp folder. It
    ''' is filled with string, enum, Date and Integer values so that a save and load exercises each
    ''' kind.
    ''' </summary>
    Private Function NewTask() As TransDataTask
        Directory.CreateDirectory(folder)
        Dim task = (New TransDataTask()).CreateOptionFilePath("Angebot 17.docx", folder)
        task.OIContactID = "4711"
        task.TaskEntryType = TaskEntryType.Document
        task.TaskEntryDirection = TaskEntryDirectionType.Outgoing
        task.TaskEntryDate = New Date(2024, 3, 5, 10, 0, 0)
        task.Categories.Add("Angebot")
        task.ItemProprties.Add("SourceFilename", "C:\Daten\Angebot 17.docx")
        task.ItemProprties.Add("ActivityItem.CreationDate", New Date(2024, 3, 1))
        task.UserProprties.Add("Count", 3)
        Return task
    End Function

    <Fact>
    Public Sub TaskSavedAndLoadedBackKeepsItsProperties()
        Dim task = NewTask()
        task.Save()
        ' The option file takes the document's name with its extension replaced by .oitt, in the
        ' folder passed to CreateOptionFilePath.
        Assert.Equal(Path.Combine(folder, "Angebot 17.oitt"), task.OptionFilePath)

        Dim loaded = TransDataTask.Load(task.OptionFilePath)
        Assert.Equal("4711", loaded.OIContactID)
        Assert.Equal(TaskEntryType.Document, loaded.TaskEntryType)
        Assert.Equal(TaskEntryDirectionType.Outgoing, loaded.TaskEntryDirection)
        Assert.Equal(New Date(2024, 3, 5, 10, 0, 0), loaded.TaskEntryDate.Value)
        Assert.Equal(New List(Of String) From {"Angebot"}, loaded.Categories)
        Assert.Equal("C:\Daten\Angebot 17.docx", loaded.ItemProprties("SourceFilename").Value)
        Assert.Equal(New Date(2024, 3, 1), loaded.ItemProprties("ActivityItem.CreationDate").Value)
        Assert.Equal(3, loaded.UserProprties("Count").Value)
        ' Looking up a key that was never added returns Nothing rather than throwing.
        Assert.Null(loaded.ItemProprties("DestFilename"))

        loaded.Delete()
        Assert.False(File.Exists(task.OptionFilePath))
    End Sub

    <Fact>
    Public Sub ResponseIsWrittenUnderTheSameNameInTheResponseFolder()
        Dim task = NewTask()
        task.OptionResponseFolderPath = Path.Combine(folder, "response")
        ' The response folder is created here because SaveResponse is only given its path.
        Directory.CreateDirectory(task.OptionResponseFolderPath)
        task.ItemProprties.Add("DestFilename", "/Freigegebene Dokumente/Angebot 17.docx")
        task.SaveResponse()

        Dim response = TransDataTask.Load(Path.Combine(folder, "response", "Angebot 17.oitt"))
        Assert.Equal("/Freigegebene Dokumente/Angebot 17.docx", response.ItemProprties("DestFilename").Value)
        ' The loaded response has no response folder path, and the task's own file path is
        ' unchanged after SaveResponse.
        Assert.Null(response.OptionResponseFolderPath)
        Assert.Equal(Path.Combine(folder, "Angebot 17.oitt"), task.OptionFilePath)
    End Sub

    <Fact>
    Public Sub ResponseWithoutFolderIsRefused()
        ' If OptionResponseFolderPath is never set, SaveResponse throws ArgumentNullException.
        Assert.Throws(Of ArgumentNullException)(Sub() NewTask().SaveResponse())
    End Sub
End Class
