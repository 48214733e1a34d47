<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EntryForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EntryForm))
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.DateEditDate = New DevExpress.XtraEditors.DateEdit()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.MemoEditContent = New DevExpress.XtraEditors.MemoEdit()
        Me.ComboBoxEditDirection = New System.Windows.Forms.ComboBox()
        Me.chkbSaved = New System.Windows.Forms.CheckBox()
        Me.LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        Me.ComboboxEditUser = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.DateEditSentOn = New DevExpress.XtraEditors.DateEdit()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.DateEditRecieved = New DevExpress.XtraEditors.DateEdit()
        Me.cboSubject = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl12 = New DevExpress.XtraEditors.LabelControl()
        Me.SimpleButtonNewContactTemp = New DevExpress.XtraEditors.SimpleButton()
        Me.lblIndex1 = New DevExpress.XtraEditors.LabelControl()
        Me.lblIndex2 = New DevExpress.XtraEditors.LabelControl()
        Me.lblIndex3 = New DevExpress.XtraEditors.LabelControl()
        Me.lblIndex4 = New DevExpress.XtraEditors.LabelControl()
        Me.lblIndex5 = New DevExpress.XtraEditors.LabelControl()
        Me.lblIndex6 = New DevExpress.XtraEditors.LabelControl()
        Me.cboContact = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.SearchLookUpEdit1View = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn4 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn5 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cboIndex2 = New DevExpress.XtraEditors.GridLookUpEdit()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.cboIndex3 = New DevExpress.XtraEditors.GridLookUpEdit()
        Me.GridView3 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.cboIndex4 = New DevExpress.XtraEditors.GridLookUpEdit()
        Me.GridView4 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.cboIndex5 = New DevExpress.XtraEditors.GridLookUpEdit()
        Me.GridView5 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.cboIndex6 = New DevExpress.XtraEditors.GridLookUpEdit()
        Me.GridView6 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.cboIndex1 = New DevExpress.XtraEditors.GridLookUpEdit()
        Me.GridLookUpEdit1View = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.cboMailingTyp = New DevExpress.XtraEditors.GridLookUpEdit()
        Me.GridViewMailingTyp = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colMailingTyp = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cboSpecialFeature = New DevExpress.XtraEditors.GridLookUpEdit()
        Me.GridViewSpecialFeature = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colFeature = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.TextEditContact = New DevExpress.XtraEditors.TextEdit()
        Me.RichEditText = New Elledex.Postbuch.RichEditSearchEditor.RichEditSearchEdit()
        CType(Me.DateEditDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEditDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MemoEditContent.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboboxEditUser.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEditSentOn.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEditSentOn.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEditRecieved.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEditRecieved.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboSubject.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboContact.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEdit1View, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboIndex2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboIndex3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboIndex4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboIndex5.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboIndex6.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboIndex1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridLookUpEdit1View, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboMailingTyp.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewMailingTyp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboSpecialFeature.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewSpecialFeature, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditContact.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RichEditText.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SimpleButton1
        '
        resources.ApplyResources(Me.SimpleButton1, "SimpleButton1")
        Me.SimpleButton1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.SimpleButton1.Name = "SimpleButton1"
        '
        'LabelControl1
        '
        resources.ApplyResources(Me.LabelControl1, "LabelControl1")
        Me.LabelControl1.Name = "LabelControl1"
        '
        'SimpleButton2
        '
        resources.ApplyResources(Me.SimpleButton2, "SimpleButton2")
        Me.SimpleButton2.DialogResult = System.Windows.Forms.DialogResult.Abort
        Me.SimpleButton2.Name = "SimpleButton2"
        '
        'LabelControl2
        '
        resources.ApplyResources(Me.LabelControl2, "LabelControl2")
        Me.LabelControl2.Name = "LabelControl2"
        '
        'LabelControl3
        '
        resources.ApplyResources(Me.LabelControl3, "LabelControl3")
        Me.LabelControl3.Name = "LabelControl3"
        '
        'LabelControl4
        '
        resources.ApplyResources(Me.LabelControl4, "LabelControl4")
        Me.LabelControl4.Name = "LabelControl4"
        '
        'LabelControl5
        '
        resources.ApplyResources(Me.LabelControl5, "LabelControl5")
        Me.LabelControl5.Name = "LabelControl5"
        '
        'DateEditDate
        '
        resources.ApplyResources(Me.DateEditDate, "DateEditDate")
        Me.DateEditDate.Name = "DateEditDate"
        Me.DateEditDate.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("DateEditDate.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.DateEditDate.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.DateEditDate.Properties.DisplayFormat.FormatString = "g"
        Me.DateEditDate.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DateEditDate.Properties.EditFormat.FormatString = "g"
        Me.DateEditDate.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DateEditDate.Properties.Mask.EditMask = resources.GetString("DateEditDate.Properties.Mask.EditMask")
        Me.DateEditDate.Properties.Mask.MaskType = CType(resources.GetObject("DateEditDate.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        '
        'LabelControl6
        '
        resources.ApplyResources(Me.LabelControl6, "LabelControl6")
        Me.LabelControl6.Name = "LabelControl6"
        '
        'LabelControl7
        '
        resources.ApplyResources(Me.LabelControl7, "LabelControl7")
        Me.LabelControl7.Name = "LabelControl7"
        '
        'LabelControl9
        '
        resources.ApplyResources(Me.LabelControl9, "LabelControl9")
        Me.LabelControl9.Name = "LabelControl9"
        '
        'MemoEditContent
        '
        resources.ApplyResources(Me.MemoEditContent, "MemoEditContent")
        Me.MemoEditContent.Name = "MemoEditContent"
        '
        'ComboBoxEditDirection
        '
        resources.ApplyResources(Me.ComboBoxEditDirection, "ComboBoxEditDirection")
        Me.ComboBoxEditDirection.FormattingEnabled = True
        Me.ComboBoxEditDirection.Items.AddRange(New Object() {resources.GetString("ComboBoxEditDirection.Items"), resources.GetString("ComboBoxEditDirection.Items1"), resources.GetString("ComboBoxEditDirection.Items2"), resources.GetString("ComboBoxEditDirection.Items3"), resources.GetString("ComboBoxEditDirection.Items4")})
        Me.ComboBoxEditDirection.Name = "ComboBoxEditDirection"
        '
        'chkbSaved
        '
        resources.ApplyResources(Me.chkbSaved, "chkbSaved")
        Me.chkbSaved.Name = "chkbSaved"
        Me.chkbSaved.UseVisualStyleBackColor = True
        '
        'LabelControl11
        '
        resources.ApplyResources(Me.LabelControl11, "LabelControl11")
        Me.LabelControl11.Name = "LabelControl11"
        '
        'ComboboxEditUser
        '
        resources.ApplyResources(Me.ComboboxEditUser, "ComboboxEditUser")
        Me.ComboboxEditUser.Name = "ComboboxEditUser"
        Me.ComboboxEditUser.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("ComboboxEditUser.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.ComboboxEditUser.Properties.ImmediatePopup = True
        Me.ComboboxEditUser.Properties.Sorted = True
        '
        'LabelControl8
        '
        resources.ApplyResources(Me.LabelControl8, "LabelControl8")
        Me.LabelControl8.Name = "LabelControl8"
        '
        'DateEditSentOn
        '
        resources.ApplyResources(Me.DateEditSentOn, "DateEditSentOn")
        Me.DateEditSentOn.Name = "DateEditSentOn"
        Me.DateEditSentOn.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("DateEditSentOn.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.DateEditSentOn.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.DateEditSentOn.Properties.DisplayFormat.FormatString = "g"
        Me.DateEditSentOn.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DateEditSentOn.Properties.EditFormat.FormatString = "g"
        Me.DateEditSentOn.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DateEditSentOn.Properties.Mask.EditMask = resources.GetString("DateEditSentOn.Properties.Mask.EditMask")
        Me.DateEditSentOn.Properties.Mask.MaskType = CType(resources.GetObject("DateEditSentOn.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        '
        'LabelControl10
        '
        resources.ApplyResources(Me.LabelControl10, "LabelControl10")
        Me.LabelControl10.Name = "LabelControl10"
        '
        'DateEditRecieved
        '
        resources.ApplyResources(Me.DateEditRecieved, "DateEditRecieved")
        Me.DateEditRecieved.Name = "DateEditRecieved"
        Me.DateEditRecieved.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("DateEditRecieved.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.DateEditRecieved.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.DateEditRecieved.Properties.DisplayFormat.FormatString = "g"
        Me.DateEditRecieved.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DateEditRecieved.Properties.EditFormat.FormatString = "g"
        Me.DateEditRecieved.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DateEditRecieved.Properties.Mask.EditMask = resources.GetString("DateEditRecieved.Properties.Mask.EditMask")
        Me.DateEditRecieved.Properties.Mask.MaskType = CType(resources.GetObject("DateEditRecieved.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        '
        'cboSubject
        '
        resources.ApplyResources(Me.cboSubject, "cboSubject")
        Me.cboSubject.Name = "cboSubject"
        Me.cboSubject.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cboSubject.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        '
        'LabelControl12
        '
        resources.ApplyResources(Me.LabelControl12, "LabelControl12")
        Me.LabelControl12.Name = "LabelControl12"
        '
        'SimpleButtonNewContactTemp
        '
        resources.ApplyResources(Me.SimpleButtonNewContactTemp, "SimpleButtonNewContactTemp")
        Me.SimpleButtonNewContactTemp.Name = "SimpleButtonNewContactTemp"
        '
        'lblIndex1
        '
        resources.ApplyResources(Me.lblIndex1, "lblIndex1")
        Me.lblIndex1.Name = "lblIndex1"
        '
        'lblIndex2
        '
        resources.ApplyResources(Me.lblIndex2, "lblIndex2")
        Me.lblIndex2.Name = "lblIndex2"
        '
        'lblIndex3
        '
        resources.ApplyResources(Me.lblIndex3, "lblIndex3")
        Me.lblIndex3.Name = "lblIndex3"
        '
        'lblIndex4
        '
        resources.ApplyResources(Me.lblIndex4, "lblIndex4")
        Me.lblIndex4.Name = "lblIndex4"
        '
        'lblIndex5
        '
        resources.ApplyResources(Me.lblIndex5, "lblIndex5")
        Me.lblIndex5.Name = "lblIndex5"
        '
        'lblIndex6
        '
        resources.ApplyResources(Me.lblIndex6, "lblIndex6")
        Me.lblIndex6.Name = "lblIndex6"
        '
        'cboContact
        '
        resources.ApplyResources(Me.cboContact, "cboContact")
        Me.cboContact.Name = "cboContact"
        Me.cboContact.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cboContact.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cboContact.Properties.DisplayMember = "FileAs"
        Me.cboContact.Properties.NullText = resources.GetString("cboContact.Properties.NullText")
        Me.cboContact.Properties.PopupFormSize = New System.Drawing.Size(550, 0)
        Me.cboContact.Properties.PopupSizeable = False
        Me.cboContact.Properties.PopupView = Me.SearchLookUpEdit1View
        '
        'SearchLookUpEdit1View
        '
        Me.SearchLookUpEdit1View.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn1, Me.GridColumn2, Me.GridColumn3, Me.GridColumn4, Me.GridColumn5})
        Me.SearchLookUpEdit1View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.SearchLookUpEdit1View.Name = "SearchLookUpEdit1View"
        Me.SearchLookUpEdit1View.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.SearchLookUpEdit1View.OptionsView.ShowAutoFilterRow = True
        Me.SearchLookUpEdit1View.OptionsView.ShowGroupPanel = False
        Me.SearchLookUpEdit1View.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn5, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'GridColumn1
        '
        resources.ApplyResources(Me.GridColumn1, "GridColumn1")
        Me.GridColumn1.FieldName = "FileAs"
        Me.GridColumn1.Name = "GridColumn1"
        Me.GridColumn1.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        '
        'GridColumn2
        '
        resources.ApplyResources(Me.GridColumn2, "GridColumn2")
        Me.GridColumn2.FieldName = "CompanyName"
        Me.GridColumn2.Name = "GridColumn2"
        Me.GridColumn2.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        '
        'GridColumn3
        '
        resources.ApplyResources(Me.GridColumn3, "GridColumn3")
        Me.GridColumn3.FieldName = "LastName"
        Me.GridColumn3.Name = "GridColumn3"
        Me.GridColumn3.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        '
        'GridColumn4
        '
        resources.ApplyResources(Me.GridColumn4, "GridColumn4")
        Me.GridColumn4.FieldName = "FirstName"
        Me.GridColumn4.Name = "GridColumn4"
        Me.GridColumn4.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        '
        'GridColumn5
        '
        resources.ApplyResources(Me.GridColumn5, "GridColumn5")
        Me.GridColumn5.FieldName = "OIContactID"
        Me.GridColumn5.Name = "GridColumn5"
        Me.GridColumn5.SortMode = DevExpress.XtraGrid.ColumnSortMode.DisplayText
        '
        'cboIndex2
        '
        resources.ApplyResources(Me.cboIndex2, "cboIndex2")
        Me.cboIndex2.Name = "cboIndex2"
        Me.cboIndex2.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
        Me.cboIndex2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cboIndex2.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cboIndex2.Properties.DisplayMember = "Name"
        Me.cboIndex2.Properties.ImmediatePopup = True
        Me.cboIndex2.Properties.NullText = resources.GetString("cboIndex2.Properties.NullText")
        Me.cboIndex2.Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.StartsWith
        Me.cboIndex2.Properties.PopupView = Me.GridView2
        Me.cboIndex2.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.cboIndex2.Properties.ValueMember = "Name"
        '
        'GridView2
        '
        Me.GridView2.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView2.Name = "GridView2"
        Me.GridView2.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView2.OptionsView.ShowGroupPanel = False
        '
        'cboIndex3
        '
        resources.ApplyResources(Me.cboIndex3, "cboIndex3")
        Me.cboIndex3.Name = "cboIndex3"
        Me.cboIndex3.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
        Me.cboIndex3.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cboIndex3.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cboIndex3.Properties.DisplayMember = "Name"
        Me.cboIndex3.Properties.ImmediatePopup = True
        Me.cboIndex3.Properties.NullText = resources.GetString("cboIndex3.Properties.NullText")
        Me.cboIndex3.Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.StartsWith
        Me.cboIndex3.Properties.PopupView = Me.GridView3
        Me.cboIndex3.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.cboIndex3.Properties.ValueMember = "Name"
        '
        'GridView3
        '
        Me.GridView3.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView3.Name = "GridView3"
        Me.GridView3.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView3.OptionsView.ShowGroupPanel = False
        '
        'cboIndex4
        '
        resources.ApplyResources(Me.cboIndex4, "cboIndex4")
        Me.cboIndex4.Name = "cboIndex4"
        Me.cboIndex4.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
        Me.cboIndex4.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cboIndex4.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cboIndex4.Properties.DisplayMember = "Name"
        Me.cboIndex4.Properties.ImmediatePopup = True
        Me.cboIndex4.Properties.NullText = resources.GetString("cboIndex4.Properties.NullText")
        Me.cboIndex4.Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.StartsWith
        Me.cboIndex4.Properties.PopupView = Me.GridView4
        Me.cboIndex4.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.cboIndex4.Properties.ValueMember = "Name"
        '
        'GridView4
        '
        Me.GridView4.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView4.Name = "GridView4"
        Me.GridView4.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView4.OptionsView.ShowGroupPanel = False
        '
        'cboIndex5
        '
        resources.ApplyResources(Me.cboIndex5, "cboIndex5")
        Me.cboIndex5.Name = "cboIndex5"
        Me.cboIndex5.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
        Me.cboIndex5.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cboIndex5.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cboIndex5.Properties.DisplayMember = "Name"
        Me.cboIndex5.Properties.ImmediatePopup = True
        Me.cboIndex5.Properties.NullText = resources.GetString("cboIndex5.Properties.NullText")
        Me.cboIndex5.Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.StartsWith
        Me.cboIndex5.Properties.PopupView = Me.GridView5
        Me.cboIndex5.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.cboIndex5.Properties.ValueMember = "Name"
        '
        'GridView5
        '
        Me.GridView5.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView5.Name = "GridView5"
        Me.GridView5.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView5.OptionsView.ShowGroupPanel = False
        '
        'cboIndex6
        '
        resources.ApplyResources(Me.cboIndex6, "cboIndex6")
        Me.cboIndex6.Name = "cboIndex6"
        Me.cboIndex6.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
        Me.cboIndex6.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cboIndex6.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cboIndex6.Properties.DisplayMember = "Name"
        Me.cboIndex6.Properties.ImmediatePopup = True
        Me.cboIndex6.Properties.NullText = resources.GetString("cboIndex6.Properties.NullText")
        Me.cboIndex6.Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.StartsWith
        Me.cboIndex6.Properties.PopupView = Me.GridView6
        Me.cboIndex6.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.cboIndex6.Properties.ValueMember = "Name"
        '
        'GridView6
        '
        Me.GridView6.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView6.Name = "GridView6"
        Me.GridView6.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView6.OptionsView.ShowGroupPanel = False
        '
        'cboIndex1
        '
        resources.ApplyResources(Me.cboIndex1, "cboIndex1")
        Me.cboIndex1.Name = "cboIndex1"
        Me.cboIndex1.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
        Me.cboIndex1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cboIndex1.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cboIndex1.Properties.DisplayMember = "Name"
        Me.cboIndex1.Properties.ImmediatePopup = True
        Me.cboIndex1.Properties.NullText = resources.GetString("cboIndex1.Properties.NullText")
        Me.cboIndex1.Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.StartsWith
        Me.cboIndex1.Properties.PopupView = Me.GridLookUpEdit1View
        Me.cboIndex1.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.cboIndex1.Properties.ValueMember = "Name"
        '
        'GridLookUpEdit1View
        '
        Me.GridLookUpEdit1View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridLookUpEdit1View.Name = "GridLookUpEdit1View"
        Me.GridLookUpEdit1View.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridLookUpEdit1View.OptionsView.ShowGroupPanel = False
        '
        'cboMailingTyp
        '
        resources.ApplyResources(Me.cboMailingTyp, "cboMailingTyp")
        Me.cboMailingTyp.Name = "cboMailingTyp"
        Me.cboMailingTyp.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
        Me.cboMailingTyp.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cboMailingTyp.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cboMailingTyp.Properties.DisplayMember = "Name"
        Me.cboMailingTyp.Properties.ImmediatePopup = True
        Me.cboMailingTyp.Properties.NullText = resources.GetString("cboMailingTyp.Properties.NullText")
        Me.cboMailingTyp.Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.StartsWith
        Me.cboMailingTyp.Properties.PopupView = Me.GridViewMailingTyp
        Me.cboMailingTyp.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        '
        'GridViewMailingTyp
        '
        Me.GridViewMailingTyp.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colMailingTyp})
        Me.GridViewMailingTyp.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridViewMailingTyp.Name = "GridViewMailingTyp"
        Me.GridViewMailingTyp.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridViewMailingTyp.OptionsView.ShowGroupPanel = False
        '
        'colMailingTyp
        '
        resources.ApplyResources(Me.colMailingTyp, "colMailingTyp")
        Me.colMailingTyp.FieldName = "Name"
        Me.colMailingTyp.Name = "colMailingTyp"
        '
        'cboSpecialFeature
        '
        resources.ApplyResources(Me.cboSpecialFeature, "cboSpecialFeature")
        Me.cboSpecialFeature.Name = "cboSpecialFeature"
        Me.cboSpecialFeature.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
        Me.cboSpecialFeature.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cboSpecialFeature.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cboSpecialFeature.Properties.DisplayMember = "Feature"
        Me.cboSpecialFeature.Properties.ImmediatePopup = True
        Me.cboSpecialFeature.Properties.NullText = resources.GetString("cboSpecialFeature.Properties.NullText")
        Me.cboSpecialFeature.Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.StartsWith
        Me.cboSpecialFeature.Properties.PopupView = Me.GridViewSpecialFeature
        Me.cboSpecialFeature.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        '
        'GridViewSpecialFeature
        '
        Me.GridViewSpecialFeature.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colFeature})
        Me.GridViewSpecialFeature.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridViewSpecialFeature.Name = "GridViewSpecialFeature"
        Me.GridViewSpecialFeature.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridViewSpecialFeature.OptionsView.ShowGroupPanel = False
        '
        'colFeature
        '
        resources.ApplyResources(Me.colFeature, "colFeature")
        Me.colFeature.FieldName = "Feature"
        Me.colFeature.Name = "colFeature"
        '
        'TextEditContact
        '
        resources.ApplyResources(Me.TextEditContact, "TextEditContact")
        Me.TextEditContact.Name = "TextEditContact"
        '
        'RichEditText
        '
        resources.ApplyResources(Me.RichEditText, "RichEditText")
        Me.RichEditText.Name = "RichEditText"
        Me.RichEditText.Properties.ShowCaretInReadOnly = False
        '
        'EntryForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TextEditContact)
        Me.Controls.Add(Me.cboSpecialFeature)
        Me.Controls.Add(Me.cboMailingTyp)
        Me.Controls.Add(Me.lblIndex6)
        Me.Controls.Add(Me.lblIndex5)
        Me.Controls.Add(Me.lblIndex4)
        Me.Controls.Add(Me.lblIndex3)
        Me.Controls.Add(Me.lblIndex2)
        Me.Controls.Add(Me.lblIndex1)
        Me.Controls.Add(Me.SimpleButtonNewContactTemp)
        Me.Controls.Add(Me.LabelControl12)
        Me.Controls.Add(Me.LabelControl10)
        Me.Controls.Add(Me.DateEditRecieved)
        Me.Controls.Add(Me.LabelControl8)
        Me.Controls.Add(Me.DateEditSentOn)
        Me.Controls.Add(Me.LabelControl11)
        Me.Controls.Add(Me.chkbSaved)
        Me.Controls.Add(Me.ComboBoxEditDirection)
        Me.Controls.Add(Me.MemoEditContent)
        Me.Controls.Add(Me.LabelControl9)
        Me.Controls.Add(Me.LabelControl7)
        Me.Controls.Add(Me.LabelControl6)
        Me.Controls.Add(Me.LabelControl5)
        Me.Controls.Add(Me.LabelControl4)
        Me.Controls.Add(Me.LabelControl3)
        Me.Controls.Add(Me.LabelControl2)
        Me.Controls.Add(Me.SimpleButton2)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.SimpleButton1)
        Me.Controls.Add(Me.DateEditDate)
        Me.Controls.Add(Me.ComboboxEditUser)
        Me.Controls.Add(Me.cboSubject)
        Me.Controls.Add(Me.cboContact)
        Me.Controls.Add(Me.cboIndex2)
        Me.Controls.Add(Me.cboIndex3)
        Me.Controls.Add(Me.cboIndex4)
        Me.Controls.Add(Me.cboIndex5)
        Me.Controls.Add(Me.cboIndex6)
        Me.Controls.Add(Me.cboIndex1)
        Me.Controls.Add(Me.RichEditText)
        Me.IconOptions.ShowIcon = False
        Me.MaximizeBox = False
        Me.Name = "EntryForm"
        CType(Me.DateEditDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEditDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MemoEditContent.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboboxEditUser.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEditSentOn.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEditSentOn.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEditRecieved.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEditRecieved.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboSubject.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboContact.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEdit1View, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboIndex2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboIndex3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboIndex4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboIndex5.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboIndex6.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboIndex1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridLookUpEdit1View, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboMailingTyp.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewMailingTyp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboSpecialFeature.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewSpecialFeature, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditContact.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RichEditText.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents DateEditDate As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl9 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents MemoEditContent As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents ComboBoxEditDirection As System.Windows.Forms.ComboBox
    Friend WithEvents chkbSaved As System.Windows.Forms.CheckBox
    Friend WithEvents LabelControl11 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ComboboxEditUser As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents DateEditSentOn As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LabelControl10 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents DateEditRecieved As DevExpress.XtraEditors.DateEdit
    Friend WithEvents cboSubject As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl12 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SimpleButtonNewContactTemp As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblIndex1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblIndex2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblIndex3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblIndex4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblIndex5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblIndex6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cboContact As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents SearchLookUpEdit1View As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn4 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents cboIndex2 As DevExpress.XtraEditors.GridLookUpEdit
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents cboIndex3 As DevExpress.XtraEditors.GridLookUpEdit
    Friend WithEvents GridView3 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents cboIndex4 As DevExpress.XtraEditors.GridLookUpEdit
    Friend WithEvents GridView4 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents cboIndex5 As DevExpress.XtraEditors.GridLookUpEdit
    Friend WithEvents GridView5 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents cboIndex6 As DevExpress.XtraEditors.GridLookUpEdit
    Friend WithEvents GridView6 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents cboIndex1 As DevExpress.XtraEditors.GridLookUpEdit
    Friend WithEvents GridLookUpEdit1View As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents cboMailingTyp As DevExpress.XtraEditors.GridLookUpEdit
    Friend WithEvents GridViewMailingTyp As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents cboSpecialFeature As DevExpress.XtraEditors.GridLookUpEdit
    Friend WithEvents GridViewSpecialFeature As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colFeature As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMailingTyp As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn5 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents TextEditContact As DevExpress.XtraEditors.TextEdit
    Friend WithEvents RichEditText As RichEditSearchEditor.RichEditSearchEdit
End Class
