Imports System.ComponentModel
Imports System.IO
Imports DevExpress.Xpo
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Views.Base
Imports Elledex.Postbuch.Items

''' <summary>
''' The ribbon's register jobs: create, protect, open, export, restore, the file-check lists, layout,
''' support mail, and the indexer ("Import aus Elledex") with its progress in the status bar.
''' </summary>
Partial Public Class MainForm
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' The designer layout of the grid and the dock panel, kept before the saved layout replaces it.
    ''' </summary>
    Private ReadOnly defaultLayout As New MemoryStream()
    ''' <summary>
    ''' Holds DockManager1's designer layout, paired with defaultLayout. Both streams are written
    ''' once in HandleCreated and only read back, after rewinding to position 0, by the layout
    ''' reset.
    ''' </summary>
    Private ReadOnly defaultLayout2 As New MemoryStream()

    ''' <summary>
    ''' The entries selected when a restore starts; the worker reads them again in its own session.
    ''' </summary>
    Private restoreOids As New List(Of Long)

    Private Sub MainForm_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
        ' RunInUIThread (Elledex.Core) posts to the UI context taken here, in the main window.
        SynchronizationContextManager.Initialize()
        ' A recreated handle raises HandleCreated again, and the Length test keeps only the first
        ' snapshot. HandleCreated comes before MainForm_Load restores the saved XML layouts, so
        ' the snapshot holds the designer layout.
        If defaultLayout.Length = 0 Then
            GridView1.SaveLayoutToStream(defaultLayout)
            DockManager1.SaveLayoutToStream(defaultLayout2)
        End If
    End Sub

    Private Sub XpInstantFeedbackSourceEntry_ResolveSession(sender As Object, e As ResolveSessionEventArgs) Handles XpInstantFeedbackSourceEntry.ResolveSession
        ' The rows live in UnitOfWorkEntry, which deleting and protecting commit.
        e.Session = UnitOfWorkEntry
    End Sub

    ''' <summary>
    ''' The entries of the selected rows, each loaded before it is read.
    ''' </summary>
    Private Function GetSelectedEntries() As List(Of Items.ActivityEntry)
        Dim entries As New List(Of Items.ActivityEntry)
        For Each rowHandle In GridView1.GetSelectedRows
            ' In instant-feedback mode a selected row may still be loading. The loop asks for it
            ' and waits until IsRowLoaded reports it ready.
            While Not GridView1.IsRowLoaded(rowHandle)
                GridView1.LoadRow(rowHandle)
                ' DoEvents pumps the message queue so the asynchronous load can finish; other UI
                ' events, clicks included, can run while this loop waits.
                Application.DoEvents()
            End While
            ' OriginalRow gives the object behind the grid row; anything that is not an
            ' ActivityEntry is left out of the list.
            Dim entry = TryCast(GridView1.GetRow(rowHandle).OriginalRow, Items.ActivityEntry)
            If entry IsNot Nothing Then entries.Add(entry)
        Next
        Return entries
    End Function

    ''' <summary>
    ''' Works from the selection, not the focused row: exactly one selected entry is returned, while
    ''' 0 or 2 and more selected rows give Nothing, so the open buttons then do nothing.
    ''' </summary>
    Private Function GetFocusedEntry() As Items.ActivityEntry
        Dim entries = GetSelectedEntries()
        Return If(entries.Count = 1, entries(0), Nothing)
    End Function

    Private Sub BarButtonItemAutoRowHeight_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemAutoRowHeight.ItemClick
        ' The toggle's Down state is copied into the view; the layout reset and Load copy it the
        ' other way after a layout is restored.
        GridView1.OptionsView.RowAutoHeight = BarButtonItemAutoRowHeight.Down
    End Sub

    ''' <summary>
    ''' A new entry of the type Post (a letter), entered by hand in the EntryForm.
    ''' </summary>
    Private Sub BarButtonItemCreateEntry_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemCreateEntry.ItemClick
        ' Any exception, including one from the dialog, is shown to the user; the Using block
        ' still disposes uow without a commit.
        Try
            ' A separate unit of work keeps the new entry out of UnitOfWorkEntry until the dialog
            ' is confirmed; the grid only sees it after the commit and the Refresh below.
            Using uow As New UnitOfWork
                ' The user is looked up (and made) first: making one commits the unit of work.
                Dim currentUser = OI.Config.GetCurrentUser(uow)
                Dim entry As New Items.ActivityEntry(uow) With {
                    .EntryType = uow.GetActivityEntryTypePost,
                    .EntryDate = Date.Today,
                    .CreateDate = Date.Now,
                    .MailInfo = New MailInfo(uow),
                    .User = currentUser
                }
                ' The EntryForm gets the same uow, so the lookup objects it binds and the new
                ' entry share one session.
                Dim frm As New EntryForm(uow) With {.ActivityEntry = entry}
                ' The six index combos and their labels are filled in pairs from configOI.
                frm.cboIndex1.Properties.DataSource = configOI.Indexes1
                frm.cboIndex2.Properties.DataSource = configOI.Indexes2
                frm.cboIndex3.Properties.DataSource = configOI.Indexes3
                frm.cboIndex4.Properties.DataSource = configOI.Indexes4
                frm.cboIndex5.Properties.DataSource = configOI.Indexes5
                frm.cboIndex6.Properties.DataSource = configOI.Indexes6
                ' An index with no configured name gives a label of just ":", since Nothing & ":"
                ' is ":".
                frm.lblIndex1.Text = configOI.Index1 & ":"
                frm.lblIndex2.Text = configOI.Index2 & ":"
                frm.lblIndex3.Text = configOI.Index3 & ":"
                frm.lblIndex4.Text = configOI.Index4 & ":"
                frm.lblIndex5.Text = configOI.Index5 & ":"
                frm.lblIndex6.Text = configOI.Index6 & ":"
                ' ToArray runs the query now, while uow is still open, instead of on first use by
                ' the combo.
                frm.cboMailingTyp.Properties.DataSource = uow.Query(Of MailingType).ToArray()
                frm.cboSpecialFeature.Properties.DataSource = uow.Query(Of SpecialFeature).ToArray()
                ' Blank user names are skipped; duplicate names are not removed.
                For Each item In uow.Query(Of User)
                    If item.Name.IsNotEmptyOrWhiteSpace Then frm.ComboboxEditUser.Properties.Items.Add(item.Name)
                Next
                ' A missing Subjects list is treated as an empty one.
                For Each item In If(configOI.Subjects, New String() {})
                    If item.IsNotEmptyOrWhiteSpace Then frm.cboSubject.Properties.Items.Add(item)
                Next
                frm.cboContact.Properties.DataSource = GetContactDataSource()
                frm.TextEditContact.Enabled = False
                ' These editors are switched on explicitly for a new entry, whatever enabled state
                ' the form gives them by default.
                For Each editor As Control In {frm.cboIndex1, frm.cboIndex2, frm.cboIndex3, frm.cboIndex4, frm.cboIndex5, frm.cboIndex6,
                                               frm.DateEditRecieved, frm.DateEditSentOn, frm.cboContact, frm.SimpleButtonNewContactTemp}
                    editor.Enabled = True
                Next
                ' On OK the form's ActivityEntry is read back and everything in uow is committed;
                ' on Cancel the pending changes of uow are dropped.
                If frm.ShowDialog = DialogResult.OK Then
                    entry = frm.ActivityEntry
                    uow.CommitChanges()
                    ' The instant-feedback source reloads so the new row appears in the grid.
                    XpInstantFeedbackSourceEntry.Refresh()
                Else
                    uow.DropChanges()
                End If
            End Using
        Catch ex As Exception
            ex.Show()
        End Try
    End Sub

    Private Sub BarButtonItemExport_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemExport.ItemClick
        ' Only a No answer cancels; the export then goes to the current user's desktop.
        If ShowMsgBox("Die aktuell angezeigten Daten werden auf den Desktop in Excel exportiert und anschließend geöffnet.{0}{0}Fortfahren?".FormatWith(vbNewLine), MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.No Then Return
        Try
            ' The name joins the window title and the short time with colons replaced, e.g. 14:05
            ' gives "Export-<title>-14_05.xlsx". A second export within the same minute reuses
            ' that name.
            Dim identifier As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), "Export-{0}-{1}.xlsx".FormatWith(Me.Text, Now.ToShortTimeString.Replace(":", "_")))
            GridView1.ExportToXlsx(identifier)
            ' The written file is opened by its path right after the export.
            Process.Start(identifier)
        Catch ex As Exception
            ex.Show()
        End Try
    End Sub

    ''' <summary>
    ''' The sample job of the "Muster" group runs on its own worker, as the "Vorbild" job does.
    ''' </summary>
    Private Sub BarButtonItemHummel_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemHummel.ItemClick
        ' A click while the previous run is still busy is ignored; otherwise a fresh worker
        ' replaces the old one.
        If bwFileWorkerHummel IsNot Nothing AndAlso bwFileWorkerHummel.IsBusy Then Return
        bwFileWorkerHummel = New BackgroundWorker
        bwFileWorkerHummel.RunWorkerAsync()
    End Sub

    Private Sub BarButtonItemImportFolder_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemImportFolder.ItemClick
        OIConfigImporter.ImportFolderConfig()
        ' The grid reloads after the folder configuration has been read again.
        XpInstantFeedbackSourceEntry.Refresh()
    End Sub

    Private Sub BarButtonItemIsNotProtected_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemIsNotProtected.ItemClick
        CheckChangeProtected()
    End Sub

    ''' <summary>
    ''' With "Ungeschützte Einträge" down the list shows only entries that are not protected.
    ''' </summary>
    Private Sub CheckChangeProtected()
        If BarButtonItemIsNotProtected.Down Then
            ' Only this column's filter is set or cleared; filters on other columns stay as they
            ' are.
            colIsProtected.FilterInfo = New DevExpress.XtraGrid.Columns.ColumnFilterInfo("[IsProtected] = False")
        Else
            colIsProtected.ClearFilter()
        End If
    End Sub

    Private Sub BarButtonItemSetToProtected_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemSetToProtected.ItemClick
        Try
            Dim entries = GetSelectedEntries()
            ' With nothing selected there is nothing to commit.
            If entries.Count = 0 Then Return
            For Each entry In entries
                entry.IsProtected = True
            Next
            ' The rows come from UnitOfWorkEntry, so this commit writes every pending change held
            ' in that session, not only the IsProtected flags.
            UnitOfWorkEntry.CommitChanges()
            XpInstantFeedbackSourceEntry.Refresh()
        Catch ex As Exception
            ' On failure the pending flags are dropped, so a later commit of UnitOfWorkEntry does
            ' not write them after all.
            UnitOfWorkEntry.DropChanges()
            ex.Show()
        End Try
    End Sub

    ''' <summary>
    ''' Activities and contacts open in the Elledex program, which takes "oiopen:" with the OITaskID
    ''' or the OIContactID.
    ''' </summary>
    Private Sub OpenInElledex(id As String)
        ' The executable is started directly from the application's startup folder, with "oiopen:"
        ' followed by the id as its argument string.
        Process.Start(New ProcessStartInfo(Path.Combine(Application.StartupPath, "Elledex.Application.exe"), "oiopen:" & id) With {.UseShellExecute = False})
    End Sub

    Private Sub BarButtonItemOpenActivity_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemOpenActivity.ItemClick
        Try
            Dim entry = GetFocusedEntry()
            ' A blank task id leaves the click without effect.
            If entry IsNot Nothing AndAlso entry.OITaskID.IsNotEmptyOrWhiteSpace Then OpenInElledex(entry.OITaskID)
        Catch ex As Exception
            ex.Show()
        End Try
    End Sub

    Private Sub BarButtonItemOpenContact_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemOpenContact.ItemClick
        Try
            Dim entry = GetFocusedEntry()
            ' Each link of the chain is checked, so an entry without contact info or contact id
            ' does nothing.
            If entry IsNot Nothing AndAlso entry.ContactInfo IsNot Nothing AndAlso entry.ContactInfo.OIContactID.IsNotEmptyOrWhiteSpace Then OpenInElledex(entry.ContactInfo.OIContactID)
        Catch ex As Exception
            ex.Show()
        End Try
    End Sub

    Private Sub BarButtonItemOpenDocument_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemOpenDocument.ItemClick
        Try
            Dim entry = GetFocusedEntry()
            ' An entry with no file path returns silently; only a path that does not exist
            ' produces a message.
            If entry Is Nothing OrElse entry.FilePath.IsEmptyOrWhiteSpace Then Return
            If File.Exists(entry.FilePath) Then
                Process.Start(entry.FilePath)
            Else
                ShowMsgBox("Das Dokument wurde nicht gefunden:{0}{0}{1}".FormatWith(vbNewLine, entry.FilePath))
            End If
        Catch ex As Exception
            ex.Show()
        End Try
    End Sub

    ''' <summary>
    ''' Back to the designer layout; the saved layout files are removed.
    ''' </summary>
    Private Sub BarButtonItemResetLayout_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemResetLayout.ItemClick
        Try
            ' File.Delete raises no error when the layout file itself does not exist.
            File.Delete(layoutPath)
            File.Delete(layoutPath2)
            ' Saving or an earlier restore left the stream at its end; without rewinding to 0,
            ' RestoreLayoutFromStream would read nothing.
            defaultLayout.Position = 0
            GridView1.RestoreLayoutFromStream(defaultLayout)
            defaultLayout2.Position = 0
            DockManager1.RestoreLayoutFromStream(defaultLayout2)
            ' Keeps the toggle in step with the row height of the restored designer layout.
            BarButtonItemAutoRowHeight.Down = GridView1.OptionsView.RowAutoHeight
        Catch ex As Exception
            ex.Show()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the selected entries back into their Outlook activities where the activity no longer
    ''' holds them (matched by creation time and file).
    ''' </summary>
    Private Sub BarButtonItemRestore_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemRestore.ItemClick
        ' A restore already running makes the click do nothing.
        If bwRestoreEntries IsNot Nothing AndAlso bwRestoreEntries.IsBusy Then Return
        ' The Oids are copied now, on the UI thread, because GetSelectedEntries reads the grid and
        ' pumps messages. The list is replaced on each start and read by DoWork.
        restoreOids = GetSelectedEntries().Select(Function(x) x.Oid).ToList
        ' Without a selection no worker is started.
        If restoreOids.Count = 0 Then Return
        ' bwRestoreEntries has Handles clauses, so it is a WithEvents field. Assigning the new
        ' worker attaches its DoWork and RunWorkerCompleted handlers.
        bwRestoreEntries = New BackgroundWorker
        bwRestoreEntries.RunWorkerAsync()
    End Sub

    Private Sub bwRestoreEntries_DoWork(sender As Object, e As DoWorkEventArgs) Handles bwRestoreEntries.DoWork
        Dim restored = 0
        ' This unit of work is only read from and is never committed; the changes go to the mail
        ' items.
        Using uow As New UnitOfWork
            For Each oid In restoreOids
                ' An entry deleted since it was selected gives Nothing and is skipped.
                Dim entry = uow.Query(Of Items.ActivityEntry).FirstOrDefault(Function(x) x.Oid = oid)
                If entry Is Nothing OrElse entry.EntryID.IsEmptyOrWhiteSpace Then Continue For
                Dim mail = OutlookController.GetRDOItem(entry.EntryID)
                ' Entries whose mail item cannot be got are skipped and not counted.
                If mail Is Nothing Then Continue For
                Dim oiEntries = mail.GetOIActivityEntries
                ' An entry with the same creation time and file path already counts as present.
                ' Case is ignored and Nothing equals "", so "C:\A.pdf" and "c:\a.pdf" at the same
                ' time match.
                If oiEntries.Any(Function(x) x.CreationTime = entry.CreateDate AndAlso String.Equals(If(x.FilePath, ""), If(entry.FilePath, ""), StringComparison.OrdinalIgnoreCase)) Then Continue For
                Dim type As OI.ActivityEntry.ActivityEntryType
                ' Hyphens are removed and case is ignored, so a name like "A-B" is tried as "AB".
                ' If parsing fails, type keeps the enum's zero value.
                [Enum].TryParse(If(entry.EntryType?.Name, "").Replace("-", ""), True, type)
                ' CType converts Direction by its numeric value into the other direction type.
                oiEntries.Add(New OI.ActivityEntry With {
                    .CreationTime = entry.CreateDate,
                    .EntryDate = entry.EntryDate,
                    .Direction = CType(entry.Direction, OI.ActivityEntry.ActivityEntryDirectionType),
                    .Type = type,
                    .FilePath = entry.FilePath,
                    .Subject = entry.Subject,
                    .Text = entry.EntryText,
                    .DataContent = entry.DataContent,
                    .MailingType = entry.MailingType?.Name,
                    .SpecialFeature = entry.SpecialFeature?.Feature,
                    .User = entry.User?.Name,
                    .OIContactID = entry.ContactInfo?.OIContactID
                })
                ' The whole list, old entries plus the new one, is written back, and each item is
                ' saved at once. An exception ends the loop, leaves the items saved so far in
                ' place, and arrives as e.Error.
                mail.SetOIActivityEntries(oiEntries)
                mail.Save()
                restored += 1
            Next
        End Using
        e.Result = restored
    End Sub

    Private Sub bwRestoreEntries_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bwRestoreEntries.RunWorkerCompleted
        ' Error is checked first because reading e.Result after a failed DoWork throws.
        If e.Error IsNot Nothing Then
            e.Error.Show()
        Else
            ' A count of 0 means every selected entry was skipped or already present.
            ShowMsgBox("{0} Eintrag/Einträge in den Vorgängen wiederhergestellt.".FormatWith(e.Result))
        End If
    End Sub

    ''' <summary>
    ''' The lists of the file check, each in the FileForm over MainForm's unit of work.
    ''' </summary>
    Private Sub ShowFileList(files As XPBaseCollection, caption As String)
        ' Double quotes are removed from the ribbon caption before it becomes the window title.
        Using frm As New FileForm With {.Text = caption.Replace("""", ""), .collection = files}
            frm.ShowDialog(Me)
        End Using
        ' The collection is disposed only after the modal dialog returns, since the FileForm reads
        ' it while it is shown.
        files.Dispose()
    End Sub

    Private Sub BarButtonItemShowIndexFiles_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemShowIndexFiles.ItemClick
        ShowFileList(New XPCollection(Of FileInfoIndexed)(UnitOfWork1), BarButtonItemShowIndexFiles.Caption)
    End Sub

    Private Sub BarButtonItemShowMatching_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemShowMatching.ItemClick
        ShowFileList(New XPCollection(Of FileMatchingPathes)(UnitOfWork1), BarButtonItemShowMatching.Caption)
    End Sub

    Private Sub BarButtonItemShowMissingDocsInActivities_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemShowMissingDocsInActivities.ItemClick
        ShowFileList(New XPCollection(Of FileMissingInAcivities)(UnitOfWork1), BarButtonItemShowMissingDocsInActivities.Caption)
    End Sub

    Private Sub BarButtonItemShowMissingDocsInFileSystem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemShowMissingDocsInFileSystem.ItemClick
        ShowFileList(New XPCollection(Of FileMissingInFileSystem)(UnitOfWork1), BarButtonItemShowMissingDocsInFileSystem.Caption)
    End Sub

    Private Sub BarButtonItemSupportMail_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemSupportMail.ItemClick
        Try
            Common.CreateSupportmail()
        Catch ex As Exception
            ex.Show()
        End Try
    End Sub

    ''' <summary>
    ''' The path check ("Abgleich durchführen") started by BarButtonItemCheckPathes.
    ''' </summary>
    Private Sub bwFileWorker1_DoWork(sender As Object, e As DoWorkEventArgs) Handles bwFileWorker1.DoWork
        ' Each run makes a new FileCheck, kept in fileWorker1, and CheckPathes runs on the worker
        ' thread.
        fileWorker1 = New FileCheck()
        fileWorker1.CheckPathes()
    End Sub

    Private Sub bwFileWorker1_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bwFileWorker1.RunWorkerCompleted
        ' The progress bar, the indexer lock and the file-check group are reset whether or not an
        ' error occurred; the completion message follows even after an error is shown.
        If e.Error IsNot Nothing Then e.Error.Show()
        RepositoryItemProgressBar1.Maximum = 100
        BarEditItemProgressCount.Visibility = BarItemVisibility.Never
        ' Clearing disableindexer lets RefreshFromElledex start the indexer again.
        disableindexer = False
        RibbonPageGroupFileCheck.Enabled = True
        ShowMsgBox("Operation abgeschlossen !")
    End Sub

    ''' <summary>
    ''' Starts the indexer (the import from the Elledex activities) unless it runs already or is
    ''' switched off; in the background its errors are only logged.
    ''' </summary>
    Private Sub RefreshFromElledex(runningInBackground As Boolean)
        ' Returns silently while disableindexer is set, while no indexer has been assigned yet
        ' (LoadDataFromDB assigns it), or while a run is in progress.
        If disableindexer OrElse indexer Is Nothing OrElse indexer.IsWorking Then Return
        indexer.Start(runningInBackground)
    End Sub

    Private Sub BarButtonItemRefreshFromElledex_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemRefreshFromElledex.ItemClick
        RefreshFromElledex(False)
    End Sub

    ''' <summary>
    ''' The refresh interval (BarEditItemRefreshInterval) repeats the import in the background.
    ''' </summary>
    Private Sub timerRefresh_Tick(sender As Object, e As EventArgs) Handles timerRefresh.Tick
        ' With Common.Importer off, ticks do nothing; otherwise the import runs in background
        ' mode.
        If Common.Importer Then RefreshFromElledex(True)
    End Sub

    Private Sub indexer_StartWork(sender As Object, e As Worker.StartWorkEventArgs) Handles indexer.StartWork
        ' Indexer events may arrive off the UI thread, so each UI change is posted through
        ' RunInUIThread, using the context set up in HandleCreated.
        Me.RunInUIThread(Sub()
                             ' A positive count is appended in brackets, e.g. message "msg" with
                             ' 25 items reads "msg (25)"; a count of 0 or less shows only the
                             ' message.
                             BarStaticItemCount.Caption = If(e.ItemsCount > 0, "{0} ({1})".FormatWith(e.Message, e.ItemsCount), e.Message)
                             BarEditItemProgress.Visibility = BarItemVisibility.Always
                             ' The import group stays disabled until Completed re-enables it.
                             RibbonPageGroupImportAction.Enabled = False
                         End Sub)
    End Sub

    Private Sub indexer_Working(sender As Object, e As Worker.WorkEventArgs) Handles indexer.Working
        ' Each progress event only keeps the progress bar visible.
        Me.RunInUIThread(Sub() BarEditItemProgress.Visibility = BarItemVisibility.Always)
    End Sub

    Private Sub indexer_Completed(sender As Object, e As Worker.WorkEventArgs) Handles indexer.Completed
        Me.RunInUIThread(Sub()
                             BarStaticItemCount.Caption = e.Message
                             BarEditItemProgress.Visibility = BarItemVisibility.Never
                             ' The group is enabled again only while importing is allowed.
                             RibbonPageGroupImportAction.Enabled = Common.Importer
                             ' The grid reloads to show the entries the run imported.
                             XpInstantFeedbackSourceEntry.Refresh()
                         End Sub)
    End Sub

    ''' <summary>
    ''' The contacts the EntryForm offers: the Elledex contacts (OI.Config.GetAllOIContacts), read
    ''' once.
    ''' </summary>
    Private Function GetContactDataSource() As DataTable
        ' The load runs only while OutlookController.OIContacts is Nothing. The table is then
        ' returned as it stands, Nothing included if the load left it unset.
        If OutlookController.OIContacts Is Nothing Then configOI.GetAllOIContacts()
        Return OutlookController.OIContacts
    End Function

    ''' <summary>
    ''' The entry text is kept as RTF; the list shows its plain text.
    ''' </summary>
    Private Sub OnCustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs)
        ' Only values of colEntryText that begin with "{\rtf" are converted; other columns and
        ' other text are drawn unchanged.
        If e.Column Is colEntryText AndAlso e.DisplayText IsNot Nothing AndAlso e.DisplayText.StartsWith("{\rtf") Then
            Try
                ' A RichTextBox is built per drawn cell to turn the RTF into plain text. Invalid
                ' RTF throws, the exception is swallowed, and the raw text is drawn.
                Using rtb As New RichTextBox With {.Rtf = e.DisplayText}
                    e.DisplayText = rtb.Text
                End Using
            Catch ex As Exception
            End Try
        End If
    End Sub

End Class
