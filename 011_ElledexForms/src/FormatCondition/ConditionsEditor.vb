' Edits a grid view's format conditions in a dialog. The list box holds one ItemCondition wrapper
' per entry in the view's FormatConditions, and ConditionsItem1 edits whichever one is selected.
' New conditions come from bar button items, one per captioned column that is shown in the
' customization form, sorted into submenus by the column's Tag. Dragging reorders the list and
' then rebuilds the view's collection in list order; removing deletes from both the view and the
' list. Closing asks whether to save and sets DialogResult from the answer.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Base
Imports Elledex.Core

Namespace Elledex.Forms.FormatCondition
Public Class ConditionsEditor
    Inherits XtraForm
    Private gridView As ColumnView

    Public Sub New(view As ColumnView, parent As Form)
        gridView = view

        InitializeComponent()

        ' Centres the form over the parent with integer division, so it must run after
        ' InitializeComponent has set Width and Height. For example, parent Left 100 and Width 800
        ' with form Width 400 gives Left = 100 + 200 = 300.
        Left = parent.Left + (parent.Width - Width) \ 2
        Top = parent.Top + (parent.Height - Height) \ 2

        FillData()
    End Sub

    Private Sub FillData()
        ' Clearing first keeps repeated fills from duplicating entries.
        FormatItemList.Items.Clear()

        If gridView IsNot Nothing Then
            For i = 0 To gridView.FormatConditions.Count - 1
                FormatItemList.Items.Add(New ItemCondition(gridView.FormatConditions(i)))
            Next

            If FormatItemList.Items.Count > 0 Then
                ' Setting the index raises SelectedIndexChanged, which loads the first condition
                ' into the editor. An empty list raises no such event, so the editor is reset
                ' explicitly below.
                FormatItemList.SelectedIndex = 0
            Else
                ConditionsItem1.InitItem(Nothing)
            End If

            Dim sortCols As New List(Of DevExpress.XtraBars.BarButtonItem)

            For Each col As DevExpress.XtraGrid.Columns.GridColumn In gridView.Columns
                If col.GetTextCaption().IsNotEmpty And col.OptionsColumn.ShowInCustomizationForm Then
                    Dim m = New DevExpress.XtraBars.BarButtonItem
                    m.Caption = col.GetTextCaption
                    ' The column is kept in Tag so AddCondition can build the condition for it.
                    m.Tag = col
                    AddHandler m.ItemClick, AddressOf AddCondition
                    sortCols.Add(m)
                End If
            Next

            For Each m In sortCols.OrderBy(Function(x) x.Caption)
                ' CInt on a column Tag of Nothing yields 0, so untagged columns fall into case 0.
                ' Tag values outside 0 to 5 get no menu entry.
                Select Case CInt(CType(m.Tag, DevExpress.XtraGrid.Columns.GridColumn).Tag)
                    Case 0
                        ' Case 0 columns whose FieldName starts with "UP" go to the
                        ' user-properties submenu; the rest go to the general one.
                        If CType(m.Tag, DevExpress.XtraGrid.Columns.GridColumn).FieldName.StartsWith("UP") Then
                            BarSubItemUserProperies.AddItem(m)
                        Else
                            BarSubItemAllgemein.AddItem(m)
                        End If
                    Case 1
                        BarSubItemContact.AddItem(m)
                    Case 2
                        BarSubItemAdrFields.AddItem(m)
                    Case 3
                        BarSubItemActivity.AddItem(m)
                    Case 4
                        BarSubItemIndex.AddItem(m)
                    Case 5
                        BarSubItemSeminar.AddItem(m)
                End Select
            Next

        End If

    End Sub

    Private Sub SetRemoveEnabled()
        sbRemove.Enabled = FormatItemList.SelectedIndex > -1
    End Sub

    Private Sub FormatItemList_DragDrop(sender As Object, e As DragEventArgs) Handles FormatItemList.DragDrop
        Try
            Dim listBox As ListBoxControl = TryCast(sender, ListBoxControl)
            Dim point As System.Drawing.Point = New System.Drawing.Point(e.X, e.Y)
            ' Drag coordinates arrive in screen space, so they are converted before hit-testing.
            ' IndexFromPoint returns -1 below the last item, and the item is then appended.
            point = listBox.PointToClient(point)
            Dim index As Integer = listBox.IndexFromPoint(point)
            Dim obj As Object

            '1. Item aus der Liste entfernen
            obj = listBox.SelectedItem
            listBox.Items.Remove(obj)

            '2. Wieder einfügen
            If index = -1 Then
                listBox.Items.Add(obj)
            Else
                listBox.Items.Insert(index, obj)
            End If

            '3. Die Liste aktualisieren
            gridView.FormatConditions.Clear()
            ' The view's collection is rebuilt from the list, so the new visual order becomes the
            ' order of the conditions.
            For Each item As ItemCondition In listBox.Items
                gridView.FormatConditions.Add(item.Condition)
            Next

        Catch ex As Exception
            Common.ShowError(ex, True, "")
        End Try
    End Sub

    Private Sub FormatItemList_DragOver(sender As Object, e As DragEventArgs) Handles FormatItemList.DragOver
        e.Effect = DragDropEffects.Move
    End Sub

    Private Sub FormatItemList_MouseMove(sender As Object, e As MouseEventArgs) Handles FormatItemList.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If FormatItemList.SelectedIndex > -1 Then
                ' Any left-button move with a selection starts a move drag; the data passed is the
                ' list box itself, and the dragged item is taken from SelectedItem on drop.
                FormatItemList.DoDragDrop(sender, DragDropEffects.Move)
            End If
        End If
    End Sub

    Private Sub FormatItemList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FormatItemList.SelectedIndexChanged
        SetRemoveEnabled()

        If FormatItemList.SelectedItem IsNot Nothing Then
            ' The editor receives the condition from the view's collection at the wrapper's Index,
            ' not the wrapper itself.
            ConditionsItem1.InitItem(gridView.FormatConditions(DirectCast(FormatItemList.SelectedItem, ItemCondition).Index))
        Else
            ConditionsItem1.InitItem(Nothing)
        End If
    End Sub

    Private Sub conditionsItem1_RefreshValues(sender As Object, e As EventArgs) Handles ConditionsItem1.RefreshValues
        ' Redraws the list so edits made in the editor show in the item texts.
        Me.FormatItemList.Refresh()
    End Sub

    Private Sub sbRemove_Click(sender As Object, e As EventArgs) Handles sbRemove.Click
        If gridView IsNot Nothing Then
            Dim i = TryCast(FormatItemList.SelectedItem, ItemCondition)
            If i IsNot Nothing Then
                ' The condition is removed from the view by the wrapper's Index before the wrapper
                ' leaves the list.
                gridView.FormatConditions.RemoveAt(i.Index)
                FormatItemList.Items.Remove(i)
            End If
        End If
    End Sub

    Private Sub ConditionsEditor_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Cancel keeps the form open. Yes or No lets it close, with the answer stored in
        ' DialogResult for the caller.
        Dim result = Me.ShowMsgBox("Möchten Sie die Änderungen Speichern?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        Select Case result
            Case DialogResult.Cancel
                e.Cancel = True
                Exit Sub
            Case DialogResult.Yes, DialogResult.No
                DialogResult = result
        End Select

        ' Handlers are detached only once closing goes ahead.
        For Each link As DevExpress.XtraBars.BarItemLink In Me.PopupMenuColumns.ItemLinks
            RemoveHandler link.Item.ItemClick, AddressOf AddCondition
        Next
    End Sub

    Private Sub ConditionsEditor_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape goes through Close, so the save prompt still appears.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub AddCondition(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Try
            If gridView IsNot Nothing Then
                ' BeginUpdate and EndUpdate batch the list's redraw. Selecting the new item loads
                ' it into the editor through SelectedIndexChanged.
                FormatItemList.Items.BeginUpdate()

                Dim cond = New DevExpress.XtraGrid.StyleFormatCondition
                cond.Column = CType(e.Item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
                gridView.FormatConditions.Add(cond)

                Dim item As New ItemCondition(cond)
                FormatItemList.Items.Add(item)

                FormatItemList.SelectedItem = item
                FormatItemList.Items.EndUpdate()
            End If
        Catch ex As Exception
            Common.ShowError(ex, True, "")
        End Try
    End Sub

End Class
End Namespace
