Namespace Elledex.Forms.FormatCondition
Partial Class ConditionsItemControl
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.Container = Nothing

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.label1 = New System.Windows.Forms.Label()
        Me.icbCondition = New DevExpress.XtraEditors.ImageComboBoxEdit()
        Me.lbVal1 = New System.Windows.Forms.Label()
        Me.lbVal2 = New System.Windows.Forms.Label()
        Me.ceRow = New DevExpress.XtraEditors.CheckEdit()
        Me.propertyGrid1 = New DevExpress.XtraVerticalGrid.PropertyGridControl()
        Me.ButtonEditExpression = New DevExpress.XtraEditors.ButtonEdit()
        Me.LabelExpression = New System.Windows.Forms.Label()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        CType(Me.icbCondition.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ceRow.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.propertyGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonEditExpression.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'label1
        '
        Me.label1.Location = New System.Drawing.Point(12, 12)
        Me.label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(138, 31)
        Me.label1.TabIndex = 0
        Me.label1.Text = "Bedingung:"
        Me.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'icbCondition
        '
        Me.icbCondition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.icbCondition.EditValue = "imageComboBoxEdit1"
        Me.icbCondition.Location = New System.Drawing.Point(116, 14)
        Me.icbCondition.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.icbCondition.Name = "icbCondition"
        Me.icbCondition.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.icbCondition.Properties.DropDownRows = 10
        Me.icbCondition.Size = New System.Drawing.Size(291, 26)
        Me.icbCondition.TabIndex = 1
        '
        'lbVal1
        '
        Me.lbVal1.Location = New System.Drawing.Point(12, 49)
        Me.lbVal1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbVal1.Name = "lbVal1"
        Me.lbVal1.Size = New System.Drawing.Size(86, 31)
        Me.lbVal1.TabIndex = 2
        Me.lbVal1.Text = "Wert 1:"
        Me.lbVal1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbVal2
        '
        Me.lbVal2.Location = New System.Drawing.Point(12, 86)
        Me.lbVal2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbVal2.Name = "lbVal2"
        Me.lbVal2.Size = New System.Drawing.Size(86, 31)
        Me.lbVal2.TabIndex = 3
        Me.lbVal2.Text = "Wert 2:"
        Me.lbVal2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ceRow
        '
        Me.ceRow.Location = New System.Drawing.Point(10, 200)
        Me.ceRow.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ceRow.Name = "ceRow"
        Me.ceRow.Properties.Caption = "Auf die ganze Zeile anwenden"
        Me.ceRow.Size = New System.Drawing.Size(396, 23)
        Me.ceRow.TabIndex = 4
        '
        'propertyGrid1
        '
        Me.propertyGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.propertyGrid1.Location = New System.Drawing.Point(3, 31)
        Me.propertyGrid1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.propertyGrid1.Name = "propertyGrid1"
        Me.propertyGrid1.Size = New System.Drawing.Size(422, 194)
        Me.propertyGrid1.TabIndex = 6
        '
        'ButtonEditExpression
        '
        Me.ButtonEditExpression.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonEditExpression.Location = New System.Drawing.Point(116, 126)
        Me.ButtonEditExpression.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ButtonEditExpression.Name = "ButtonEditExpression"
        Me.ButtonEditExpression.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.ButtonEditExpression.Size = New System.Drawing.Size(291, 26)
        Me.ButtonEditExpression.TabIndex = 7
        '
        'LabelExpression
        '
        Me.LabelExpression.Location = New System.Drawing.Point(12, 125)
        Me.LabelExpression.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelExpression.Name = "LabelExpression"
        Me.LabelExpression.Size = New System.Drawing.Size(86, 31)
        Me.LabelExpression.TabIndex = 8
        Me.LabelExpression.Text = "Ausdruck:"
        Me.LabelExpression.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupControl1
        '
        Me.GroupControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl1.Controls.Add(Me.propertyGrid1)
        Me.GroupControl1.Location = New System.Drawing.Point(0, 238)
        Me.GroupControl1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(428, 228)
        Me.GroupControl1.TabIndex = 9
        Me.GroupControl1.Text = "Optionen"
        '
        'ConditionsItemControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.GroupControl1)
        Me.Controls.Add(Me.LabelExpression)
        Me.Controls.Add(Me.ButtonEditExpression)
        Me.Controls.Add(Me.ceRow)
        Me.Controls.Add(Me.lbVal2)
        Me.Controls.Add(Me.lbVal1)
        Me.Controls.Add(Me.icbCondition)
        Me.Controls.Add(Me.label1)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "ConditionsItemControl"
        Me.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Size = New System.Drawing.Size(428, 466)
        CType(Me.icbCondition.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ceRow.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.propertyGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonEditExpression.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents icbCondition As DevExpress.XtraEditors.ImageComboBoxEdit
    Private WithEvents ceRow As DevExpress.XtraEditors.CheckEdit
    Private label1 As System.Windows.Forms.Label
    Private lbVal1 As System.Windows.Forms.Label
    Private lbVal2 As System.Windows.Forms.Label
    Private WithEvents propertyGrid1 As DevExpress.XtraVerticalGrid.PropertyGridControl
    Friend WithEvents ButtonEditExpression As DevExpress.XtraEditors.ButtonEdit
    Private WithEvents LabelExpression As System.Windows.Forms.Label
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
End Class
End Namespace
