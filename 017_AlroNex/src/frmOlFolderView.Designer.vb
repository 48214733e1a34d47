<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOlFolderView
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
        Me.FoldersArrayBindingSource = New System.Windows.Forms.BindingSource
        Me.FolderGridControl = New DevExpress.XtraGrid.GridControl
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.colFolderPath = New DevExpress.XtraGrid.Columns.GridColumn
        Me.colEntryID = New DevExpress.XtraGrid.Columns.GridColumn
        Me.colIsArchiv = New DevExpress.XtraGrid.Columns.GridColumn
        Me.colStoreID = New DevExpress.XtraGrid.Columns.GridColumn
        Me.colDocPath = New DevExpress.XtraGrid.Columns.GridColumn
        Me.colHideArchiv = New DevExpress.XtraGrid.Columns.GridColumn
        Me.cmdOk = New DevExpress.XtraEditors.SimpleButton
        Me.cmdAdd = New DevExpress.XtraEditors.SimpleButton
        Me.cmdRemove = New DevExpress.XtraEditors.SimpleButton
        Me.SimpleButtonAddUserCalender = New DevExpress.XtraEditors.SimpleButton
        CType(Me.FoldersArrayBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FolderGridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FoldersArrayBindingSource
        '
        Me.FoldersArrayBindingSource.DataSource = GetType(Elledex.Core.Configuration.Config.OutlookConfig.OLFolderConfig)
        '
        'FolderGridControl
        '
        Me.FolderGridControl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FolderGridControl.DataSource = Me.FoldersArrayBindingSource
        Me.FolderGridControl.Location = New System.Drawing.Point(12, 12)
        Me.FolderGridControl.MainView = Me.GridView1
        Me.FolderGridControl.Name = "FolderGridControl"
        Me.FolderGridControl.Size = New System.Drawing.Size(850, 378)
        Me.FolderGridControl.TabIndex = 1
        Me.FolderGridControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colFolderPath, Me.colEntryID, Me.colIsArchiv, Me.colStoreID, Me.colDocPath, Me.colHideArchiv})
        Me.GridView1.GridControl = Me.FolderGridControl
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsCustomization.AllowGroup = False
        Me.GridView1.OptionsMenu.EnableColumnMenu = False
        Me.GridView1.OptionsMenu.EnableFooterMenu = False
        Me.GridView1.OptionsMenu.EnableGroupPanelMenu = False
        Me.GridView1.OptionsSelection.MultiSelect = True
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'colFolderPath
        '
        Me.colFolderPath.Caption = "Ordner-Pfad"
        Me.colFolderPath.FieldName = "FolderPath"
        Me.colFolderPath.Name = "colFolderPath"
        Me.colFolderPath.OptionsColumn.AllowEdit = False
        Me.colFolderPath.Visible = True
        Me.colFolderPath.VisibleIndex = 0
        Me.colFolderPath.Width = 463
        '
        'colEntryID
        '
        Me.colEntryID.FieldName = "EntryID"
        Me.colEntryID.Name = "colEntryID"
        '
        'colIsArchiv
        '
        Me.colIsArchiv.AppearanceHeader.Options.UseTextOptions = True
        Me.colIsArchiv.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colIsArchiv.Caption = "Aktives Archiv"
        Me.colIsArchiv.FieldName = "IsArchiv"
        Me.colIsArchiv.MaxWidth = 90
        Me.colIsArchiv.MinWidth = 90
        Me.colIsArchiv.Name = "colIsArchiv"
        Me.colIsArchiv.ToolTip = "Dieser Archivordner wird in den Übersichten angezeigt aber NICHT bei Neuanlage v" & _
            "on Elementen angeboten."
        Me.colIsArchiv.Visible = True
        Me.colIsArchiv.VisibleIndex = 1
        Me.colIsArchiv.Width = 90
        '
        'colStoreID
        '
        Me.colStoreID.FieldName = "StoreID"
        Me.colStoreID.Name = "colStoreID"
        '
        'colDocPath
        '
        Me.colDocPath.FieldName = "DocPath"
        Me.colDocPath.Name = "colDocPath"
        '
        'colHideArchiv
        '
        Me.colHideArchiv.Caption = "Passives Archiv"
        Me.colHideArchiv.FieldName = "HideArchiv"
        Me.colHideArchiv.MaxWidth = 90
        Me.colHideArchiv.MinWidth = 90
        Me.colHideArchiv.Name = "colHideArchiv"
        Me.colHideArchiv.ToolTip = "Dieser Archivordner wird in den Übersichten NICHT angezeigt und bei Neuanlagen vo" & _
            "n Vorgängen nicht angeboten. Er dient zur Auslagerung von nicht mehr benötigten " & _
            "Vorgängen / Dateien."
        Me.colHideArchiv.Visible = True
        Me.colHideArchiv.VisibleIndex = 2
        Me.colHideArchiv.Width = 90
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOk.Location = New System.Drawing.Point(787, 396)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 23)
        Me.cmdOk.TabIndex = 2
        Me.cmdOk.Text = "OK"
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.Location = New System.Drawing.Point(12, 396)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(75, 23)
        Me.cmdAdd.TabIndex = 3
        Me.cmdAdd.Text = "Hinzufügen"
        '
        'cmdRemove
        '
        Me.cmdRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdRemove.Location = New System.Drawing.Point(93, 396)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Size = New System.Drawing.Size(75, 23)
        Me.cmdRemove.TabIndex = 4
        Me.cmdRemove.Text = "Entfernen"
        '
        'SimpleButtonAddUserCalender
        '
        Me.SimpleButtonAddUserCalender.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SimpleButtonAddUserCalender.Location = New System.Drawing.Point(187, 396)
        Me.SimpleButtonAddUserCalender.Name = "SimpleButtonAddUserCalender"
        Me.SimpleButtonAddUserCalender.Size = New System.Drawing.Size(198, 23)
        Me.SimpleButtonAddUserCalender.TabIndex = 5
        Me.SimpleButtonAddUserCalender.Text = "Freigegebene Kalender hinzufügen"
        Me.SimpleButtonAddUserCalender.Visible = False
        '
        'frmOlFolderView
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdOk
        Me.ClientSize = New System.Drawing.Size(874, 435)
        Me.Controls.Add(Me.SimpleButtonAddUserCalender)
        Me.Controls.Add(Me.cmdRemove)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.FolderGridControl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmOlFolderView"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Weitere Ordner"
        CType(Me.FoldersArrayBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FolderGridControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FoldersArrayBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents FolderGridControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colFolderPath As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colEntryID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsArchiv As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colStoreID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDocPath As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents cmdOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdAdd As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdRemove As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents colHideArchiv As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SimpleButtonAddUserCalender As DevExpress.XtraEditors.SimpleButton
End Class
