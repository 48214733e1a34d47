Namespace Elledex.Forms.FormatCondition
Partial Class ConditionsEditor
    Inherits DevExpress.XtraEditors.XtraForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.panelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.sbRemove = New DevExpress.XtraEditors.SimpleButton()
        Me.panelControl3 = New DevExpress.XtraEditors.PanelControl()
        Me.DropDownButtonNewCondition = New DevExpress.XtraEditors.DropDownButton()
        Me.PopupMenuColumns = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.BarSubItemAllgemein = New DevExpress.XtraBars.BarSubItem()
        Me.BarSubItemContact = New DevExpress.XtraBars.BarSubItem()
        Me.BarSubItemAdrFields = New DevExpress.XtraBars.BarSubItem()
        Me.BarSubItemActivity = New DevExpress.XtraBars.BarSubItem()
        Me.BarSubItemIndex = New DevExpress.XtraBars.BarSubItem()
        Me.BarSubItemSeminar = New DevExpress.XtraBars.BarSubItem()
        Me.BarSubItemUserProperies = New DevExpress.XtraBars.BarSubItem()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.panelControl2 = New DevExpress.XtraEditors.PanelControl()
        Me.ConditionsItem1 = New Elledex.Forms.FormatCondition.ConditionsItemControl()
        Me.FormatItemList = New DevExpress.XtraEditors.ListBoxControl()
        Me.splitter1 = New DevExpress.XtraEditors.SplitterControl()
        Me.ContainerFixComponent1 = New Elledex.VisualStudioHelper.ContainerFixComponent(Me.components)
        CType(Me.panelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelControl1.SuspendLayout()
        CType(Me.panelControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelControl3.SuspendLayout()
        CType(Me.PopupMenuColumns, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.panelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelControl2.SuspendLayout()
        CType(Me.FormatItemList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panelControl1
        '
        Me.panelControl1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.panelControl1.Controls.Add(Me.sbRemove)
        Me.panelControl1.Controls.Add(Me.panelControl3)
        Me.panelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelControl1.Location = New System.Drawing.Point(4, 4)
        Me.panelControl1.Name = "panelControl1"
        Me.panelControl1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.panelControl1.Size = New System.Drawing.Size(976, 29)
        Me.panelControl1.TabIndex = 0
        '
        'sbRemove
        '
        Me.sbRemove.Dock = System.Windows.Forms.DockStyle.Left
        Me.sbRemove.Enabled = False
        Me.sbRemove.Location = New System.Drawing.Point(161, 0)
        Me.sbRemove.Name = "sbRemove"
        Me.sbRemove.Size = New System.Drawing.Size(116, 25)
        Me.sbRemove.TabIndex = 1
        Me.sbRemove.Text = "Entfernen"
        '
        'panelControl3
        '
        Me.panelControl3.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.panelControl3.Appearance.Options.UseBackColor = True
        Me.panelControl3.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.panelControl3.Controls.Add(Me.DropDownButtonNewCondition)
        Me.panelControl3.Dock = System.Windows.Forms.DockStyle.Left
        Me.panelControl3.Location = New System.Drawing.Point(0, 0)
        Me.panelControl3.Name = "panelControl3"
        Me.panelControl3.Size = New System.Drawing.Size(161, 25)
        Me.panelControl3.TabIndex = 2
        '
        'DropDownButtonNewCondition
        '
        Me.DropDownButtonNewCondition.Dock = System.Windows.Forms.DockStyle.Left
        Me.DropDownButtonNewCondition.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Hide
        Me.DropDownButtonNewCondition.DropDownControl = Me.PopupMenuColumns
        Me.DropDownButtonNewCondition.Location = New System.Drawing.Point(0, 0)
        Me.DropDownButtonNewCondition.Name = "DropDownButtonNewCondition"
        Me.BarManager1.SetPopupContextMenu(Me.DropDownButtonNewCondition, Me.PopupMenuColumns)
        Me.DropDownButtonNewCondition.Size = New System.Drawing.Size(155, 25)
        Me.DropDownButtonNewCondition.TabIndex = 3
        Me.DropDownButtonNewCondition.Text = "Neue Formatierung"
        '
        'PopupMenuColumns
        '
        Me.PopupMenuColumns.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItemAllgemein), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItemContact, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItemAdrFields), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItemActivity, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItemIndex), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItemSeminar), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItemUserProperies, True)})
        Me.PopupMenuColumns.Manager = Me.BarManager1
        Me.PopupMenuColumns.Name = "PopupMenuColumns"
        '
        'BarSubItemAllgemein
        '
        Me.BarSubItemAllgemein.Caption = "Allgemein"
        Me.BarSubItemAllgemein.Id = 1
        Me.BarSubItemAllgemein.Name = "BarSubItemAllgemein"
        '
        'BarSubItemContact
        '
        Me.BarSubItemContact.Caption = "Kontakt"
        Me.BarSubItemContact.Id = 2
        Me.BarSubItemContact.Name = "BarSubItemContact"
        '
        'BarSubItemAdrFields
        '
        Me.BarSubItemAdrFields.Caption = "Adress-Selektion"
        Me.BarSubItemAdrFields.Id = 3
        Me.BarSubItemAdrFields.Name = "BarSubItemAdrFields"
        '
        'BarSubItemActivity
        '
        Me.BarSubItemActivity.Caption = "Vorgang"
        Me.BarSubItemActivity.Id = 4
        Me.BarSubItemActivity.Name = "BarSubItemActivity"
        '
        'BarSubItemIndex
        '
        Me.BarSubItemIndex.Caption = "Indexfelder"
        Me.BarSubItemIndex.Id = 5
        Me.BarSubItemIndex.Name = "BarSubItemIndex"
        '
        'BarSubItemSeminar
        '
        Me.BarSubItemSeminar.Caption = "Seminarverwaltung"
        Me.BarSubItemSeminar.Id = 6
        Me.BarSubItemSeminar.Name = "BarSubItemSeminar"
        '
        'BarSubItemUserProperies
        '
        Me.BarSubItemUserProperies.Caption = "Benutzerdefinierte Felder"
        Me.BarSubItemUserProperies.Id = 7
        Me.BarSubItemUserProperies.Name = "BarSubItemUserProperies"
        '
        'BarManager1
        '
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarSubItemAllgemein, Me.BarSubItemContact, Me.BarSubItemAdrFields, Me.BarSubItemActivity, Me.BarSubItemIndex, Me.BarSubItemSeminar, Me.BarSubItemUserProperies})
        Me.BarManager1.MaxItemId = 8
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(4, 4)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(976, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(4, 543)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(976, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(4, 4)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 539)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(980, 4)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 539)
        '
        'panelControl2
        '
        Me.panelControl2.Controls.Add(Me.ConditionsItem1)
        Me.panelControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelControl2.Location = New System.Drawing.Point(286, 33)
        Me.panelControl2.Name = "panelControl2"
        Me.panelControl2.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.panelControl2.Size = New System.Drawing.Size(694, 510)
        Me.panelControl2.TabIndex = 2
        '
        'ConditionsItem1
        '
        Me.ConditionsItem1.BackColor = System.Drawing.Color.Transparent
        Me.ConditionsItem1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ConditionsItem1.Location = New System.Drawing.Point(6, 6)
        Me.ConditionsItem1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ConditionsItem1.Name = "ConditionsItem1"
        Me.ConditionsItem1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ConditionsItem1.Size = New System.Drawing.Size(682, 498)
        Me.ConditionsItem1.TabIndex = 0
        '
        'FormatItemList
        '
        Me.FormatItemList.AllowDrop = True
        Me.FormatItemList.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormatItemList.Dock = System.Windows.Forms.DockStyle.Left
        Me.FormatItemList.ItemAutoHeight = True
        Me.FormatItemList.ItemHeight = 16
        Me.FormatItemList.Location = New System.Drawing.Point(4, 33)
        Me.FormatItemList.Name = "FormatItemList"
        Me.FormatItemList.Size = New System.Drawing.Size(277, 510)
        Me.FormatItemList.TabIndex = 1
        '
        'splitter1
        '
        Me.splitter1.Location = New System.Drawing.Point(281, 33)
        Me.splitter1.Name = "splitter1"
        Me.splitter1.Size = New System.Drawing.Size(5, 510)
        Me.splitter1.TabIndex = 2
        Me.splitter1.TabStop = False
        '
        'ConditionsEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(984, 547)
        Me.Controls.Add(Me.panelControl2)
        Me.Controls.Add(Me.splitter1)
        Me.Controls.Add(Me.FormatItemList)
        Me.Controls.Add(Me.panelControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(600, 400)
        Me.Name = "ConditionsEditor"
        Me.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Editor - Bedingte Formatierung"
        CType(Me.panelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelControl1.ResumeLayout(False)
        CType(Me.panelControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelControl3.ResumeLayout(False)
        CType(Me.PopupMenuColumns, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.panelControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelControl2.ResumeLayout(False)
        CType(Me.FormatItemList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private panelControl1 As DevExpress.XtraEditors.PanelControl
    Private panelControl2 As DevExpress.XtraEditors.PanelControl
    Private WithEvents sbRemove As DevExpress.XtraEditors.SimpleButton
    Private splitter1 As DevExpress.XtraEditors.SplitterControl
    Private WithEvents FormatItemList As DevExpress.XtraEditors.ListBoxControl
    Private panelControl3 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents ConditionsItem1 As ConditionsItemControl
    Friend WithEvents DropDownButtonNewCondition As DevExpress.XtraEditors.DropDownButton
    Friend WithEvents PopupMenuColumns As DevExpress.XtraBars.PopupMenu
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl

    Friend WithEvents BarSubItemAllgemein As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarSubItemContact As DevExpress.XtraBars.BarSubItem

    Friend WithEvents BarSubItemAdrFields As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarSubItemActivity As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarSubItemIndex As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarSubItemSeminar As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarSubItemUserProperies As DevExpress.XtraBars.BarSubItem
    Friend WithEvents ContainerFixComponent1 As Elledex.VisualStudioHelper.ContainerFixComponent
End Class
End Namespace
