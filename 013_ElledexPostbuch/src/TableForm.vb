' Shows any bound collection in an editable grid and returns OK when the user saves. Load binds
' the collection and then adjusts columns by field name: German captions, a date-and-time format,
' hidden and read-only columns, and removal of Oid. ShowAddAndDelete and collection must be set
' before the form loads, because only Load reads them.
Imports Elledex.Postbuch.Common
Imports DevExpress.Xpo
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports Elledex.Postbuch.Extensions
Imports System.Collections.ObjectModel


Public Class TableForm
    Private WithEvents navigator As ControlNavigator
    Public Property ShowAddAndDelete As Boolean = False
    Public Property RestartRequiered As Boolean
    ''' <summary>
    ''' Load makes this the grid's data source, so the grid's columns follow the item type of
    ''' whatever is assigned here.
    ''' </summary>
    Public Property collection As Object



    Private Sub TableForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        navigator = GridControl1.EmbeddedNavigator
        GridControl1.DataSource = collection
        ' Each column step has its own Try block. A field that the bound type lacks makes only
        ' that step throw, and the other steps still run.
        Try
            GridView1.Columns.ColumnByFieldName("Disabled").Caption = "Deaktiviert"
        Catch ex As Exception

        End Try
        Try
            GridView1.Columns.ColumnByFieldName("FileExtension").Caption = "Datei-Endung"
        Catch ex As Exception

        End Try
        Try
            'Caption   StartDateFile   String
            GridView1.Columns.ColumnByFieldName("StartDateFile").Caption = "Indizierungs-Start (Einträge)"
            ' If the column's editor is not a date editor, this cast throws. The caption above
            ' stays set, but the format is left unchanged.
            CType(GridView1.Columns.ColumnByFieldName("StartDateFile").RealColumnEdit, DevExpress.XtraEditors.Repository.RepositoryItemDateEdit).EditMask = "G"
            CType(GridView1.Columns.ColumnByFieldName("StartDateFile").RealColumnEdit, DevExpress.XtraEditors.Repository.RepositoryItemDateEdit).DisplayFormat.FormatString = "G"
        Catch ex As Exception

        End Try
        Try
            'Caption   StartDate   String
            GridView1.Columns.ColumnByFieldName("StartDate").Caption = "Indizierungs-Start (Vorgänge)"
            CType(GridView1.Columns.ColumnByFieldName("StartDate").RealColumnEdit, DevExpress.XtraEditors.Repository.RepositoryItemDateEdit).EditMask = "G"
            CType(GridView1.Columns.ColumnByFieldName("StartDate").RealColumnEdit, DevExpress.XtraEditors.Repository.RepositoryItemDateEdit).DisplayFormat.FormatString = "G"
        Catch ex As Exception

        End Try
        Try
            GridView1.Columns.ColumnByFieldName("Icon").Visible = False
        Catch ex As Exception

        End Try
        Try
            GridView1.Columns.ColumnByFieldName("EntryID").Visible = False
        Catch ex As Exception

        End Try
        Try
            GridView1.Columns.ColumnByFieldName("StoreID").Visible = False
        Catch ex As Exception

        End Try
        Try

            ' Name and FileExtension are locked only for activity entry types. For other
            ' collections they stay editable.
            If TypeOf GridView1.DataSource Is XPCollection(Of Items.ActivityEntryType) Then
                Try
                    GridView1.Columns.ColumnByFieldName("Name").OptionsColumn.AllowEdit = False
                Catch ex As Exception

                End Try
                Try
                    GridView1.Columns.ColumnByFieldName("FileExtension").OptionsColumn.AllowEdit = False
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
        Try
            GridView1.Columns.ColumnByFieldName("IsArchiv").OptionsColumn.AllowEdit = False
        Catch ex As Exception

        End Try
        Try
            GridView1.Columns.ColumnByFieldName("FolderPath").OptionsColumn.AllowEdit = False
        Catch ex As Exception

        End Try
        Try
            GridView1.Columns.ColumnByFieldName("DocPath").OptionsColumn.AllowEdit = False
        Catch ex As Exception

        End Try

        navigator.Buttons.Append.Visible = False

        Try
            ' Oid is removed from the grid rather than hidden, so the user can neither see it nor
            ' show it again.
            GridView1.Columns.Remove(GridView1.Columns.ColumnByFieldName("Oid"))
        Catch ex As Exception

        End Try
        ' The buttons follow ShowAddAndDelete as it stands at load time. Changing it later does
        ' not affect a form that is already open.
        If ShowAddAndDelete Then
            navigator.Buttons.Append.Visible = True
            navigator.Buttons.Remove.Visible = True
        Else
            navigator.Buttons.Append.Visible = False
            navigator.Buttons.Remove.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The type argument only limits callers to XPBaseObject types. The call goes straight to the
    ''' base ShowDialog.
    ''' </summary>
    Public Overloads Function ShowDialog(Of T As XPBaseObject)(ByVal owner As IWin32Window) As DialogResult
        Return MyBase.ShowDialog(owner)
    End Function
    Private Sub BarButtonItemSaveClose_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemSaveClose.ItemClick
        GridView1.SelectRow(0)
        GridView1.EndDataUpdate()
        GridView1.EndInit()
        GridView1.EndSelection()
        GridView1.EndUpdate()
        ' ValidateEditor pushes any value still in an open cell editor into its row, so an edit in
        ' progress is kept.
        GridView1.ValidateEditor()
        Me.ValidateChildren()
        If RestartRequiered Then
            ShowMsgBox("Damit die Änderungen übernommen werden starten Sie das Postbuch bitte neu")
        End If
        Try
            ' The preselection notice appears only for mailing types, and only when the common
            ' first-initialization flag is off.
            If TypeOf GridView1.DataSource Is XPCollection(Of Items.MailingType) Then
                If Not Common.FirstInit Then
                    ShowMsgBox("Bitte wählen Sie ggf. eine neue Vorauswahl aus!")
                End If
            End If
        Catch ex As Exception

        End Try
        ' Setting DialogResult closes the modal form and makes ShowDialog return OK.
        DialogResult = DialogResult.OK

    End Sub

    Private Sub TableForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' This runs after Load, so it covers the columns that remain there. Filter-row input then
        ' matches text anywhere in a value.
        For Each col As GridColumn In GridView1.Columns
            col.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
        Next
    End Sub
End Class
