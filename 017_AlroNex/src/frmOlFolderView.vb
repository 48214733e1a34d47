' Shows Outlook folder configuration entries in a grid bound to FoldersArrayBindingSource. The add
' and remove buttons change the grid and raise events so the hosting code can react. The
' user-calendar button lets the user pick recipients in a Redemption select-names dialog. For each
' recipient it resolves the shared default calendar, trying Redemption first and then the Outlook
' object model, and then adds or updates a matching entry in the bound collection. That button is
' shown only when the bound collection is the configured appointment-folder array.
Imports System.Collections.Generic
Imports Elledex.Core
Imports Elledex.Core.Configuration
Imports Elledex.Core.Items
Imports DevExpress
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraSplashScreen
Imports Elledex.Forms
Imports Elledex.Core.Extensions
Imports Redemption
Imports System.Runtime.CompilerServices
Imports Outlook = Microsoft.Office.Interop.Outlook


Friend Class frmOlFolderView

    ''' <summary>
    ''' Passes the bound collection to AddOlFolderEvent handlers, so anything they add lands in the
    ''' list the grid displays.
    ''' </summary>
    Public Class AddOlFolderEventArgs
        Inherits EventArgs
        Property FolderArray As ICollection(Of Configuration.Config.OutlookConfig.OLFolderConfig)

    End Class


#Region " Events "

    ''' <summary>
    ''' Raised after the add button is pressed; handlers receive the bound collection through
    ''' FolderArray.
    ''' </summary>
    Public Event AddOlFolderEvent(ByVal sender As Object, ByVal e As AddOlFolderEventArgs)
    ''' <summary>
    ''' Raised after the selected rows are already deleted; the arguments say nothing about which
    ''' rows were removed.
    ''' </summary>
    Public Event RemoveOlFolderEvent(ByVal sender As Object, ByVal e As EventArgs)


#End Region

#Region " Form Events "

    Private Sub cmdRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdRemove.Click
        GridView1.DeleteSelectedRows()
        RaiseEvent RemoveOlFolderEvent(sender, e)
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAdd.Click
        ' The handler runs first and may fill the collection. ResetBindings(False) then makes the
        ' grid re-read its items, without re-reading the schema.
        RaiseEvent AddOlFolderEvent(sender, New AddOlFolderEventArgs() With {.FolderArray = FoldersArrayBindingSource.DataSource})
        FoldersArrayBindingSource.ResetBindings(False)
        Me.Focus()
    End Sub

#End Region


    ''' <summary>
    ''' Lets the host hide the colHideArchiv column for folder lists where it does not apply.
    ''' </summary>
    Public Sub HideArchiveColumns()
        colHideArchiv.Visible = False
    End Sub

    Private Sub SimpleButtonAddUserCalender_Click(sender As Object, e As EventArgs) Handles SimpleButtonAddUserCalender.Click
        Try
            Dim sess As Redemption.RDOSession = RDOExtension.CreateRDOSession(True)
            Dim dlg As Redemption.RDOSelectNamesDialog = sess.GetSelectNamesDialog()


            With dlg
                .AllowMultipleSelection = True
                .NumberOfRecipientSelectors = 1
                .ToLabel = "Benutzer"
                .Display()
            End With


            For Each curRec As Redemption.RDORecipient In dlg.Recipients

                Dim _specificKalender As Redemption.RDOFolder2

                Try
                    ' The wait form is opened again for each recipient, because the Finally block
                    ' below closes it after every pass.
                    SplashScreenManager.ShowForm(Me, GetType(ProgressWaitForm), True, True, False)
                    SplashScreenManager.Default.SendCommand(ProgressWaitForm.WaitFormCommand.SetMaximum, dlg.Recipients.Count)
                    SplashScreenManager.Default.SetWaitFormDescription("{0} wird hinzugefügt".FormatWith(curRec.Name))

                    Try
                        ' If Redemption cannot open the shared calendar, the Outlook object model
                        ' is tried with the same recipient EntryID. The folder it finds is then
                        ' reopened as a Redemption folder.
                        _specificKalender = sess.GetSharedDefaultFolder(curRec, rdoDefaultFolders.olFolderCalendar)
                    Catch ex As Exception
                        Dim _nsOutlook As Outlook.Application
                        Dim _ns As Outlook.NameSpace
                        Dim _recp As Outlook.Recipient
                        Dim _kalender As Outlook.Folder

                        Try
                            _nsOutlook = New Outlook.Application()
                            _ns = _nsOutlook.GetNamespace("MAPI")
                            _recp = _ns.GetRecipientFromID(curRec.EntryID)

                            _kalender = _ns.GetSharedDefaultFolder(_recp, Outlook.OlDefaultFolders.olFolderCalendar)
                            _specificKalender = sess.GetFolderFromID(_kalender.EntryID, _kalender.StoreID)

                        Catch
                            ' Rethrows the first Redemption exception, not the fallback one. The
                            ' outer handler then shows the "calendar may not be shared" message
                            ' for this recipient and moves on to the next.
                            Throw ex  ' Fehler hier und Meldung

                        Finally
                            ReleaseComObject(_kalender)
                            ReleaseComObject(_recp)
                            ReleaseComObject(_ns)
                            ReleaseComObject(_nsOutlook)
                        End Try

                    End Try

                    ' Matches on the calendar's EntryID, so choosing the same user twice updates
                    ' one entry instead of adding a duplicate.
                    Dim _kalenderConfig As Configuration.Config.OutlookConfig.OLFolderConfig = Common.OIConfig.Outlook.TerminArray.FirstOrDefault(Function(x) x.EntryID = _specificKalender.EntryID)
                    ' New entries go through the binding source, so the grid sees them. Because
                    ' the button is visible only when that source wraps TerminArray, the lookup
                    ' and the insert target the same collection.
                    If _kalenderConfig.IsNull() Then _kalenderConfig = CType(FoldersArrayBindingSource.AddNew, Configuration.Config.OutlookConfig.OLFolderConfig)

                    With _kalenderConfig
                        .EntryID = _specificKalender.EntryID
                        ' For example, recipient "UserA" and folder "Kalender" give
                        ' "UserA\Kalender".
                        .FolderPath = "{0}\{1}".FormatWith(curRec.Name, _specificKalender.Name)
                        .FolderType = _specificKalender.DefaultItemType
                        .MailboxUserName = curRec.Name

                        ' A failure to read the store details is only logged. The entry stays,
                        ' with EntryID, path and type already set.
                        Try
                            .StoreID = _specificKalender.StoreID
                            .StoreKind = CType(_specificKalender.Store.StoreKind, Integer)
                        Catch ex As Exception
                            ex.Save()
                        End Try
                    End With

                Catch ex As Exception
                    Dim message = "Der Kalender des Users '{0}' ist eventuell nicht freigegeben!".FormatWith(curRec.Name)

                    ex.Save(message)
                    message.ShowMsgBox()

                Finally
                    ReleaseCom(_specificKalender)
                    ReleaseCom(curRec)
                    SplashScreenManager.Default.SendCommand(ProgressWaitForm.WaitFormCommand.CloseForm, Nothing)
                End Try
            Next

        Catch ex As Exception
            SplashScreenManager.CloseForm(False)
            ex.Show()

        Finally
            ' Runs on success as well as failure, closing any wait form that is still open and
            ' refreshing the grid so that updated entries are shown.
            SplashScreenManager.CloseForm(False)
            GridView1.RefreshData()
        End Try
    End Sub

    Private Sub frmOlFolderView_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' The comparison is by reference, so the button appears only when the binding source
            ' holds that exact array instance.
            SimpleButtonAddUserCalender.Visible = (FoldersArrayBindingSource.DataSource Is Common.OIConfig.Outlook.TerminArray)

        Catch ex As Exception
            ex.Show()
        End Try
    End Sub
End Class
