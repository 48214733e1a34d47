<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FileForm
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FileForm))
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem5 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem5 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Me.RibbonControl = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.SharedImageCollection1 = New DevExpress.Utils.SharedImageCollection(Me.components)
        Me.BarButtonItemClose = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItemStatus = New DevExpress.XtraBars.BarStaticItem()
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem()
        Me.BarButtonItemRepair = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemExport = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemChangeSelectedRootPathes = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroupAction = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupStatus = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonStatusBar = New DevExpress.XtraBars.Ribbon.RibbonStatusBar()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.RepositoryItemImageComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemChangeSelectedRootPathes2 = New DevExpress.XtraBars.BarButtonItem()
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SharedImageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SharedImageCollection1.ImageSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemImageComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Images = Me.SharedImageCollection1
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl.ExpandCollapseItem, Me.BarButtonItemClose, Me.BarStaticItemStatus, Me.BarStaticItem1, Me.BarButtonItemRepair, Me.BarButtonItemExport, Me.BarButtonItemChangeSelectedRootPathes, Me.BarButtonItemChangeSelectedRootPathes2})
        Me.RibbonControl.LargeImages = Me.SharedImageCollection1
        Me.RibbonControl.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl.MaxItemId = 8
        Me.RibbonControl.Name = "RibbonControl"
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1})
        Me.RibbonControl.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonControlStyle.Office2010
        Me.RibbonControl.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl.ShowPageHeadersMode = DevExpress.XtraBars.Ribbon.ShowPageHeadersMode.Show
        Me.RibbonControl.Size = New System.Drawing.Size(847, 122)
        Me.RibbonControl.StatusBar = Me.RibbonStatusBar
        '
        'SharedImageCollection1
        '
        Me.SharedImageCollection1.ImageSource.ImageStream = CType(resources.GetObject("SharedImageCollection1.ImageSource.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(0, "NewMember16.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(1, "NewMember32.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(2, "Options16.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(3, "Options32.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(4, "refresh16.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(5, "refresh32.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(6, "Toolbox16.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(7, "Toolbox32.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(8, "User.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(9, "User32.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(10, "Delete16.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(11, "Delete32.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(12, "FileSave16.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(13, "FileSave32.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(14, "Clarification.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(15, "Intern.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(16, "Direction.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(17, "Direction_Incoming.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(18, "Direction_Outgoing.png")
        Me.SharedImageCollection1.ParentControl = Me
        '
        'BarButtonItemClose
        '
        Me.BarButtonItemClose.Caption = "Schließen"
        Me.BarButtonItemClose.Id = 1
        Me.BarButtonItemClose.ImageOptions.Image = CType(resources.GetObject("BarButtonItemClose.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItemClose.Name = "BarButtonItemClose"
        Me.BarButtonItemClose.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'BarStaticItemStatus
        '
        Me.BarStaticItemStatus.Caption = "Status"
        Me.BarStaticItemStatus.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.BarStaticItemStatus.Id = 2
        Me.BarStaticItemStatus.Name = "BarStaticItemStatus"
        '
        'BarStaticItem1
        '
        Me.BarStaticItem1.Id = 3
        Me.BarStaticItem1.Name = "BarStaticItem1"
        '
        'BarButtonItemRepair
        '
        Me.BarButtonItemRepair.Caption = "Alle Einträge wiederherstellen"
        Me.BarButtonItemRepair.Id = 4
        Me.BarButtonItemRepair.Name = "BarButtonItemRepair"
        ToolTipTitleItem5.Text = "Alle Einträge wiederherstellen"
        ToolTipItem5.LeftIndent = 6
        ToolTipItem5.Text = "Stellt alle Einträge mit einer OITaskID wieder her."
        SuperToolTip3.Items.Add(ToolTipTitleItem5)
        SuperToolTip3.Items.Add(ToolTipItem5)
        Me.BarButtonItemRepair.SuperTip = SuperToolTip3
        Me.BarButtonItemRepair.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BarButtonItemExport
        '
        Me.BarButtonItemExport.Caption = "Export"
        Me.BarButtonItemExport.Id = 5
        Me.BarButtonItemExport.ImageOptions.Image = CType(resources.GetObject("BarButtonItemExport.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItemExport.Name = "BarButtonItemExport"
        Me.BarButtonItemExport.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'BarButtonItemChangeSelectedRootPathes
        '
        Me.BarButtonItemChangeSelectedRootPathes.Caption = "Rootpfade (gefilterte) im Elledex ändern"
        Me.BarButtonItemChangeSelectedRootPathes.Id = 6
        Me.BarButtonItemChangeSelectedRootPathes.Name = "BarButtonItemChangeSelectedRootPathes"
        Me.BarButtonItemChangeSelectedRootPathes.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroupAction, Me.RibbonPageGroupStatus})
        Me.RibbonPage1.Name = "RibbonPage1"
        Me.RibbonPage1.Text = "Start"
        '
        'RibbonPageGroupAction
        '
        Me.RibbonPageGroupAction.ItemLinks.Add(Me.BarButtonItemClose)
        Me.RibbonPageGroupAction.ItemLinks.Add(Me.BarButtonItemExport, True)
        Me.RibbonPageGroupAction.ItemLinks.Add(Me.BarButtonItemRepair, True)
        Me.RibbonPageGroupAction.ItemLinks.Add(Me.BarButtonItemChangeSelectedRootPathes)
        Me.RibbonPageGroupAction.ItemLinks.Add(Me.BarButtonItemChangeSelectedRootPathes2)
        Me.RibbonPageGroupAction.Name = "RibbonPageGroupAction"
        Me.RibbonPageGroupAction.Text = "Aktion"
        '
        'RibbonPageGroupStatus
        '
        Me.RibbonPageGroupStatus.ItemLinks.Add(Me.BarStaticItem1)
        Me.RibbonPageGroupStatus.ItemLinks.Add(Me.BarStaticItemStatus)
        Me.RibbonPageGroupStatus.Name = "RibbonPageGroupStatus"
        Me.RibbonPageGroupStatus.Visible = False
        '
        'RibbonStatusBar
        '
        Me.RibbonStatusBar.Location = New System.Drawing.Point(0, 554)
        Me.RibbonStatusBar.Name = "RibbonStatusBar"
        Me.RibbonStatusBar.Ribbon = Me.RibbonControl
        Me.RibbonStatusBar.Size = New System.Drawing.Size(847, 31)
        '
        'GridControl1
        '
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.Location = New System.Drawing.Point(0, 122)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.MenuManager = Me.RibbonControl
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemImageComboBox1})
        Me.GridControl1.Size = New System.Drawing.Size(847, 432)
        Me.GridControl1.TabIndex = 2
        Me.GridControl1.UseEmbeddedNavigator = True
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsView.ShowAutoFilterRow = True
        '
        'RepositoryItemImageComboBox1
        '
        Me.RepositoryItemImageComboBox1.AutoHeight = False
        Me.RepositoryItemImageComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemImageComboBox1.Name = "RepositoryItemImageComboBox1"
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "Rootpfade (gefilterte) im Elledex ändern"
        Me.BarButtonItem1.Id = 6
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'BarButtonItemChangeSelectedRootPathes2
        '
        Me.BarButtonItemChangeSelectedRootPathes2.Caption = "Rootpfade (gefilterte) im Elledex ändern"
        Me.BarButtonItemChangeSelectedRootPathes2.Id = 7
        Me.BarButtonItemChangeSelectedRootPathes2.Name = "BarButtonItemChangeSelectedRootPathes2"
        Me.BarButtonItemChangeSelectedRootPathes2.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'FileForm
        '
        Me.AllowFormGlass = DevExpress.Utils.DefaultBoolean.[True]
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(847, 585)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.RibbonStatusBar)
        Me.Controls.Add(Me.RibbonControl)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FileForm"
        Me.Ribbon = Me.RibbonControl
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.StatusBar = Me.RibbonStatusBar
        Me.Text = "FileForm"
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SharedImageCollection1.ImageSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SharedImageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemImageComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents RibbonControl As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroupAction As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonStatusBar As DevExpress.XtraBars.Ribbon.RibbonStatusBar
    Friend WithEvents SharedImageCollection1 As DevExpress.Utils.SharedImageCollection
    Friend WithEvents BarButtonItemClose As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents RepositoryItemImageComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
    Friend WithEvents BarStaticItemStatus As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents RibbonPageGroupStatus As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarStaticItem1 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarButtonItemRepair As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemExport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemChangeSelectedRootPathes As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemChangeSelectedRootPathes2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem

End Class
