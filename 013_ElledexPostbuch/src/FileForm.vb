' Shows a read-only, filterable grid of file-check entries bound to the collection the caller
' sets, and starts background runs that repair or change those entries through FileCheck. Before a
' run starts, MainForm's disableindexer flag is set, its file-check ribbon group is disabled and
' its progress item is shown at zero. The completed handler reports the result and queues the
' reverse of those steps on MainForm. Repair runs use bwFileWorker, path changes use bwFileWorker2
' together with entryTyp, which picks the entry type to load. Closing discards pending changes in
' the unit of work shared with MainForm.
Imports DevExpress.XtraBars.Docking2010
Imports DevExpress.XtraVerticalGrid
Imports DevExpress.XtraVerticalGrid.Rows
Imports DevExpress.XtraVerticalGrid.Events
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports Elledex.Postbuch.Items
Imports DevExpress.Xpo
Imports DevExpress.XtraEditors.Repository
Imports Elledex.Postbuch.Common
Imports DevExpress.XtraBars.Ribbon

Public Class FileForm

    ''' <summary>
    ''' This is the same unit of work object as MainForm's, so dropping changes here also discards
    ''' anything pending there.
    ''' </summary>
    Dim UnitOfWork1 As UnitOfWork = MainForm.UnitOfWork1
    Private WithEvents navigator As DevExpress.XtraEditors.ControlNavigator
    ''' <summary>
    ''' Binds the grid to collection, which has to be set before the form loads. Hiding Append and
    ''' Remove keeps the navigator from adding or deleting rows.
    ''' </summary>
    Private Sub TableForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        navigator = GridControl1.EmbeddedNavigator
        GridControl1.DataSource = collection
        navigator.Buttons.Append.Visible = False
        navigator.Buttons.Remove.Visible = False
    End Sub

    Public Property RestartRequiered As Boolean
    Public Property collection As Object
    ''' <summary>
    ''' Forwards to the base ShowDialog with the given owner and returns its result.
    ''' </summary>
    Public Overloads Function ShowDialog(Of T As XPBaseObject)(owner As System.Windows.Forms.IWin32Window) As System.Windows.Forms.DialogResult
        Return MyBase.ShowDialog(owner)

    End Function

    ''' <summary>
    ''' Closes with OK and then drops every pending change in the shared unit of work, so edits made
    ''' while the dialog was open are not kept.
    ''' </summary>
    Private Sub BarButtonItemSaveClose_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemClose.ItemClick
        Me.DialogResult = Windows.Forms.DialogResult.OK
        UnitOfWork1.DropChanges()
    End Sub

    Private Sub TableForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        ' Every column becomes read-only and gets a contains-style auto filter, so typing abc in
        ' the filter row matches any value holding abc.
        For Each col As GridColumn In GridView1.Columns

            col.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
            col.OptionsColumn.ReadOnly = True

        Next

        ' Repair is offered only when the grid shows FileMissingInAcivities entries. For other
        ' collections the button keeps the visibility it already had.
        If TypeOf GridView1.DataSource Is XPCollection(Of FileMissingInAcivities) Then

            BarButtonItemRepair.Visibility = DevExpress.XtraBars.BarItemVisibility.Always

        End If

    End Sub

    ''' <summary>
    ''' Runs RepairEntries off the window thread. The repair click replaces it with a new instance
    ''' for each run it starts.
    ''' </summary>
    Private WithEvents bwFileWorker As ComponentModel.BackgroundWorker



    Private Sub BarButtonItemRepair_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemRepair.ItemClick
        Try

            ' If the indexer is busy or a repair run is still in progress, the click does nothing and shows no message.
            If Not MainForm.indexer.IsWorking AndAlso (bwFileWorker Is Nothing OrElse Not bwFileWorker.IsBusy) Then

                ' These settings stay in place until the completed handler, or the Catch block
                ' below, resets them.
                MainForm.disableindexer = True

                MainForm.RibbonPageGroupFileCheck.Enabled = False

                MainForm.BarEditItemProgressCount.EditValue = 0
                MainForm.BarEditItemProgressCount.Visibility = DevExpress.XtraBars.BarItemVisibility.Always


                bwFileWorker = New ComponentModel.BackgroundWorker

                bwFileWorker.RunWorkerAsync()
            
            End If

        Catch ex As Exception

            ex.Show
            MainForm.disableindexer = False
            MainForm.RibbonPageGroupFileCheck.Enabled = True

        End Try

    End Sub

    Private WithEvents fileWorker As FileCheck


    ''' <summary>
    ''' Each run creates a fresh FileCheck and stores it in the field shared with bwFileWorker2.
    ''' </summary>
    Private Sub bwFileWorker_DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs) Handles bwFileWorker.DoWork
        fileWorker = New FileCheck

        fileWorker.RepairEntries

    End Sub

    ''' <summary>
    ''' Raised after DoWork ends, also when DoWork threw, and e.Error then carries that exception.
    ''' The UI reset goes through MainForm.BeginInvoke so it runs on MainForm's thread.
    ''' </summary>
    Private Sub bwFileWorking_RunWorkerCompleted(sender As Object, e As ComponentModel.RunWorkerCompletedEventArgs) Handles bwFileWorker.RunWorkerCompleted
        If e.Error IsNot Nothing Then
            e.Error.Show
        Else
            ShowMsgBox("Wiederherrstellung abgeschlossen!{0}{0}Bitte führen Sie einen erneuten Abgleich durch (ggf. eine Indizierung){0}{0}Ein Log liegt auf Ihrem Desktop (Elledex Postbuch Recover Entries....log)".FormatWith(vbNewLine))
        End If
        MainForm.BeginInvoke(Sub()
                                 MainForm.BarEditItemProgressCount.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                                 MainForm.disableindexer = False
                                 MainForm.RibbonPageGroupFileCheck.Enabled = True
                             End Sub)

    End Sub

    ''' <summary>
    ''' Selects which entry type bwFileWorker2 loads: 0 for FileMissingInAcivities, 1 for
    ''' FileMissingInFileSystem, -1 for none chosen.
    ''' </summary>
    Dim entryTyp = -1

    ''' <summary>
    ''' Sets entryTyp to 1 so the worker loads FileMissingInFileSystem entries. The run starts only
    ''' while the indexer is not working.
    ''' </summary>
    Private Sub BarButtonItemChangeSelectedRootPathes_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemChangeSelectedRootPathes.ItemClick

        Try

            entryTyp = 1

            If Not MainForm.indexer.IsWorking Then

                MainForm.disableindexer = True

                MainForm.RibbonPageGroupFileCheck.Enabled = False

                MainForm.BarEditItemProgressCount.EditValue = 0
                MainForm.BarEditItemProgressCount.Visibility = DevExpress.XtraBars.BarItemVisibility.Always


                bwFileWorker2 = New ComponentModel.BackgroundWorker

                bwFileWorker2.RunWorkerAsync()

            End If

        Catch ex As Exception

            ex.Show
            MainForm.disableindexer = False
            MainForm.RibbonPageGroupFileCheck.Enabled = True

        End Try

    End Sub

    ''' <summary>
    ''' Sets entryTyp to 0 so the worker loads FileMissingInAcivities entries, with the same indexer
    ''' check as the other path-change button.
    ''' </summary>
    Private Sub BarButtonItemChangeSelectedRootPathes2_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemChangeSelectedRootPathes2.ItemClick

        Try

            entryTyp = 0

            If Not MainForm.indexer.IsWorking Then

                MainForm.disableindexer = True

                MainForm.RibbonPageGroupFileCheck.Enabled = False

                MainForm.BarEditItemProgressCount.EditValue = 0
                MainForm.BarEditItemProgressCount.Visibility = DevExpress.XtraBars.BarItemVisibility.Always


                bwFileWorker2 = New ComponentModel.BackgroundWorker

                bwFileWorker2.RunWorkerAsync()

            End If

        Catch ex As Exception

            ex.Show
            MainForm.disableindexer = False
            MainForm.RibbonPageGroupFileCheck.Enabled = True

        End Try

    End Sub

    ''' <summary>
    ''' Runs ChangeEntries for the entry type held in entryTyp. Each click that passes the indexer
    ''' check creates a new instance.
    ''' </summary>
    Private WithEvents bwFileWorker2 As ComponentModel.BackgroundWorker


    Private Sub bwFileWorker2_DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs) Handles bwFileWorker2.DoWork

        fileWorker = New FileCheck

        ' The grid is read on the window's thread, and the entries are loaded in a unit of work
        ' of the worker's own: the window and MainForm go on using UnitOfWork1 meanwhile.
        Dim selectedRowsCount As Integer
        Dim activeFilter As DevExpress.Data.Filtering.CriteriaOperator = Nothing
        ' Invoke runs the lambda on the window thread and waits for it, so both locals are filled
        ' before the check below.
        Me.Invoke(New System.Action(Sub()
                                        selectedRowsCount = GridView1.SelectedRowsCount
                                        activeFilter = GridView1.ActiveFilterCriteria
                                    End Sub))

        ' The selection count only decides whether to run at all. The collection handed on holds
        ' every entry matching the active filter: with 3 rows selected out of 40 filtered rows,
        ' all 40 go to ChangeEntries.
        If selectedRowsCount > 0 Then

            Try

            If entryTyp = 0 Then

                    Using uow As New UnitOfWork, entries As New XPCollection(Of FileMissingInAcivities)(uow)
                        ' When no grid filter is active the filter is Nothing, and the collection
                        ' then covers every entry of that type.
                        entries.Filter = activeFilter

                        fileWorker.ChangeEntries(entries)

                    End Using

            ElseIf entryTyp = 1 Then

                    Using uow As New UnitOfWork, entries As New XPCollection(Of FileMissingInFileSystem)(uow)
                        entries.Filter = activeFilter

                        fileWorker.ChangeEntries(entries)

                    End Using

            End If

            Finally
                ' Clears the choice after the run, whether ChangeEntries threw or not. An
                ' exception still reaches e.Error in the completed handler.
                entryTyp = -1
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Gives the same report and UI reset as the repair handler, without the hint about the log.
    ''' </summary>
    Private Sub bwFileWorking2_RunWorkerCompleted(sender As Object, e As ComponentModel.RunWorkerCompletedEventArgs) Handles bwFileWorker2.RunWorkerCompleted
        If e.Error IsNot Nothing Then
            e.Error.Show
        Else
            ShowMsgBox("Änderung abgeschlossen!{0}{0}Bitte führen Sie einen erneuten Abgleich durch (ggf. eine Indizierung)".FormatWith(vbNewLine))
        End If
        MainForm.BeginInvoke(Sub()
                                 MainForm.BarEditItemProgressCount.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                                 MainForm.disableindexer = False
                                 MainForm.RibbonPageGroupFileCheck.Enabled = True
                             End Sub)


    End Sub

    Private Sub BarButtonItemExport_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemExport.ItemClick
        If ShowMsgBox("Die aktuell angezeigten Daten werden auf den Desktop in Excel exportiert und anschließend geöffnet.{0}{0}Fortfahren?".FormatWith(vbNewLine), MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.No Then Return

        ' Builds a Desktop path from the window title and the short time, with colons swapped for
        ' underscores since Windows file names cannot hold them. For example, the title Dateien at
        ' 14:05 gives Export-Dateien-14_05.xlsx, so two exports in the same minute get the same
        ' name.
        Dim identifier As String = IO.Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop), "Export-{0}-{1}.xlsx".FormatWith(Me.Text, Now.ToShortTimeString.Replace(":", "_")))

        GridView1.ExportToXlsx(identifier)

        ' Opens the exported file with the program associated with .xlsx.
        Process.Start(identifier)

    End Sub
End Class
