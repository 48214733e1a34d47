<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TableForm
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TableForm))
        Me.RibbonControl = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.SharedImageCollection1 = New DevExpress.Utils.SharedImageCollection(Me.components)
        Me.BarButtonItemSaveClose = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItemStatus = New DevExpress.XtraBars.BarStaticItem()
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroupAction = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupStatus = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonStatusBar = New DevExpress.XtraBars.Ribbon.RibbonStatusBar()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.RepositoryItemImageComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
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
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl.ExpandCollapseItem, Me.BarButtonItemSaveClose, Me.BarStaticItemStatus, Me.BarStaticItem1})
        Me.RibbonControl.LargeImages = Me.SharedImageCollection1
        Me.RibbonControl.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl.MaxItemId = 4
        Me.RibbonControl.Name = "RibbonControl"
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1})
        Me.RibbonControl.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonControlStyle.Office2010
        Me.RibbonControl.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl.ShowPageHeadersMode = DevExpress.XtraBars.Ribbon.ShowPageHeadersMode.Hide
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
        'BarButtonItemSaveClose
        '
        Me.BarButtonItemSaveClose.Caption = "Speichern und Schließen"
        Me.BarButtonItemSaveClose.Id = 1
        Me.BarButtonItemSaveClose.ImageOptions.ImageIndex = 13
        Me.BarButtonItemSaveClose.ImageOptions.LargeImageIndex = 13
        Me.BarButtonItemSaveClose.Name = "BarButtonItemSaveClose"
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
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroupAction, Me.RibbonPageGroupStatus})
        Me.RibbonPage1.Name = "RibbonPage1"
        Me.RibbonPage1.Text = "Start"
        '
        'RibbonPageGroupAction
        '
        Me.RibbonPageGroupAction.ItemLinks.Add(Me.BarButtonItemSaveClose)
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
        'TableForm
        '
        Me.AllowFormGlass = DevExpress.Utils.DefaultBoolean.[True]
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(847, 585)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.RibbonStatusBar)
        Me.Controls.Add(Me.RibbonControl)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "TableForm"
        Me.Ribbon = Me.RibbonControl
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.StatusBar = Me.RibbonStatusBar
        Me.Text = "TableForm"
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
    Friend WithEvents BarButtonItemSaveClose As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents RepositoryItemImageComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
    Friend WithEvents BarStaticItemStatus As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents RibbonPageGroupStatus As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarStaticItem1 As DevExpress.XtraBars.BarStaticItem
End Class
