' Handles the entry grid's toolbar actions: editing or deleting the selected postbook entries,
' producing or designing a report from the grid's current rows, and date-range filtering of the
' entry date column. Edits run in their own UnitOfWork, while deletions are committed through
' UnitOfWorkEntry; both then refresh XpInstantFeedbackSourceEntry so the grid reloads. Reports
' take the grid's data source and active filter string, so they show what the grid shows. The
' quick-range buttons only set the two date bar editors, and their EditValueChanged events drive
' DateFilterChanged, which builds the column filter.
Imports System.Runtime.CompilerServices
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.Parameters
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraRichEdit.Model
Imports DevExpress.XtraSplashScreen
Imports Elledex.Postbuch.Items
Imports PGK.Extensions
Imports PGK.Extensions.Windows.Forms

Partial Public Class MainForm
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' Runs only when exactly one row is selected. The entry is loaded again into a private
    ''' UnitOfWork by its Oid, so edits stay isolated until CommitChanges or DropChanges.
    ''' </summary>
    Private Sub EditCurrentEntry() Handles BarButtonItemEditEntry.ItemClick
        Dim rowhandles = GridView1.GetSelectedRows.ToArray
        If rowhandles.Count = 1 Then
            Using uow As New DevExpress.Xpo.UnitOfWork
                ' The indexer flag and the import ribbon group are saved and then switched off
                ' while the dialog is open. Every exit path below, including the early Exit Sub
                ' branches, puts both back to these saved values.
                Dim oldDisableIndexerValue = disableindexer
                Dim oldultConsoleEnabled = RibbonPageGroupImport.Enabled
                disableindexer = True
                RibbonPageGroupImport.Enabled = False
                Dim oid = TryCast(GridView1.GetRow(rowhandles(0)).OriginalRow, ActivityEntry).Oid
                ' FirstOrDefault returns Nothing if the row was removed since the grid loaded.
                ' That case is caught by the IsNull check below.
                Dim entry = uow.Query(Of ActivityEntry).FirstOrDefault(Function(x) x.Oid = oid)
                If entry.IsNull() Then
                    ShowMsgBox("Es ist ein unbekannter Fehler aufgetreten. Bitte veruchen Sie es erneut!")
                ElseIf entry.IsProtected Then
                    ShowMsgBox("Zeile geschützt!" & vbNewLine & vbNewLine & "(Gechützte Zeilen können nicht bearbeitet werden)")
                    uow.DropChanges()
                Else
                    Using frm As New EntryForm(uow) With {.ActivityEntry = entry}
                    ' Each index combo gets a data source only when its list exists and its
                    ' configured name is not blank. It becomes editable only for entries whose
                    ' EntryType is named "Post". The same rule repeats for indexes 1 to 6.
                    If configOI.Indexes1.IsNotNull AndAlso Not String.IsNullOrWhiteSpace(configOI.Index1) Then
                        frm.cboIndex1.Properties.DataSource = configOI.Indexes1
                        If entry.EntryType.Name = "Post" Then
                            frm.cboIndex1.Enabled = True
                        End If
                    End If
                    If configOI.Indexes2.IsNotNull AndAlso Not String.IsNullOrWhiteSpace(configOI.Index2) Then
                        frm.cboIndex2.Properties.DataSource = configOI.Indexes2
                        If entry.EntryType.Name = "Post" Then
                            frm.cboIndex2.Enabled = True
                        End If
                    End If
                    If configOI.Indexes3.IsNotNull AndAlso Not String.IsNullOrWhiteSpace(configOI.Index3) Then
                        frm.cboIndex3.Properties.DataSource = configOI.Indexes3
                        If entry.EntryType.Name = "Post" Then
                            frm.cboIndex3.Enabled = True
                        End If
                    End If
                    If configOI.Indexes4.IsNotNull AndAlso Not String.IsNullOrWhiteSpace(configOI.Index4) Then
                        frm.cboIndex4.Properties.DataSource = configOI.Indexes4
                        If entry.EntryType.Name = "Post" Then
                            frm.cboIndex4.Enabled = True
                        End If
                    End If
                    If configOI.Indexes5.IsNotNull AndAlso Not String.IsNullOrWhiteSpace(configOI.Index5) Then
                        frm.cboIndex5.Properties.DataSource = configOI.Indexes5
                        If entry.EntryType.Name = "Post" Then
                            frm.cboIndex5.Enabled = True
                        End If
                    End If
                    If configOI.Indexes6.IsNotNull AndAlso Not String.IsNullOrWhiteSpace(configOI.Index6) Then
                        frm.cboIndex6.Properties.DataSource = configOI.Indexes6
                        If entry.EntryType.Name = "Post" Then
                            frm.cboIndex6.Enabled = True
                        End If
                    End If
                    frm.cboMailingTyp.Properties.DataSource = uow.Query(Of MailingType).ToArray()
                    frm.cboSpecialFeature.Properties.DataSource = uow.Query(Of SpecialFeature).ToArray()
                    ' User names come from UnitOfWork1, not from the dialog's uow, and are added
                    ' as plain strings. Users with blank names are skipped.
                    For Each item In UnitOfWork1.Query(Of User)
                        If item.Name.IsNotEmptyOrWhiteSpace Then
                            frm.ComboboxEditUser.Properties.Items.Add(item.Name)
                        End If
                    Next

                    If configOI.Subjects.IsNotEmpty Then
                        For Each item In configOI.Subjects
                            If item.IsNotEmptyOrWhiteSpace Then
                                frm.cboSubject.Properties.Items.Add(item)
                            End If
                        Next
                    End If
                    ' Labels are set for all six indexes, even those whose combo got no data
                    ' source. A blank index name yields a label of just ":".
                    frm.lblIndex1.Text = configOI.Index1 & ":"
                    frm.lblIndex2.Text = configOI.Index2 & ":"
                    frm.lblIndex3.Text = configOI.Index3 & ":"
                    frm.lblIndex4.Text = configOI.Index4 & ":"
                    frm.lblIndex5.Text = configOI.Index5 & ":"
                    frm.lblIndex6.Text = configOI.Index6 & ":"
                    frm.cboContact.Properties.DataSource = GetContactDataSource()
                    frm.TextEditContact.Enabled = False
                    ' The received and sent dates are editable only when MailInfo exists and both
                    ' its addresses are blank. In every other case, including a missing MailInfo,
                    ' the contact picker and its new-contact button are disabled.
                    If entry.MailInfo.IsNotNull AndAlso entry.MailInfo.ToAddress.IsEmptyOrWhiteSpace AndAlso entry.MailInfo.SenderAddress.IsEmptyOrWhiteSpace Then
                        frm.DateEditRecieved.Enabled = True
                        frm.DateEditSentOn.Enabled = True
                    Else
                        frm.cboContact.Enabled = False
                        frm.SimpleButtonNewContactTemp.Enabled = False
                    End If
                    Try
                        ' A truthy "EditContactsAllEntries" value under the user's registry key
                        ' re-enables contact editing for all entries. A missing key leaves the
                        ' state above unchanged, and any registry or conversion error is
                        ' swallowed.
                        Using rk = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Elledex Postbuch")
                            If rk.IsNotNull AndAlso CBool(rk.GetValue("EditContactsAllEntries")) Then
                                frm.cboContact.Enabled = True
                                frm.SimpleButtonNewContactTemp.Enabled = True
                            End If
                        End Using
                    Catch ex As Exception

                    End Try
                    If Common.ActivateEditingInOI Then
                        frm.DateEditDate.Enabled = False
                        ' When OI editing is active, the date is locked. The subject follows
                        ' whatever enabled state the sent-on date received above, and the
                        ' remaining content fields are opened for editing.
                        frm.cboSubject.Enabled = frm.DateEditSentOn.Enabled
                        frm.RichEditText.Enabled = True
                        frm.ComboBoxEditDirection.Enabled = True
                        frm.MemoEditContent.Enabled = True
                        frm.cboMailingTyp.Enabled = True
                        frm.cboSpecialFeature.Enabled = True
                    End If

                    If frm.ShowDialog = DialogResult.OK Then
                        ' Entries linked to an OI task are written both to the database and to the
                        ' matching entry stored on the Outlook item, which is reached through RDO.
                        ' The database write happens only if that Outlook part succeeds.
                        If Common.ActivateEditingInOI AndAlso entry.OITaskID.IsNotEmptyOrWhiteSpace Then
                            Try
                                SplashScreenManager.ShowForm(Me, GetType(WaitForm1), False, True, False)
                                SplashScreenManager.Default?.SetWaitFormCaption("Der Outlook Zugriff für die Indizierung wird initalisiert.")
                                SplashScreenManager.Default?.SetWaitFormDescription("Die Wartezeit ist abhängig von Outlook-Anbindung.")

                                Dim rdomail = OutlookController.GetRDOItem(entry.EntryID)
                                Dim oientrys = rdomail.GetOIActivityEntries
                                ' The activity (the item with the entry's OITaskID) is opened by its
                                ' EntryID; in it the entry is the one created when the database entry
                                ' was, as the indexer matches them.
                                Dim oientry = oientrys.Where(Function(x) x.CreationTime = entry.CreateDate).FirstOrDefault
                                ' If no Outlook entry has the same creation time, the edit is
                                ' abandoned before anything is copied. The Using block disposes
                                ' uow without a commit.
                                If oientry.IsNull Then
                                    MsgBox("Der Eintrag konnte nicht in dem Vorgang gefunden werden. Die Operation wird abgebrochen!")
                                    disableindexer = oldDisableIndexerValue
                                    RibbonPageGroupImport.Enabled = oldultConsoleEnabled
                                    Exit Sub
                                End If
                                With frm.ActivityEntry
                                    entry.EntryDate = .EntryDate
                                    entry.Subject = .Subject
                                    entry.EntryText = .EntryText
                                    entry.Direction = .Direction
                                    entry.DataContent = .DataContent
                                    entry.MailingType = .MailingType
                                    entry.SpecialFeature = .SpecialFeature

                                    ' Mailing type and special feature are stored on the Outlook
                                    ' side as text, the type's Name and the feature's Feature, or
                                    ' Nothing when unset.
                                    oientry.EntryDate = .EntryDate
                                    oientry.Subject = .Subject
                                    oientry.Text = .EntryText
                                    oientry.Direction = .Direction
                                    oientry.DataContent = .DataContent
                                    oientry.MailingType = If(.MailingType IsNot Nothing,
                                        .MailingType.Name, Nothing)
                                    oientry.SpecialFeature = If(.SpecialFeature IsNot Nothing,
                                        .SpecialFeature.Feature, Nothing)
                                End With
                                ' The whole list, now holding the modified entry, is written back
                                ' and the item saved. Only then can CommitChanges below run.
                                rdomail.SetOIActivityEntries(oientrys)

                                rdomail.Save()
                            Catch ex As Exception
                                ex.Show()
                                ' On failure the error is shown, the saved flags are restored, and
                                ' the method exits without committing the database changes.
                                disableindexer = oldDisableIndexerValue
                                RibbonPageGroupImport.Enabled = oldultConsoleEnabled
                                Exit Sub
                            Finally
                                Try
                                    ' The wait form is closed in Finally so it also closes on the
                                    ' early exits. Errors while closing are ignored.
                                    SplashScreenManager.Default?.CloseWaitForm()
                                Catch ex As Exception

                                End Try
                            End Try
                        Else
                            ' Without the OI link, EntryType and FilePath are copied but EntryDate
                            ' is not. The OI branch above does the reverse, copying EntryDate but
                            ' not EntryType or FilePath.
                            With frm.ActivityEntry
                                entry.Subject = .Subject
                                entry.EntryText = .EntryText
                                entry.EntryType = .EntryType
                                entry.Direction = .Direction
                                entry.DataContent = .DataContent
                                entry.FilePath = .FilePath
                                entry.MailingType = .MailingType
                                entry.SpecialFeature = .SpecialFeature
                            End With
                        End If
                        ' Commits only this dialog's uow, then refreshes the instant-feedback
                        ' source so the grid shows the change.
                        uow.CommitChanges()
                        XpInstantFeedbackSourceEntry.Refresh()
                    Else
                        uow.DropChanges()
                    End If
                    End Using
                End If

                disableindexer = oldDisableIndexerValue
                RibbonPageGroupImport.Enabled = oldultConsoleEnabled
            End Using
        Else
            ShowMsgBox("Bitte wählen Sie nur eine Zeile aus.")
        End If

    End Sub

    ''' <summary>
    ''' Deletes all selected entries as a single batch. If any selected entry is protected, the
    ''' whole batch is dropped and nothing is deleted.
    ''' </summary>
    Private Sub DeleteEntries() Handles BarButtonItemDeleteEntry.ItemClick
        Try
            If ShowMsgBox("Sollen ALLE markierten Einträge aus dem Postbuch entfernt werden?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                Dim rowhandles As New List(Of Int32)
                ' Copies the selected handles into a list, so the loop works on a snapshot of the
                ' selection.
                rowhandles.AddRange(GridView1.GetSelectedRows)
                For Each rowHandle In rowhandles
                    ' Instant-feedback rows may still be loading asynchronously. The loop requests
                    ' the row and pumps messages until it arrives, so GetRow returns the real
                    ' object.
                    While Not GridView1.IsRowLoaded(rowHandle)
                        GridView1.LoadRow(rowHandle)
                        Application.DoEvents()
                    End While

                    Dim useritem = TryCast(GridView1.GetRow(rowHandle).OriginalRow, ActivityEntry)
                    If useritem.IsNotNull Then
                        If useritem.IsProtected Then
                            ShowMsgBox("Eintrag(e) geschützt!" & vbNewLine & vbNewLine & "(Gechützte Einträge können nicht bearbeitet werden. Wählen Sie nur ungeschützte Einträge aus und führen die Aktion erneut aus.)")
                            ' Dropping here also discards deletions already marked on earlier rows
                            ' in this loop.
                            UnitOfWorkEntry.DropChanges()
                            Return
                        End If
                        useritem.Delete()
                    End If
                Next
                UnitOfWorkEntry.CommitChanges()
                XpInstantFeedbackSourceEntry.Refresh()
            End If
        Catch ex As Exception
            ' Any error drops every pending deletion before the exception is shown.
            UnitOfWorkEntry.DropChanges()
            ex.Show
        End Try
    End Sub

    Private Sub GenerateReport() Handles BarButtonItemGenerateReport.ItemClick
        Try
            ' Restores the default report layout first if the user's report file is missing.
            CheckReportFiles()
            If IO.File.Exists(reportPath) Then
                Dim report = XtraReport.FromFile(reportPath, True)
                AddParmsReport(report)
                ' The grid's data source and active filter string are passed to the report, so the
                ' PDF contains the rows the grid currently shows.
                report.DataSource = GridView1.DataSource
                report.FilterString = GridView1.ActiveFilterString
                ' GetTempFileName creates an empty temp file. Appending ".pdf" gives a separate
                ' path for the export, which Process.Start then opens with the system's PDF
                ' handler.
                Dim tempFilePath = IO.Path.GetTempFileName & ".pdf"
                report.ExportToPdf(tempFilePath, Nothing)
                Process.Start(tempFilePath)
            Else
                ShowMsgBox("Reportdatei nicht vorhanden. Bitte wenden Sie sich an den Support!{0}{0}{1}".FormatWith(vbNewLine, reportPath))
            End If
        Catch ex As Exception
            ex.Show()
        End Try
    End Sub

    ''' <summary>
    ''' Prepares the report the same way as GenerateReport, then builds the document and opens it in
    ''' the designer window instead of exporting it.
    ''' </summary>
    Private Sub ModifyReport() Handles BarButtonItemEditReport.ItemClick
        Try
            CheckReportFiles()
            If IO.File.Exists(reportPath) Then
                Dim report = XtraReport.FromFile(reportPath, True)
                AddParmsReport(report)
                report.DataSource = GridView1.DataSource
                report.FilterString = GridView1.ActiveFilterString
                report.CreateDocument()
                Dim c As New ReportDesignerForm
                c.AddReport(report)
                c.Show()
            Else
                ShowMsgBox("Reportdatei nicht vorhanden. Bitte wenden Sie sich an den Support!{0}{0}{1}".FormatWith(vbNewLine, reportPath))
            End If
        Catch ex As Exception
            ex.Show()
        End Try
    End Sub

    ''' <summary>
    ''' When the report file is absent, it copies Postbuch-Report-Full.repx from the application
    ''' folder. If that file is also absent, nothing happens, and callers then show the missing-file
    ''' message.
    ''' </summary>
    Private Sub CheckReportFiles()
        If Not IO.File.Exists(reportPath) Then
            Dim NewDefaultFile = IO.Path.Combine(Application.StartupPath, "Postbuch-Report-Full.repx")
            If IO.File.Exists(NewDefaultFile) Then
                IO.File.Copy(NewDefaultFile, reportPath, True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fills the report's "Headline" parameter from the two date bar editors. The date range
    ''' appears in the headline only when both bounds are set.
    ''' </summary>
    Private Sub AddParmsReport(ByRef report As XtraReport)
        Dim FromStr As String
        Dim ToStr As String
        Try
            If BarEditItemFilterDateFrom.EditValue IsNot Nothing Then
                ' Removing "00:00:00" strips the midnight time part from the date text. For
                ' example, a date showing as "01.03.2024 00:00:00" becomes "01.03.2024 " with a
                ' trailing space.
                FromStr = BarEditItemFilterDateFrom.EditValue.ToString.Replace("00:00:00", "")
            End If
            If BarEditItemFilterDateTo.EditValue IsNot Nothing Then
                ToStr = BarEditItemFilterDateTo.EditValue.ToString.Replace("00:00:00", "")
            End If
        Catch ex As Exception

        End Try

        For Each parm As Parameter In report.Parameters
            Select Case parm.Name
                Case "Headline"
                    ' With only one bound or none, the headline falls back to the plain title.
                    If FromStr.IsNotEmptyOrWhiteSpace AndAlso ToStr.IsNotEmptyOrWhiteSpace Then
                        parm.Value = "Elledex Postbuch Auswertung von {0} bis {1}".FormatWith(FromStr, ToStr)
                    Else
                        parm.Value = "Elledex Postbuch Auswertung"
                    End If
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Fires on every change of either date bar editor and rebuilds the entry-date column filter
    ''' from whichever bounds are set.
    ''' </summary>
    Private Sub DateFilterChanged() Handles BarEditItemFilterDateFrom.EditValueChanged, BarEditItemFilterDateTo.EditValueChanged
        Try
            With colEntryDate

                ' CDate of an empty EditValue yields Date.MinValue, so these lines run even when
                ' an editor is empty. The strings built from such a value are used only in
                ' branches where that editor has a value.
                Dim dateFrom As Date = CDate(BarEditItemFilterDateFrom.EditValue)
                Dim dateTo As Date = CDate(BarEditItemFilterDateTo.EditValue)
                ' The bounds are written year-month-day without zero padding, for example
                ' "2024-3-5 00:00". The upper bound uses 23:59 so entries from the whole last day
                ' are included.
                Dim stringDateFrom As String = $"{dateFrom.Year}-{dateFrom.Month}-{dateFrom.Day} 00:00"
                Dim stringDateTo As String = $"{dateTo.Year}-{dateTo.Month}-{dateTo.Day} 23:59"
                If BarEditItemFilterDateTo.EditValue IsNot Nothing AndAlso BarEditItemFilterDateFrom.EditValue IsNot Nothing Then
                    ' With both bounds set, the filter keeps dates between them inclusively, for
                    ' example [EntryDate] <= #2024-3-31 23:59# AND [EntryDate] >= #2024-3-1
                    ' 00:00#.
                    Dim whereCondition As String = String.Format("[{0}] <= #{1}# AND [{0}] >= #{2}#", .FieldName, stringDateTo, stringDateFrom)
                    .FilterInfo = New DevExpress.XtraGrid.Columns.ColumnFilterInfo(String.Format(whereCondition, .FieldName, whereCondition))
                ElseIf BarEditItemFilterDateTo.EditValue IsNot Nothing Then
                    Dim whereCondition As String = String.Format("[{0}] <= #{1}#", .FieldName, stringDateTo)
                    .FilterInfo = New DevExpress.XtraGrid.Columns.ColumnFilterInfo(String.Format(whereCondition, .FieldName, whereCondition))
                    ' With only an upper bound, RepositoryItemDateEdit1's maximum is set to that
                    ' bound, and RepositoryItemDateEdit2's minimum is reset to the earliest date.
                    RepositoryItemDateEdit1.MaxValue = stringDateTo
                    RepositoryItemDateEdit2.MinValue = "01.01.0001 00:00:00"
                ElseIf BarEditItemFilterDateFrom.EditValue IsNot Nothing Then
                    Dim whereCondition As String = String.Format("[{0}] >= #{1}#", .FieldName, stringDateFrom)
                    .FilterInfo = New DevExpress.XtraGrid.Columns.ColumnFilterInfo(String.Format(whereCondition, .FieldName, whereCondition))
                    ' With only a lower bound, RepositoryItemDateEdit2's minimum is set to that
                    ' bound, and RepositoryItemDateEdit1's maximum is reset to the earliest date.
                    RepositoryItemDateEdit2.MinValue = stringDateFrom
                    RepositoryItemDateEdit1.MaxValue = "01.01.0001 00:00:00"
                Else
                    ' With both editors empty, the filter is removed through ClearDateFilter.
                    ClearDateFilter()
                End If
            End With
        Catch ex As Exception
            ex.Save
        End Try
    End Sub

    Private Sub BarButtonItemFilterDateCurentMonth_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemFilterDateCurentMonth.ItemClick
        Try
            ' Setting To before From fires DateFilterChanged twice: first with just the new upper
            ' bound alongside the old From value, then with both bounds.
            BarEditItemFilterDateTo.EditValue = New Date(Date.Now.Year, Date.Now.Month, Date.DaysInMonth(Date.Now.Year, Date.Now.Month))
            BarEditItemFilterDateFrom.EditValue = New Date(Date.Now.Year, Date.Now.Month, 1)
        Catch ex As Exception
            ex.Save
        End Try
    End Sub

    Private Sub BarButtonItemFilterDateCurrentQuarter_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemFilterDateCurrentQuarter.ItemClick
        Try
            ' The month divided by 3 gives the quarter as a fraction. For May, 5 / 3 = 1.666….
            Dim Quartal As Double = Date.Now.Month / 3
            Dim beginMonth As Int32 = 0
            Try
                ' The text before the comma is the integer part, and adding 1 gives the quarter.
                ' For "1,666…" that is 2, and 2 * 3 - 2 = 4, so the range is April to June.
                beginMonth = Quartal.ToString.Substring(0, Quartal.ToString.IndexOf(",")) : beginMonth += 1
            Catch
                ' Whole results such as 3 / 3 = 1 have no comma, so Substring throws. The quotient
                ' itself is then used: 1, which gives 1 * 3 - 2 = 1, so the range is January to
                ' March.
                beginMonth = Quartal
            End Try
            beginMonth = (beginMonth * 3) - 2
            ' A negative start month would be moved into the previous year by adding 12. Both
            ' bounds are then built from that year.
            If beginMonth.ToString.StartsWith("-") Then
                beginMonth += 12
                BarEditItemFilterDateTo.EditValue = New Date(Date.Now.Year - 1, beginMonth + 2, Date.DaysInMonth(Date.Now.Year - 1, beginMonth + 2))
                BarEditItemFilterDateFrom.EditValue = New Date(Date.Now.Year - 1, beginMonth, 1)
            Else
                ' The end is the last day of the quarter's third month. For beginMonth 4 that is
                ' June 30, and the start is April 1.
                BarEditItemFilterDateTo.EditValue = New Date(Date.Now.Year, beginMonth + 2, Date.DaysInMonth(Date.Now.Year, beginMonth + 2))
                BarEditItemFilterDateFrom.EditValue = New Date(Date.Now.Year, beginMonth, 1)
            End If
        Catch ex As Exception
            ex.Save
        End Try
    End Sub

    Private Sub BarButtonItemFilterDateCurrentYear_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemFilterDateCurrentYear.ItemClick
        Try
            ' The range covers the whole current year, from January 1 to December 31.
            BarEditItemFilterDateTo.EditValue = New Date(Date.Now.Year, 12, 31)
            BarEditItemFilterDateFrom.EditValue = New Date(Date.Now.Year, 1, 1)
        Catch ex As Exception
            ex.Save
        End Try
    End Sub

    Private Sub BarButtonItemFilterDateLastMonth_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemFilterDateLastMonth.ItemClick
        Try
            ' In January the previous month is December of the prior year. For January 2024 that
            ' gives December 1 to December 31, 2023.
            If Date.Now.Month = 1 Then
                BarEditItemFilterDateTo.EditValue = New Date(Date.Now.Year - 1, 12, Date.DaysInMonth(Date.Now.Year - 1, 12))
                BarEditItemFilterDateFrom.EditValue = New Date(Date.Now.Year - 1, 12, 1)
            Else
                ' Otherwise the range spans the previous month of the same year, from its first
                ' day to the day count that DaysInMonth returns, such as February 29 in a leap
                ' year.
                BarEditItemFilterDateTo.EditValue = New Date(Date.Now.Year, Date.Now.Month - 1, Date.DaysInMonth(Date.Now.Year, Date.Now.Month - 1))
                BarEditItemFilterDateFrom.EditValue = New Date(Date.Now.Year, Date.Now.Month - 1, 1)
            End If
        Catch ex As Exception
            ex.Save
        End Try
    End Sub

End Class
