Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports DevExpress.Xpo
Imports Elledex.Postbuch
Imports Elledex.Postbuch.Items
Imports Microsoft.Win32
Imports Xunit

' 013's tests, through the program's own start, main window and file check.

''' <summary>
''' The register in an SQLite file named by the connection string in HKCU, as the program finds it.
''' </summary>
<Collection("XpoDefault")>
Public Class PostbuchTests
    Implements IDisposable

    Private ReadOnly folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "elledex-postbuch-" & Path.GetRandomFileName())).FullName
    Private ReadOnly oldConnection As Object

    Public Sub New()
        Using key = Registry.CurrentUser.CreateSubKey("Software\Elledex Postbuch")
            oldConnection = key.GetValue("ConnectionString")
            key.SetValue("ConnectionString", "XpoProvider=SQLite;Data Source=" & Path.Combine(folder, "postbuch.db"))
        End Using
        Assert.True(CBool(New Initialization().Start(True)))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Using key = Registry.CurrentUser.CreateSubKey("Software\Elledex Postbuch")
            If oldConnection Is Nothing Then key.DeleteValue("ConnectionString", False) Else key.SetValue("ConnectionString", oldConnection)
        End Using
        XpoDefault.DataLayer = Nothing
    End Sub

    <Fact>
    Public Sub StartCreatesTheSchemaWithItsSeedRowsOnce()
        Assert.True(CBool(New Initialization().Start(True)))
        Using uow As New UnitOfWork
            Assert.Equal(13, uow.Query(Of ActivityEntryType).Count())
            Assert.NotNull(uow.GetActivityEntryType(OI.ActivityEntry.ActivityEntryType.Email))
            Assert.NotNull(uow.GetActivityEntryType(OI.ActivityEntry.ActivityEntryType.Pdf).Icon)
            Assert.Equal(6, uow.Query(Of MailingType).Count())
            Assert.Equal(2, uow.Query(Of SpecialFeature).Count())
            Assert.Equal(1, uow.Query(Of Items.Configuration).Count())
            Assert.Equal(5, uow.GetConfiguration.RefreshInterval)
        End Using
    End Sub

    <Fact>
    Public Sub LicenceCheckRefusesACodeMadeUpHere()
        Dim config As New OI.Config With {.LizenzName = "Testkunde GmbH", .LizenzCode = "2412345678-1234567-1-2-3-4-5-99730"}
        Assert.False(config.LC())
        config.LizenzCode = ""
        Assert.False(config.LC())
    End Sub

    ''' <summary>
    ''' Runs action on the first open form of type T as soon as it is shown (a dialog of the job).
    ''' </summary>
    Private Shared Sub WhenShown(Of T As Form)(action As Action(Of T))
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim form = System.Windows.Forms.Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Visible)
                                   If form Is Nothing Then Return
                                   timer.Stop()
                                   action(form)
                               End Sub
        timer.Start()
    End Sub

    Private Shared Sub Invoke(form As MainForm, method As String)
        GetType(MainForm).GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, {Nothing, Nothing})
    End Sub

    <Fact>
    Public Sub EntriesAreCreatedProtectedAndDeletedThroughMainForm()
        ' MainForm reads the Outlook Elledex configuration when it is made (the report path).
        OutlookController.OIConfig = New OI.Config()
        Using form As New MainForm
            ' What MainForm_Load reads after the licence check: the Outlook Elledex configuration.
            form.configOI = New OI.Config()
            WhenShown(Of EntryForm)(Sub(f)
                                        f.cboSubject.Text = "Brief an Müller"
                                        f.DialogResult = DialogResult.OK
                                    End Sub)
            Invoke(form, "BarButtonItemCreateEntry_ItemClick")
            Using uow As New UnitOfWork
                Dim entry = uow.Query(Of Items.ActivityEntry).Single()
                Assert.Equal("Brief an Müller", entry.Subject)
                Assert.Equal("Post", entry.EntryType.Name)
                Assert.StartsWith(Date.Today.Year & "-", entry.EntryIDNumber)
            End Using

            form.GridView1.SelectRow(0)
            Invoke(form, "BarButtonItemSetToProtected_ItemClick")
            Using uow As New UnitOfWork
                Assert.True(uow.Query(Of Items.ActivityEntry).Single().IsProtected)
            End Using

            ' A protected entry is not deleted: the question is answered Yes, the note on the protected
            ' entry closed, and the whole batch is dropped.
            Dim answer As New Timer With {.Interval = 100}
            AddHandler answer.Tick, Sub()
                                        For Each f In System.Windows.Forms.Application.OpenForms.OfType(Of Form).Where(Function(x) x.Visible AndAlso x IsNot form).ToList
                                            f.DialogResult = DialogResult.Yes
                                        Next
                                    End Sub
            answer.Start()
            GetType(MainForm).GetMethod("DeleteEntries", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, Nothing)
            answer.Stop()
            Using uow As New UnitOfWork
                Assert.Equal(1, uow.Query(Of Items.ActivityEntry).Count())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub TheIndexerImportsTheEntriesOfAnActivity()
        ' An activity in the stand-in mail store: its OITaskID, an index field and one entry in "OIActivityEntries".
        Dim session = OutlookExtension.RDOSession
        Dim folder = session.GetDefaultFolder(Redemption.rdoDefaultFolders.olFolderTasks)
        Dim taskID = "T" & Date.Now.Ticks
        Dim item = folder.Items.Add()
        item.Subject = "Bauantrag Müller"
        item.UserProperties.Add("OITaskID", Redemption.rdoUserPropertyType.olText).Value = taskID
        item.UserProperties.Add("Index1", Redemption.rdoUserPropertyType.olText).Value = "Akte 7"
        item.SetOIActivityEntries(New List(Of OI.ActivityEntry) From {New OI.ActivityEntry With {
            .CreationTime = Date.Now.AddMinutes(-5), .Text = "Antrag gestellt", .Type = OI.ActivityEntry.ActivityEntryType.Pdf,
            .Direction = OI.ActivityEntry.ActivityEntryDirectionType.Outgoing, .FilePath = Path.Combine(Me.folder, "Antrag.pdf")}})
        item.Save()
        Using uow As New UnitOfWork
            Dim folderInfo As New FolderInfo(uow) With {.FolderPath = folder.FolderPath, .EntryID = folder.EntryID}
            uow.CommitChanges()
        End Using
        OutlookController.OIConfig = New OI.Config()

        Dim indexer = Elledex.Postbuch.Indexer.GetInstance()
        indexer.Start(True)
        ' The indexer works in the background: wait until it has run over the activity.
        Dim until = Date.Now.AddSeconds(60)
        Do
            Threading.Thread.Sleep(500)
            Using uow As New UnitOfWork
                If uow.Query(Of Items.ActivityEntry).Any(Function(x) x.OITaskID = taskID) Then Exit Do
            End Using
        Loop While Date.Now < until

        Using uow As New UnitOfWork
            Dim entry = uow.Query(Of Items.ActivityEntry).Single(Function(x) x.OITaskID = taskID)
            Assert.Equal("Antrag gestellt", entry.EntryText)
            Assert.Equal("PDF", entry.EntryType.Name)
            Assert.Equal(2, entry.Direction)
            Assert.Equal("Akte 7", entry.Index1)
            Assert.Equal("Bauantrag Müller", entry.SubjectTask)
        End Using
    End Sub

    <Fact>
    Public Sub FileCheckFindsAFileMissingInTheActivitiesAndOneMissingInTheFileSystem()
        Dim onDisk = Path.Combine(folder, "Angebot.pdf")
        File.WriteAllText(onDisk, "%PDF")
        Dim gone = Path.Combine(folder, "Rechnung.pdf")
        Using uow As New UnitOfWork
            Dim entry As New Items.ActivityEntry(uow) With {.FilePath = gone, .OITaskID = "T1", .EntryType = uow.GetActivityEntryTypePost, .CreateDate = Date.Now}
            Dim indexed As New FileInfoIndexed(uow) With {.FilePath = onDisk, .OITaskID = "T2"}
            uow.CommitChanges()
        End Using

        Dim steps = 0
        Dim check As New FileCheck()
        AddHandler check.StepDone, Sub() steps += 1
        check.CheckPathes()

        Using uow As New UnitOfWork
            Assert.Equal(onDisk, uow.Query(Of FileMissingInAcivities).Single().FilePath)
            Assert.Equal(gone, uow.Query(Of FileMissingInFileSystem).Single().FilePath)
            Assert.Empty(uow.Query(Of FileMatchingPathes))
        End Using
        Assert.Equal(2, steps)
    End Sub

End Class
