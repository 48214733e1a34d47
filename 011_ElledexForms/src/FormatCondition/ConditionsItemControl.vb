' Edits one StyleFormatCondition of a DevExpress grid. The control has a condition picker, an
' apply-to-row check box, an expression box that opens an editor dialog, two value editors and a
' property grid for the condition's appearance. InitItem loads an item and rebuilds the value
' editors to suit the column's type. The change handlers write edits back to the item and raise
' RefreshValues so listeners learn it changed. While init is set, the control is assigning its own
' editors, and handlers fired by those assignments do nothing.
Imports System.ComponentModel.Design
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Design
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid

Namespace Elledex.Forms.FormatCondition
Public Class ConditionsItemControl
    ''' <summary>
    ''' CreateValues creates be1 and be2, and InitItem removes and disposes them before loading
    ''' another item. After an item with the Expression condition is loaded, both are Nothing.
    ''' </summary>
    Private be1 As BaseEdit = Nothing
    Private be2 As BaseEdit = Nothing

    Private item As StyleFormatCondition = Nothing
    ''' <summary>
    ''' Set while the control fills its own editors. Each change handler returns early while it is
    ''' True.
    ''' </summary>
    Private init As Boolean = False

    Public Sub New()

        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.InitializeComponent()
        PropertyGrid.OptionsView.ShowRootCategories = False

        Me.BackColor = Color.Transparent


        InitConditions()
    End Sub

    Public Event RefreshValues As EventHandler

    Public ReadOnly Property PropertyGrid As DevExpress.XtraVerticalGrid.PropertyGridControl
        Get
            Return Me.propertyGrid1
        End Get
    End Property

    Private Sub InitConditions()
        ' Adds one entry per FormatConditionEnum member, showing its name, holding the enum value
        ' and using no image (index -1).
        For Each fc In [Enum].GetValues(GetType(FormatConditionEnum))
            icbCondition.Properties.Items.Add(New ImageComboBoxItem(fc.ToString(), fc, -1))
        Next
    End Sub
    Private Sub SetCheckEditStyle(ByVal be As BaseEdit, ByVal s As String)
        Dim ce As CheckEdit = be
        ' AllowGrayed gives the check box a third, indeterminate state.
        ce.Properties.AllowGrayed = True
        ce.Text = s
    End Sub
    Private Sub SetSpinStyle(ByVal be As BaseEdit, ByVal type As Type)
        Dim se As SpinEdit = CType(be, SpinEdit)
        ' Tests whether the type name appears in the concatenated list. For Int32, "System.Int32"
        ' is found at index 12, so the spin editor takes whole numbers only. Double or Decimal are
        ' not found and keep fractional input.
        If "System.Int16System.Int32System.Int64System.Byte".IndexOf(type.ToString()) > -1 Then
            se.Properties.IsFloatValue = False
        End If
    End Sub

    Private Sub CreateValues(ByVal type As Type)
        lbVal1.Visible = True
        lbVal2.Visible = True
        ' Boolean columns get check boxes placed on the labels, which are hidden because the check
        ' box text carries the caption. Other value types get spin editors, and reference types
        ' get text editors. All are sized like the condition picker.
        If type.Equals(GetType(Boolean)) Then
            be1 = New CheckEdit()
            be2 = New CheckEdit()
            SetCheckEditStyle(be1, "Value1")
            SetCheckEditStyle(be2, "Value2")
            lbVal2.Visible = False
            lbVal1.Visible = lbVal2.Visible
        ElseIf type.IsValueType Then
            be1 = New SpinEdit()
            be2 = New SpinEdit()
            SetSpinStyle(be1, type)
            SetSpinStyle(be2, type)
        Else
            be1 = New TextEdit()
            be2 = New TextEdit()
        End If
        be2.Size = New Size(icbCondition.Width, icbCondition.Height)
        be1.Size = be2.Size

        If type.Equals(GetType(Boolean)) Then
            be1.Location = lbVal1.Location
            be2.Location = lbVal2.Location
        Else
            ' Non-Boolean editors line up with the condition picker horizontally and with their
            ' own label vertically.
            be1.Location = New Point(icbCondition.Location.X, lbVal1.Location.Y)
            be2.Location = New Point(icbCondition.Location.X, lbVal2.Location.Y)
        End If

        ' Validated fires when the editor loses focus after a valid edit, so the item is updated
        ' once per edit rather than on each keystroke.
        AddHandler be1.Validated, AddressOf val1_Validate
        AddHandler be2.Validated, AddressOf val2_Validate

        be1.TabIndex = 2
        be2.TabIndex = 3
        be1.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
        be2.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
        Controls.Add(be1)
        Controls.Add(be2)
    End Sub
    Public Sub InitItem(ByVal item As StyleFormatCondition)
        ' Passing Nothing stores Nothing and disables the edit controls. The previous value
        ' editors are left in place in that case.
        Me.item = item
        init = True
        Dim b As Boolean = (item Is Nothing)
        If b = False Then
            If be1 IsNot Nothing Then
                Controls.Remove(be1)
                be1.Dispose()
                be1 = Nothing
            End If
            If be2 IsNot Nothing Then
                Controls.Remove(be2)
                be2.Dispose()
                be2 = Nothing
            End If
            ' Clearing first avoids a second binding on Text. The binding pushes typed text into
            ' Expression as it changes.
            If ButtonEditExpression.DataBindings.Count > 0 Then ButtonEditExpression.DataBindings.Clear()
            ButtonEditExpression.DataBindings.Add(New Binding("Text", item, "Expression", False, DataSourceUpdateMode.OnPropertyChanged))
            If item.Condition <> DevExpress.XtraGrid.FormatConditionEnum.Expression Then
                CreateValues(item.Column.ColumnType)
                ' init is set here, so these assignments are not written back to the item.
                be1.EditValue = item.Value1
                be2.EditValue = item.Value2
                If be1 IsNot Nothing Then be1.Visible = True
                If be2 IsNot Nothing Then be2.Visible = True
            End If
            ceRow.Checked = item.ApplyToRow
            propertyGrid1.SelectedObject = item.Appearance
            ' The condition is set last and under init, so SelectedIndexChanged does not re-enter
            ' InitItem.
            icbCondition.EditValue = item.Condition
        End If
        icbCondition.Enabled = Not b
        ceRow.Enabled = icbCondition.Enabled
        ButtonEditExpression.Enabled = icbCondition.Enabled
        If b Then propertyGrid1.SelectedObject = Nothing
        init = False
    End Sub

    Private Sub RaiseRefreshValues()
        RaiseEvent RefreshValues(Me, EventArgs.Empty)
    End Sub

    Private Sub icbCondition_SelectedIndexChanged(sender As Object, e As EventArgs) Handles icbCondition.SelectedIndexChanged
        If init OrElse item Is Nothing Then Return
        ' Stores the new condition, then reloads so the editors match it. For example, switching
        ' to Expression drops the value editors.
        item.Condition = CInt(icbCondition.EditValue)
        InitItem(item)
        RaiseRefreshValues()
    End Sub

    Private Sub ceRow_CheckedChanged(sender As Object, e As EventArgs) Handles ceRow.CheckedChanged
        If init OrElse item Is Nothing Then Return
        item.ApplyToRow = ceRow.Checked
    End Sub

    Private Sub SetValue(isFirstValue As Boolean, val As Object)
        Try
            ' Converts the editor value to the column type, e.g. a spin editor's Decimal 5 becomes
            ' Int32 5 for an integer column. If conversion fails, the item keeps its old value,
            ' and the editor below is reset to show it.
            If val IsNot Nothing Then val = Convert.ChangeType(val, item.Column.ColumnType)
            If isFirstValue = True Then
                item.Value1 = val
            Else
                item.Value2 = val
            End If

        Catch
        End Try
        init = True
        If isFirstValue = True Then
            be1.EditValue = item.Value1
        Else
            be2.EditValue = item.Value2
        End If
        init = False
        RaiseRefreshValues()
    End Sub

    Private Sub val1_Validate(sender As Object, e As EventArgs)
        If init OrElse item Is Nothing Then Return
        SetValue(True, be1.EditValue)
    End Sub

    Private Sub val2_Validate(sender As Object, e As EventArgs)
        If init OrElse item Is Nothing Then Return
        SetValue(False, be2.EditValue)
    End Sub
    Private Sub ButtonEditExpression_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles ButtonEditExpression.ButtonClick
        ShowExpressionEditor()
    End Sub
    Private Sub ShowExpressionEditor()
        ' On OK the expression is stored. If the condition is already Expression, listeners are
        ' told directly. Otherwise, setting the picker fires SelectedIndexChanged, which switches
        ' the condition, reloads the editors and raises RefreshValues.
        Using Form As New ConditionExpressionEditorForm(item, Nothing) With {.StartPosition = FormStartPosition.CenterParent}
            If Form.ShowDialog(Me) = DialogResult.OK Then
                item.Expression = Form.Expression
                ButtonEditExpression.EditValue = Form.Expression
                If item.Condition = FormatConditionEnum.Expression Then
                    RaiseRefreshValues()
                Else
                    icbCondition.EditValue = FormatConditionEnum.Expression
                End If
            End If
        End Using
    End Sub

End Class
End Namespace
