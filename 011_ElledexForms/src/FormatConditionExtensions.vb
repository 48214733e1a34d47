' Extension methods that save grid format conditions as layout XML and reapply them.
' LoadFormatConditions restores the conditions from a working file. ShowFormatConditionsEditor
' snapshots the layout to a temp file and opens an editor, then either writes the shared file or
' rolls the view back. Both call SetLayoutOptionsFormatCondition first, so only the options it
' enables are written or read, and both reset OptionsLayout afterwards so later layout saves use
' the defaults. SetFormatConditionsAsync hands the work to a controller on a background task, and
' AddExpression builds expression conditions in code.
Imports System.Reactive.Linq
Imports System.Runtime.CompilerServices
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Layout
Imports DevExpress.XtraLayout
Imports Elledex.Core
Imports Elledex.Forms.FormatCondition
Imports Elledex.Transfer
Imports System.IO
Imports System.Linq.Expressions
Imports System.Threading.Tasks
Imports System.Windows.Forms
Imports System.Drawing
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports Elledex.Core.Items
Imports DevExpress.Xpo

Namespace Elledex.Forms
Public Module FormatConditionExtensions

    ''' <summary>Loads and applies format conditions stored in xml file.</summary>
    ''' <param name="view">The view.</param>
    <Extension>
    Public Sub LoadFormatConditions(view As ColumnView)
        Try
            Dim fcPath = FormatConditionsController.GetWorkingPath()
            ' With no working file the method returns silently and the view keeps its current
            ' conditions.
            If (Not File.Exists(fcPath)) Then
                Return
            Else
                ' The XML restore matches columns by name, so the names are aligned before
                ' restoring.
                view.SetColumnNamesToFieldNames()

                ' StoreVisualOptions is enabled below, so the restore would overwrite these two
                ' settings. They are captured here and written back afterwards. This only happens
                ' for a GridView, because TryCast gives Nothing for other ColumnView types.
                Dim autoWidth As Boolean = False
                Dim showGroupPanel As Boolean = False
                Dim gridView = TryCast(view, GridView)
                If (gridView.IsNotNull) Then
                    autoWidth = gridView.OptionsView.ColumnAutoWidth
                    showGroupPanel = gridView.OptionsView.ShowGroupPanel
                End If

                SetLayoutOptionsFormatCondition(view)
                With view
                    ' BeginUpdate/EndUpdate batch the changes into one refresh. Clear makes the
                    ' restored conditions replace the existing ones instead of adding to them.
                    .FormatConditions.BeginUpdate()
                    Try
                        .FormatConditions.Clear()
                        .RestoreLayoutFromXml(fcPath)
                    Finally
                        .FormatConditions.EndUpdate()
                        ' This runs in Finally, so the layout options return to their defaults
                        ' even if the restore throws.
                        .OptionsLayout.Reset()
                    End Try
                End With

                If (gridView.IsNotNull) Then
                    gridView.OptionsView.ColumnAutoWidth = autoWidth
                    gridView.OptionsView.ShowGroupPanel = showGroupPanel
                End If
            End If
        Catch ex As Exception
            ' Errors are logged and swallowed, so the view may be left partly restored.
            ex.Save("")
        End Try
    End Sub

    ''' <summary>
    ''' Turns off column layout, column appearance and data settings, and keeps view appearance and
    ''' visual options. Column widths, order and bindings therefore stay untouched by
    ''' format-condition files.
    ''' </summary>
    Public Sub SetLayoutOptionsFormatCondition(view As ColumnView)
        With view.OptionsLayout
            .Columns.StoreAllOptions = False
            .Columns.StoreAppearance = False
            .Columns.StoreLayout = False

            .StoreAllOptions = False
            .StoreAppearance = True
            .StoreDataSettings = False
            .StoreVisualOptions = True

        End With
    End Sub

    ''' <summary>
    ''' Shows the FormatConditionEditor. And serializes the FormatConditions to xml file.
    ''' </summary>
    ''' <param name="view">View</param>
    ''' <returns>True if FormatConditions are changed.</returns>
    <Extension>
    Public Function ShowFormatConditionsEditor(view As ColumnView, Optional parentForm As Form = Nothing) As Boolean
        Try
            Using editor = New ConditionsEditor(view, parentForm)
                ' The temp file holds the pre-edit state, so a cancelled edit can be rolled back
                ' at 105.
                Dim fcPath = GetTempFileName("fc.xml", False)
                SetLayoutOptionsFormatCondition(view)
                view.SaveLayoutToXml(fcPath)
                ' Only DialogResult.Yes counts as accepting the edits; any other result restores
                ' the snapshot.
                If (editor.ShowDialog() = DialogResult.Yes) Then
                    view.OptionsLayout.LayoutVersion = "1"
                    ' If the shared directory is missing, a message is shown and False is
                    ' returned. The edited conditions stay on the view because no rollback happens
                    ' in this branch.
                    If (Directory.Exists(PublicViewsPath)) Then
                        view.SaveLayoutToXml(FormatConditionsController.GetFormatConditionPath)
                        FormatConditionsController.RefreshLocalFile()
                        Return True
                    Else
                        ShowMsgBox("Die Formatierungen können nicht in der Datei gespeichert werden, da der Pfad '{0}' zur Zeit nicht verfügbar ist.".FormatWith(PublicViewsPath))
                    End If

                Else
                    view.RestoreLayoutFromXml(fcPath)
                End If
            End Using
        Catch ex As Exception
            ex.Show("")
        Finally
            ' Runs on every path, including the early Return True, so OptionsLayout is always
            ' reset.
            view.OptionsLayout.Reset()
        End Try
        Return False
    End Function

    ''' <summary>Sets the format conditions asynchronously.</summary>
    ''' <typeparam name="T">Type of DbObject</typeparam>
    ''' <param name="layoutControl">The layout control.</param>
    ''' <param name="eid">The eid.</param>
    ''' <param name="layoutView">The layout view.</param>
    <Extension>
    Public Sub SetFormatConditionsAsync(Of T As XPObject)(layoutControl As LayoutControl, eid As String, Optional layoutView As LayoutView = Nothing)
        Try
            ' Nothing is scheduled when eid is empty or the shared format-condition file does not
            ' exist.
            If eid.IsEmpty OrElse Not File.Exists(FormatConditionsController.GetFormatConditionPath) Then
                Return
            End If
            ' The task is fire-and-forget, so the method returns before any conditions are
            ' applied. Its exceptions are ignored, and the outer Catch only covers failures while
            ' scheduling. The controller is disposed when the task finishes.
            Task.Run(Sub()
                         Using fCC = New FormatConditionsController()
                             fCC.SetFormatConditions(Of T)(eid, layoutControl, layoutView)
                         End Using
                     End Sub
                     ) _
            .IgnoreExceptions()

        Catch ex As AggregateException
        Catch ex As Exception
            ex.Save("")
        End Try
        Return

    End Sub

    <Extension>
    Public Function GetFormatConditions(obj As ColumnView) As IEnumerable(Of StyleFormatCondition)
        ' The cast is lazy and happens while enumerating. An item that is not a
        ' StyleFormatCondition throws InvalidCastException at that point.
        Return obj.FormatConditions.Cast(Of Object)().Select(Function(item) DirectCast(item, StyleFormatCondition))
    End Function

    ''' <summary>
    ''' Adds the expression.
    ''' </summary>
    ''' <param name="obj">The object.</param>
    ''' <param name="column">The column.</param>
    ''' <param name="expression">The expression.</param>
    ''' <param name="backColor">Color of the back.</param>
    ''' <param name="foreColor">Color of the fore.</param>
    ''' <param name="applyToRow">if set to <c>true</c> [apply to row].</param>
    ''' <returns></returns>
    <Extension>
    Public Function AddExpression(obj As StyleFormatConditionCollection, column As GridColumn, expression As String, Optional backColor As Color = Nothing, Optional foreColor As Color = Nothing, Optional applyToRow As Boolean = True) As StyleFormatCondition
        ' Color is a structure, so an omitted color arrives as its default value.
        Dim fc = New StyleFormatCondition(FormatConditionEnum.Expression)
        fc.Column = column
        fc.Expression = expression
        If (backColor.IsNotNull()) Then
            fc.Appearance.BackColor = backColor
        End If
        If foreColor.IsNotNull Then
            fc.Appearance.ForeColor = foreColor
        End If
        ' The default True colours the whole row rather than only the given column.
        fc.ApplyToRow = applyToRow
        obj.Add(fc)

        ' The added condition is returned so the caller can adjust it further.
        Return fc
    End Function


End Module
End Namespace
