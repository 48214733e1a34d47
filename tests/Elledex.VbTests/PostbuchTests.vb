Imports System.IO
Imports System.IO.Compression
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

    ''' <summary>
    ''' A fresh folder per test instance holds the SQLite register and every file the test creates,
    ''' so tests never share a database.
    ''' </summary>
    Private ReadOnly folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "elledex-postbuch-" & Path.GetRandomFileName())).FullName
    ''' <summary>
    ''' The connection string found in HKCU before the test, which Dispose puts back; Nothing means
    ''' there was none, so Dispose deletes the value instead.
    ''' </summary>
    Private ReadOnly oldConnection As Object
    ''' <summary>
    ''' Every timer made by AnswerDialogs is kept here so Dispose can release any that a test left
    ''' behind.
    ''' </summary>
    Private ReadOnly answerers As New List(Of Timer)

    ''' <summary>
    ''' Points the program's connection string at this test's own database before anything opens it,
    ''' then runs the program's start, which must report success; every test relies on the schema
    ''' and seed rows this creates.
    ''' </summary>
    Public Sub New()
        Using key = Registry.CurrentUser.CreateSubKey("Software\Elledex Postbuch")
            oldConnection = key.GetValue("ConnectionString")
            key.SetValue("ConnectionString", "XpoProvider=SQLite;Data Source=" & Path.Combine(folder, "postbuch.db"))
        End Using
        Assert.True(CBool(New Initialization().Start(True)))
    End Sub

    ''' <summary>
    ''' Undoes the constructor: disposes the answer timers, restores or removes the connection
    ''' string, and clears XpoDefault.DataLayer so the next test in the XpoDefault collection
    ''' connects to its own database instead of this one.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        answerers.ForEach(Sub(t) t.Dispose())
        Using key = Registry.CurrentUser.CreateSubKey("Software\Elledex Postbuch")
            If oldConnection Is Nothing Then key.DeleteValue("ConnectionString", False) Else key.SetValue("ConnectionString", oldConnection)
        End Using
        XpoDefault.DataLayer = Nothing
    End Sub

    <Fact>
    Public Sub StartCreatesTheSchemaWithItsSeedRowsOnce()
        ' This is the second run of Start, since the constructor already ran it once; the counts
        ' below (13 entry types, 6 mailing types, 2 special features, one configuration) show that
        ' the seed rows are not added again.
        Assert.True(CBool(New Initialization().Start(True)))
        Using uow As New UnitOfWork
            Assert.Equal(13, uow.Query(Of ActivityEntryType).Count())
            Assert.NotNull(uow.GetActivityEntryType(OI.ActivityEntry.ActivityEntryType.Email))
            Assert.NotNull(uow.GetActivityEntryType(OI.ActivityEntry.ActivityEntryType.Pdf).Icon)
            Assert.Equal(6, uow.Query(Of MailingType).Count())
            Assert.Equal(2, uow.Query(Of SpecialFeature).Count())
            Assert.Equal(1, uow.Query(Of Items.Configuration).Count())
            ' The seeded refresh interval is 5; the refresh-interval test expects a different
            ' stored value after its changes.
            Assert.Equal(5, uow.GetConfiguration.RefreshInterval)
        End Using
    End Sub

    <Fact>
    Public Sub LicenceCheckRefusesACodeMadeUpHere()
        ' LC() must refuse both a code made up for this name and an empty code, so a blank field
        ' isn't taken as a licence either.
        Dim config As New OI.Config With {.LizenzName = "Testkunde GmbH", .LizenzCode = "2412345678-1234567-1-2-3-4-5-99730"}
        Assert.False(config.LC())
        config.LizenzCode = ""
        Assert.False(config.LC())
    End Sub

    ''' <summary>
    ''' Runs action on the first open form of type T as soon as it is shown (a dialog of the job).
    ''' </summary>
    Private Shared Sub WhenShown(Of T As Form)(action As Action(Of T))
        ' A Windows Forms timer ticks only while a message loop runs; a modal dialog's own loop
        ' provides one, so this fires while the invoked handler blocks in ShowDialog.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim form = System.Windows.Forms.Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Visible)
                                   If form Is Nothing Then Return
                                   ' The timer stops before action runs, so action is called once
                                   ' even if the form stays visible for several more ticks.
                                   timer.Stop()
                                   action(form)
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>
    ''' Calls a private MainForm method by name; handlers of the (sender, e) shape get two Nothing
    ''' arguments and parameterless methods get none; if the method is renamed, GetMethod returns
    ''' Nothing and the call throws.
    ''' </summary>
    Private Shared Sub Invoke(form As MainForm, method As String)
        Dim handler = GetType(MainForm).GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic)
        handler.Invoke(form, If(handler.GetParameters.Length = 0, Nothing, {Nothing, Nothing}))
    End Sub

    <Fact>
    Public Sub EntriesAreCreatedProtectedAndDeletedThroughMainForm()
        ' MainForm reads the Outlook Elledex configuration when it is made (the report path).
        OutlookController.OIConfig = New OI.Config()
        Using form As New MainForm
            ' What MainForm_Load reads after the licence check: the Outlook Elledex configuration.
            form.configOI = New OI.Config()
            ' The entry dialog is filled in and accepted as soon as it is shown, so the create
            ' handler's ShowDialog returns OK with this subject.
            WhenShown(Of EntryForm)(Sub(f)
                                        f.cboSubject.Text = "Brief an Müller"
                                        f.DialogResult = DialogResult.OK
                                    End Sub)
            Invoke(form, "BarButtonItemCreateEntry_ItemClick")
            Using uow As New UnitOfWork
                Dim entry = uow.Query(Of Items.ActivityEntry).Single()
                Assert.Equal("Brief an Müller", entry.Subject)
                Assert.Equal("Post", entry.EntryType.Name)
                ' The entry's type is Post and its ID number begins with the current year followed
                ' by a dash.
                Assert.StartsWith(Date.Today.Year & "-", entry.EntryIDNumber)
            End Using

            ' The protect handler acts on the selected grid row, which here is the only entry.
            form.GridView1.SelectRow(0)
            Invoke(form, "BarButtonItemSetToProtected_ItemClick")
            Using uow As New UnitOfWork
                Assert.True(uow.Query(Of Items.ActivityEntry).Single().IsProtected)
            End Using

            ' A protected entry is not deleted: the question is answered Yes, the note on the protected
            ' entry closed, and the whole batch is dropped.
            Dim answer As New Timer With {.Interval = 100}
            ' Unlike WhenShown, this timer keeps running and answers Yes on every tick to each
            ' visible form other than the main window, because DeleteEntries opens its dialogs one
            ' after another.
            AddHandler answer.Tick, Sub()
                                        For Each f In System.Windows.Forms.Application.OpenForms.OfType(Of Form).Where(Function(x) x.Visible AndAlso x IsNot form).ToList
                                            f.DialogResult = DialogResult.Yes
                                        Next
                                    End Sub
            answer.Start()
            ' DeleteEntries is called directly rather than through its button; the count staying
            ' at 1 shows the protected entry survived.
            GetType(MainForm).GetMethod("DeleteEntries", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, Nothing)
            answer.Stop()
            Using uow As New UnitOfWork
                Assert.Equal(1, uow.Query(Of Items.ActivityEntry).Count())
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' MainForm as it stands behind the licence check, reading its configuration (reports beside MasterDataPath).
    ''' </summary>
    Private Function OpenMainForm() As MainForm
        ' The Reports folder is created beside MasterDataPath, where the report layout is looked
        ' up; configOI is given the same object as OutlookController.OIConfig so both read the
        ' same settings.
        Directory.CreateDirectory(Path.Combine(folder, "Reports"))
        OutlookController.OIConfig = New OI.Config With {.MasterDataPath = Path.Combine(folder, "MasterData.xml")}
        Dim form As New MainForm
        form.configOI = OutlookController.OIConfig
        Return form
    End Function

    ''' <summary>
    ''' Answers every dialog the jobs open with answer (message boxes, lists), after handle has seen it; wait forms stay.
    ''' With answer None, handle alone answers (a later None would overwrite its answer).
    ''' </summary>
    Private Function AnswerDialogs(main As Form, answer As DialogResult, Optional handle As Action(Of Form) = Nothing) As Timer
        Dim timer As New Timer With {.Interval = 100}
        answerers.Add(timer)
        AddHandler timer.Tick, Sub()
                                   ' A Tag marks a form as seen, so handle runs only once per
                                   ' form; wait forms are skipped, so progress windows are left to
                                   ' close themselves.
                                   For Each f In System.Windows.Forms.Application.OpenForms.OfType(Of Form).Where(Function(x) x.Visible AndAlso x IsNot main AndAlso x.Tag Is Nothing AndAlso TypeOf x IsNot DevExpress.XtraWaitForm.WaitForm).ToList
                                       f.Tag = "answered"
                                       handle?.Invoke(f)
                                       ' With None, nothing more happens here and handle alone
                                       ' decides; otherwise a modal dialog returns the answer and
                                       ' a modeless form is closed.
                                       If answer = DialogResult.None Then Continue For
                                       If f.Modal Then f.DialogResult = answer Else f.Close()
                                   Next
                               End Sub
        timer.Start()
        Return timer
    End Function

    Private Shared Function SelectEntry(form As MainForm, subject As String) As Integer
        ' The source is refreshed so that rows committed by other units of work appear, then the
        ' first row whose subject matches is selected; the result is its index, or -1 when no row
        ' matches.
        form.XpInstantFeedbackSourceEntry.Refresh()
        form.GridView1.ClearSelection()
        For i = 0 To form.GridView1.RowCount - 1
            If DirectCast(form.GridView1.GetRow(i), Items.ActivityEntry).Subject = subject Then form.GridView1.SelectRow(i) : Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' An activity in the stand-in mail store holding the given entries in its user property "OIActivityEntries".
    ''' </summary>
    Private Shared Function AddActivity(ParamArray entries As OI.ActivityEntry()) As Redemption.RDOMail
        ' The tasks-folder item gets a subject made unique by the clock ticks and is saved after
        ' its entries are set, so that it has an EntryID the register rows can name.
        Dim item = OutlookExtension.RDOSession.GetDefaultFolder(Redemption.rdoDefaultFolders.olFolderTasks).Items.Add()
        item.Subject = "Vorgang " & Date.Now.Ticks
        item.SetOIActivityEntries(entries.ToList)
        item.Save()
        Return item
    End Function

    <Fact>
    Public Sub EditChangesTheEntryAndItsEntryInTheActivity()
        Dim created = Date.Today.AddHours(9)
        Dim activity = AddActivity(New OI.ActivityEntry With {.CreationTime = created, .Subject = "Alt", .Text = "Text", .Type = OI.ActivityEntry.ActivityEntryType.Post})
        Using uow As New UnitOfWork
            ' The register row and the activity's entry start with the same subject and creation
            ' time; the final assertion shows the edit changed the activity's entry as well as the
            ' row.
            Dim entry As New Items.ActivityEntry(uow) With {.Subject = "Alt", .EntryID = activity.EntryID, .OITaskID = "T7", .EntryType = uow.GetActivityEntryTypePost, .CreateDate = created, .EntryDate = Date.Today}
            uow.CommitChanges()
        End Using
        Using form = OpenMainForm()
            Assert.True(SelectEntry(form, "Alt") >= 0)
            ' The handler only changes the subject; AnswerDialogs then accepts the entry dialog
            ' with OK.
            Dim timer = AnswerDialogs(form, DialogResult.OK, Sub(f) If TypeOf f Is EntryForm Then DirectCast(f, EntryForm).cboSubject.Text = "Neu")
            Invoke(form, "EditCurrentEntry")
            timer.Stop()
            ' The list reads the entry again from the grid's own session, which held it before the edit.
            Assert.True(SelectEntry(form, "Neu") >= 0)
        End Using
        Using uow As New UnitOfWork
            Assert.Equal("Neu", uow.Query(Of Items.ActivityEntry).Single().Subject)
        End Using
        Assert.Equal("Neu", OutlookController.GetRDOItem(activity.EntryID).GetOIActivityEntries.Single().Subject)
    End Sub

    <Fact>
    Public Sub RestoreWritesAnEntryBackIntoItsActivityOnce()
        ' The activity starts with no entries and the register row names it by EntryID, so restore
        ' has exactly one entry to write back.
        Dim activity = AddActivity()
        Using uow As New UnitOfWork
            Dim entry As New Items.ActivityEntry(uow) With {.Subject = "Verloren", .EntryText = "Antwort", .EntryID = activity.EntryID, .OITaskID = "T8",
                .FilePath = Path.Combine(folder, "Antwort.pdf"), .EntryType = uow.GetActivityEntryType(OI.ActivityEntry.ActivityEntryType.Pdf), .CreateDate = Date.Today.AddHours(8), .EntryDate = Date.Today}
            uow.CommitChanges()
        End Using
        Dim messages As New List(Of String)
        Using form = OpenMainForm()
            ' Mono's message box keeps its text in msgbox_text.
            Dim timer = AnswerDialogs(form, DialogResult.OK, Sub(f) messages.Add(CStr(f.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)?.GetValue(f))))
            ' Restore runs twice: the first message must report 1 restored and the second 0, and
            ' the activity must still hold a single entry, so the second run adds no duplicate.
            For run = 1 To 2
                SelectEntry(form, "Verloren")
                Invoke(form, "BarButtonItemRestore_ItemClick")
                Dim until = Date.Now.AddSeconds(20)
                ' Messages are pumped until this run's message box has been answered, for at most
                ' 20 s, because restore reports its result through that box.
                While messages.Count < run AndAlso Date.Now < until
                    System.Windows.Forms.Application.DoEvents()
                    Threading.Thread.Sleep(50)
                End While
            Next
            timer.Stop()
        End Using
        Dim restored = OutlookController.GetRDOItem(activity.EntryID).GetOIActivityEntries.Single()
        Assert.Equal({"Verloren", "Antwort", "Pdf"}, {restored.Subject, restored.Text, restored.Type.ToString})
        Assert.Equal({"1 Eintrag/Einträge in den Vorgängen wiederhergestellt.", "0 Eintrag/Einträge in den Vorgängen wiederhergestellt."}, messages)
    End Sub

    ''' <summary>
    ''' The text of a PDF's pages (their content streams, deflated).
    ''' </summary>
    Private Shared Function PdfText(file As String) As String
        ' Finds each /FlateDecode>> dictionary end, then the stream keyword after it and the line
        ' break after that, and inflates from there up to endstream; the texts are appended in
        ' file order.
        Dim bytes = IO.File.ReadAllBytes(file)
        ' The string's indexes are used as byte offsets into bytes, which holds only because this
        ' encoding turns each byte into exactly one character.
        Dim raw = Text.Encoding.GetEncoding(28591).GetString(bytes)
        Dim result As New Text.StringBuilder
        Dim at = raw.IndexOf("/FlateDecode>>")
        While at >= 0
            Dim start = raw.IndexOf(vbLf, raw.IndexOf("stream", at)) + 1
            ' Two bytes are skipped because FlateDecode data is zlib-wrapped and DeflateStream
            ' reads raw deflate only; bytes after the end of the deflate data, up to endstream,
            ' are left unread.
            Using inflate As New DeflateStream(New MemoryStream(bytes, start + 2, raw.IndexOf("endstream", start) - start - 2), CompressionMode.Decompress), reader As New StreamReader(inflate, Text.Encoding.GetEncoding(28591))
                result.Append(reader.ReadToEnd())
            End Using
            ' The next search starts after the current stream, so no stream is read twice; a file
            ' with no compressed streams gives an empty string.
            at = raw.IndexOf("/FlateDecode>>", start)
        End While
        Return result.ToString
    End Function

    <Fact>
    Public Sub DateAndProtectionFiltersChooseTheRowsOfTheReportAndTheExport()
        ' The first day of the previous month, which moves back into the previous year when the
        ' current month is January.
        Dim lastMonth = New Date(Date.Today.Year, Date.Today.Month, 1).AddMonths(-1)
        Using uow As New UnitOfWork
            For Each e In {New With {.Subject = "Vormonat", .EntryDate = lastMonth, .IsProtected = False},
                           New With {.Subject = "Heute", .EntryDate = Date.Today, .IsProtected = False},
                           New With {.Subject = "Geschuetzt", .EntryDate = lastMonth, .IsProtected = True}}
                ' Three rows: one last month, one today, and one protected from last month.
                Dim entry As New Items.ActivityEntry(uow) With {.Subject = e.Subject, .EntryDate = e.EntryDate, .IsProtected = e.IsProtected, .EntryType = uow.GetActivityEntryTypePost, .CreateDate = Date.Now}
            Next
            uow.CommitChanges()
        End Using
        ' The export is written to the desktop; the folder is created first in case the test
        ' environment lacks it.
        Dim desktop = Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.Desktop)).FullName
        ' Only files written from one second before the jobs onward count, which separates this
        ' run's files from older ones in the shared temp and desktop folders.
        Dim since = Date.Now.AddSeconds(-1)
        Using form = OpenMainForm()
            ' The full layout shipped beside MainForm's assembly is copied under the name the
            ' program loads from Reports.
            File.Copy(Path.Combine(Path.GetDirectoryName(GetType(MainForm).Assembly.Location), "Postbuch-Report-Full.repx"), Path.Combine(folder, "Reports", "Postbuch-Report.repx"))
            ' Yes answers the message each job shows after writing its file.
            Dim timer = AnswerDialogs(form, DialogResult.Yes)
            form.XpInstantFeedbackSourceEntry.Refresh()
            ' At first two rows show, because the protected row is hidden; the last-month filter
            ' then leaves only Vormonat.
            Assert.Equal(2, form.GridView1.RowCount)
            Invoke(form, "BarButtonItemFilterDateLastMonth_ItemClick")
            Assert.Equal(1, form.GridView1.RowCount)
            ' Both jobs write their file, then hand it to the shell, which Mono can't reach (a message).
            Invoke(form, "GenerateReport")
            Invoke(form, "BarButtonItemExport_ItemClick")
            Invoke(form, "ClearAllFilter")
            Assert.Equal(2, form.GridView1.RowCount)
            ' Down is cleared before the handler runs, since the handler reads the button's state;
            ' with the not-protected filter off, all three rows show.
            form.BarButtonItemIsNotProtected.Down = False
            Invoke(form, "BarButtonItemIsNotProtected_ItemClick")
            Assert.Equal(3, form.GridView1.RowCount)
            timer.Stop()
        End Using
        ' The report's PDF in the temp folder, by its title (other tests write PDFs there too).
        Dim report = PdfText(Directory.GetFiles(Path.GetTempPath(), "*.tmp.pdf").Single(Function(f) File.GetLastWriteTime(f) >= since AndAlso
                                 File.ReadAllText(f, Text.Encoding.GetEncoding(28591)).Contains("/Title(Elledex Postbuch Auswertung)")))
        Dim export = File.ReadAllText(Directory.GetFiles(desktop, "Export-Elledex Postbuch-*.xlsx").Single(Function(f) File.GetLastWriteTime(f) >= since))
        For Each written In {report, export}
            Assert.Contains("Vormonat", written)
            Assert.DoesNotContain("Heute", written)
            Assert.DoesNotContain("Geschuetzt", written)
        Next
        ' The report prints the fields its layout binds, not the entries' other properties.
        Assert.Contains("Subject: Vormonat", report)
        Assert.DoesNotContain("IsNewObject", report)
    End Sub

    <Fact>
    Public Sub RefreshIntervalRepeatsTheImportInMinutesOrNotAtAll()
        Using form = OpenMainForm()
            Dim timer = AnswerDialogs(form, DialogResult.OK)
            ' The first call loads the data and the second refreshes it; each lookup list must
            ' then hold as many items as its table has rows, not twice as many.
            Invoke(form, "LoadDataFromDB")
            Invoke(form, "LoadDataFromDB") ' the refresh button
            timer.Stop()
            ' A refresh lists each entry type and mailing type once.
            Using uow As New UnitOfWork
                Assert.Equal(uow.Query(Of ActivityEntryType).Count, form.RepositoryItemImageComboBoxEntryType.Items.Count)
                Assert.Equal(uow.Query(Of MailingType).Count, form.RepositoryItemComboBox1.Items.Count)
            End Using
            ' Setting the interval editor to 10 minutes must enable the timer at 10 × 60 000 = 600
            ' 000 ms, and "-Kein-" must disable it.
            Dim refresh = DirectCast(GetType(MainForm).GetField("_timerRefresh", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), Timer)
            form.BarEditItemRefreshInterval.EditValue = 10
            Assert.True(refresh.Enabled)
            Assert.Equal(600000, refresh.Interval)
            form.BarEditItemRefreshInterval.EditValue = "-Kein-"
            Assert.False(refresh.Enabled)
        End Using
        Using uow As New UnitOfWork
            ' The stored configuration then holds 1 instead of the seeded 5, so the editor's
            ' changes are written to the database.
            Assert.Equal(1, uow.GetConfiguration.RefreshInterval)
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
        ' The activity gets a unique OITaskID, Index1 "Akte 7" and one outgoing PDF entry, and all
        ' of these must arrive on the register row.
        item.UserProperties.Add("OITaskID", Redemption.rdoUserPropertyType.olText).Value = taskID
        item.UserProperties.Add("Index1", Redemption.rdoUserPropertyType.olText).Value = "Akte 7"
        item.SetOIActivityEntries(New List(Of OI.ActivityEntry) From {New OI.ActivityEntry With {
            .CreationTime = Date.Now.AddMinutes(-5), .Text = "Antrag gestellt", .Type = OI.ActivityEntry.ActivityEntryType.Pdf,
            .Direction = OI.ActivityEntry.ActivityEntryDirectionType.Outgoing, .FilePath = Path.Combine(Me.folder, "Antrag.pdf")}})
        item.Save()
        Using uow As New UnitOfWork
            ' The tasks folder is registered as a FolderInfo row, with its path and EntryID,
            ' before the indexer starts.
            Dim folderInfo As New FolderInfo(uow) With {.FolderPath = folder.FolderPath, .EntryID = folder.EntryID}
            uow.CommitChanges()
        End Using
        OutlookController.OIConfig = New OI.Config()

        Dim indexer = Elledex.Postbuch.Indexer.GetInstance()
        indexer.Start(True)
        ' The indexer works in the background: wait until it has run over the activity.
        Dim until = Date.Now.AddSeconds(60)
        ' The loop polls every half second, each time with a new unit of work that reads what the
        ' indexer has committed since; after 60 s it gives up, and the Single below fails.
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
            ' The outgoing direction arrives as 2, and the type name as upper-case PDF.
            Assert.Equal(2, entry.Direction)
            Assert.Equal("Akte 7", entry.Index1)
            Assert.Equal("Bauantrag Müller", entry.SubjectTask)
        End Using
    End Sub

    ''' <summary>
    ''' "1. Indiziere Dokumente" answered Yes in the shown main window: its question comes from the index run's worker
    ''' (on Mono a message box there disables and enables the window on that thread), the register's grid is built
    ''' anew on the window's own thread only, and the documents are indexed with the window still up.
    ''' </summary>
    <Fact>
    Public Sub IndexDocumentsAnsweredYesIndexesTheDocumentsWithTheMainWindowUp()
        ' Three small text files, and the final assertion expects exactly three indexed file rows
        ' for them.
        Dim docs = Directory.CreateDirectory(Path.Combine(folder, "Dokumente")).FullName
        For i = 1 To 3
            File.WriteAllText(Path.Combine(docs, "Brief" & i & ".txt"), "Brief")
        Next
        Using form = OpenMainForm()
            form.configOI.Outlook.Vorgang.DocPath = docs
            ' Behind the licence check: the window is shown without its Load handler (the check).
            RemoveHandler form.Load, DirectCast([Delegate].CreateDelegate(GetType(EventHandler), form, GetType(MainForm).GetMethod("MainForm_Load", BindingFlags.Instance Or BindingFlags.NonPublic)), EventHandler)
            ' OK answers whatever Show opens at first; this answerer stops after one DoEvents
            ' pass.
            Dim firstStart = AnswerDialogs(form, DialogResult.OK)
            form.Show()
            System.Windows.Forms.Application.DoEvents()
            firstStart.Stop()
            Dim grid = form.GridControlMain.Controls.OfType(Of DataGridView).Single()
            Dim threads As New List(Of Integer)
            ' ColumnAdded records the thread on which each column of the rebuilt grid is added.
            AddHandler grid.ColumnAdded, Sub() threads.Add(Threading.Thread.CurrentThread.ManagedThreadId)
            ' The question is answered by its Yes button, on the thread that shows it.
            AnswerDialogs(form, DialogResult.None, Sub(f) f.BeginInvoke(Sub() f.DialogResult = DialogResult.Yes))
            Invoke(form, "BarButtonItemIndexDocs_ItemClick")
            Dim until = Date.Now.AddSeconds(30)
            ' The UI thread keeps pumping messages until the worker is done and disableindexer is
            ' cleared, for at most 30 s, so that the grid rebuild sent to the window's thread can
            ' run.
            Do
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(50)
            Loop While (form.bwFileIndexer.IsBusy OrElse form.disableindexer) AndAlso Date.Now < until
            Assert.False(form.IsDisposed)
            Assert.NotEmpty(threads)
            ' Every column must have been added on the test thread, which owns the window.
            Assert.All(threads, Sub(id) Assert.Equal(Threading.Thread.CurrentThread.ManagedThreadId, id))
        End Using
        Using uow As New UnitOfWork
            Assert.Equal(3, uow.Query(Of FileInfoIndexed).Count())
        End Using
    End Sub

    <Fact>
    Public Sub TheContentOfAChangedFileIsReadAgainIntoItsOneEntry()
        Dim file = Path.Combine(folder, "brief.txt")
        For Each version In {"Erste Fassung", "Zweite Fassung"}
            IO.File.WriteAllText(file, version)
            ' The first version is backdated five minutes and the second gets the current time, so
            ' the second call sees a newer write time; a single FileContent row holding the second
            ' text shows the entry was updated, not duplicated.
            IO.File.SetLastWriteTime(file, Date.Now.AddMinutes(If(version.StartsWith("Erste"), -5, 0)))
            Using uow As New UnitOfWork
                uow.GetOrCreateFileContent(file)
                uow.CommitChanges()
            End Using
        Next
        Using uow As New UnitOfWork
            Assert.Equal("Zweite Fassung", uow.Query(Of FileContent).Single().ContentTXT)
        End Using
    End Sub

    <Fact>
    Public Sub FileCheckFindsAFileMissingInTheActivitiesAndOneMissingInTheFileSystem()
        Dim onDisk = Path.Combine(folder, "Angebot.pdf")
        ' Angebot.pdf exists and is indexed for T2 but no entry names it, while Rechnung.pdf is
        ' named by the T1 entry but never written.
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
            ' Neither path is both on disk and in an entry, so no matching path is recorded;
            ' StepDone must have fired twice.
            Assert.Empty(uow.Query(Of FileMatchingPathes))
        End Using
        Assert.Equal(2, steps)
    End Sub

End Class
