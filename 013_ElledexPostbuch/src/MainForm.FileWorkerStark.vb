' Runs a file check over the activity entries on a background worker while a progress bar shows in
' the ribbon. A button click creates a new worker and starts it. DoWork first sizes the progress
' bar on the UI thread to the number of entries that have a file path. It then runs
' FileCheck.CheckFilesStark off the UI thread. The completion handler is shared with
' bwFileWorkerHummel and returns the bar, disableindexer and the file check ribbon group to their
' idle state.
Imports System.Net.Mail
Imports DevExpress.Data.Filtering
Imports DevExpress.Spreadsheet
Imports DevExpress.Utils
Imports DevExpress.XtraBars.Localization
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.BandedTable
Imports DevExpress.XtraGrid.Views.Card
Imports DevExpress.XtraGrid.Views.Grid
Imports Elledex.Postbuch.Items
Imports Elledex.Postbuch.Mail
Imports Elledex.Postbuch.Network
Imports Elledex.Postbuch.OI
Imports Elledex.Postbuch.OI.Config
Imports Elledex.Postbuch.OVI.Config
Imports Elledex.Postbuch.SQL
Imports PGK.Extensions
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors.Repository

Partial Public Class MainForm
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm


    ''' <summary>
    ''' Because the field is declared WithEvents, the Handles clauses below attach to whatever
    ''' instance is assigned to it. Each click assigns a new instance.
    ''' </summary>
    Private WithEvents bwFileWorkerStark As System.ComponentModel.BackgroundWorker
    Private Sub BarButtonItem4_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem4.ItemClick
        bwFileWorkerStark = New System.ComponentModel.BackgroundWorker
        bwFileWorkerStark.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' This handler serves DoWork for both bwFileWorkerStark and bwFileWorkerHummel.
    ''' </summary>
    Private Sub bwFileWorkerStark_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs
                                     ) Handles bwFileWorkerStark.DoWork, bwFileWorkerHummel.DoWork

        Try

            ' This code runs on the worker thread, so it reaches the controls through Invoke.
            ' Invoke waits for the count query, so the maximum is set before the check starts.
            Me.Invoke(New System.Action(Sub()
                                     BarEditItemProgressCount.EditValue = 0
                                     BarEditItemProgressCount.Visibility = BarItemVisibility.Always
                                     ' The maximum equals the number of entries with a non-empty
                                     ' FilePath. For example, 250 such entries give a bar that
                                     ' runs from 0 to 250.
                                     RepositoryItemProgressBar1.Maximum = UnitOfWork1.Query(Of Elledex.Postbuch.Items.ActivityEntry).Where(Function(x) (Not String.IsNullOrEmpty(x.FilePath))).Count
                                 End Sub))
            fileWorker1 = New FileCheck()
            fileWorker1.CheckFilesStark()
        Catch ex As Exception
            ex.Show()
        End Try

    End Sub


    Private Sub bwFileWorkerStark_RunWorkerCompleted(ByVal sender As Object,
                                               ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs
                                                 ) Handles bwFileWorkerStark.RunWorkerCompleted, bwFileWorkerHummel.RunWorkerCompleted

        ' The worker was started from the UI thread, so RunWorkerCompleted is raised there and the
        ' controls are updated directly.
        ShowMsgBox("Operation abgeschlossen !")
        ' Sets the maximum back to 100 so the bar is ready for later use after this check's
        ' entry-based size.
        RepositoryItemProgressBar1.Maximum = 100
        BarEditItemProgressCount.Visibility = BarItemVisibility.Never
        Me.disableindexer = False
        RibbonPageGroupFileCheck.Enabled = True
    End Sub


End Class
