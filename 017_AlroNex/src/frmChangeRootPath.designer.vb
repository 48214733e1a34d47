<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmChangeRootPath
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChangeRootPath))
        Me.DefaultLookAndFeel1 = New DevExpress.LookAndFeel.DefaultLookAndFeel(Me.components)
        Me.cmdFolderTask = New DevExpress.XtraEditors.SimpleButton()
        Me.frmChangeRootPathLayoutControl1ConvertedLayout = New DevExpress.XtraLayout.LayoutControl()
        Me.cmdOldRoot = New DevExpress.XtraEditors.SimpleButton()
        Me.ProgressBarControl1 = New DevExpress.XtraEditors.ProgressBarControl()
        Me.cmdOpenedTasks = New DevExpress.XtraEditors.SimpleButton()
        Me.cmdSelectedTasks = New DevExpress.XtraEditors.SimpleButton()
        Me.cmdNewRoot = New DevExpress.XtraEditors.SimpleButton()
        Me.txtNewRoot = New DevExpress.XtraEditors.TextEdit()
        Me.txtOldRoot = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.cmdOpenedTasksitem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.cmdSelectedTasksitem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SimpleLabelItem1 = New DevExpress.XtraLayout.SimpleLabelItem()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.cmdOldRootitem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.txtOldRootitem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.cmdNewRootitem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.txtNewRootitem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.cmdFolderTaskitem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SimpleSeparator1 = New DevExpress.XtraLayout.SimpleSeparator()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem4 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.SimpleSeparator2 = New DevExpress.XtraLayout.SimpleSeparator()
        Me.ProgressBarControl1item = New DevExpress.XtraLayout.LayoutControlItem()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.SimpleButtonCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.LayoutControlItemSimpelButtonCancel = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem5 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem6 = New DevExpress.XtraLayout.EmptySpaceItem()
        CType(Me.frmChangeRootPathLayoutControl1ConvertedLayout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmChangeRootPathLayoutControl1ConvertedLayout.SuspendLayout()
        CType(Me.ProgressBarControl1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNewRoot.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOldRoot.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdOpenedTasksitem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSelectedTasksitem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleLabelItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdOldRootitem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOldRootitem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNewRootitem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNewRootitem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdFolderTaskitem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleSeparator1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleSeparator2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProgressBarControl1item, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemSimpelButtonCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdFolderTask
        '
        Me.cmdFolderTask.Location = New System.Drawing.Point(145, 188)
        Me.cmdFolderTask.Name = "cmdFolderTask"
        Me.cmdFolderTask.Size = New System.Drawing.Size(291, 22)
        Me.cmdFolderTask.StyleController = Me.frmChangeRootPathLayoutControl1ConvertedLayout
        Me.cmdFolderTask.TabIndex = 0
        Me.cmdFolderTask.Text = "Alle Elemente eines Vorgangsordners ändern"
        '
        'frmChangeRootPathLayoutControl1ConvertedLayout
        '
        Me.frmChangeRootPathLayoutControl1ConvertedLayout.Controls.Add(Me.cmdOldRoot)
        Me.frmChangeRootPathLayoutControl1ConvertedLayout.Controls.Add(Me.ProgressBarControl1)
        Me.frmChangeRootPathLayoutControl1ConvertedLayout.Controls.Add(Me.cmdOpenedTasks)
        Me.frmChangeRootPathLayoutControl1ConvertedLayout.Controls.Add(Me.cmdSelectedTasks)
        Me.frmChangeRootPathLayoutControl1ConvertedLayout.Controls.Add(Me.cmdNewRoot)
        Me.frmChangeRootPathLayoutControl1ConvertedLayout.Controls.Add(Me.txtNewRoot)
        Me.frmChangeRootPathLayoutControl1ConvertedLayout.Controls.Add(Me.txtOldRoot)
        Me.frmChangeRootPathLayoutControl1ConvertedLayout.Controls.Add(Me.cmdFolderTask)
        Me.frmChangeRootPathLayoutControl1ConvertedLayout.Controls.Add(Me.SimpleButtonCancel)
        Me.frmChangeRootPathLayoutControl1ConvertedLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmChangeRootPathLayoutControl1ConvertedLayout.Location = New System.Drawing.Point(0, 0)
        Me.frmChangeRootPathLayoutControl1ConvertedLayout.Name = "frmChangeRootPathLayoutControl1ConvertedLayout"
        Me.frmChangeRootPathLayoutControl1ConvertedLayout.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(1003, 279, 650, 656)
        Me.frmChangeRootPathLayoutControl1ConvertedLayout.Root = Me.LayoutControlGroup1
        Me.frmChangeRootPathLayoutControl1ConvertedLayout.Size = New System.Drawing.Size(799, 335)
        Me.frmChangeRootPathLayoutControl1ConvertedLayout.TabIndex = 12
        '
        'cmdOldRoot
        '
        Me.cmdOldRoot.ImageOptions.ImageUri.Uri = "Open"
        Me.cmdOldRoot.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.cmdOldRoot.Location = New System.Drawing.Point(15, 129)
        Me.cmdOldRoot.Name = "cmdOldRoot"
        Me.cmdOldRoot.Size = New System.Drawing.Size(126, 22)
        Me.cmdOldRoot.StyleController = Me.frmChangeRootPathLayoutControl1ConvertedLayout
        Me.cmdOldRoot.TabIndex = 5
        Me.cmdOldRoot.Text = "Alter Rootpfad:"
        '
        'ProgressBarControl1
        '
        Me.ProgressBarControl1.Location = New System.Drawing.Point(59, 286)
        Me.ProgressBarControl1.Name = "ProgressBarControl1"
        Me.ProgressBarControl1.Properties.PercentView = False
        Me.ProgressBarControl1.Properties.ShowTitle = True
        Me.ProgressBarControl1.Properties.Step = 1
        Me.ProgressBarControl1.ShowProgressInTaskBar = True
        Me.ProgressBarControl1.Size = New System.Drawing.Size(598, 18)
        Me.ProgressBarControl1.StyleController = Me.frmChangeRootPathLayoutControl1ConvertedLayout
        Me.ProgressBarControl1.TabIndex = 1
        '
        'cmdOpenedTasks
        '
        Me.cmdOpenedTasks.Location = New System.Drawing.Point(145, 240)
        Me.cmdOpenedTasks.Name = "cmdOpenedTasks"
        Me.cmdOpenedTasks.Size = New System.Drawing.Size(291, 22)
        Me.cmdOpenedTasks.StyleController = Me.frmChangeRootPathLayoutControl1ConvertedLayout
        Me.cmdOpenedTasks.TabIndex = 11
        Me.cmdOpenedTasks.Text = "Alle geöffneten Vorgänge ändern"
        Me.cmdOpenedTasks.Visible = False
        '
        'cmdSelectedTasks
        '
        Me.cmdSelectedTasks.Location = New System.Drawing.Point(145, 214)
        Me.cmdSelectedTasks.Name = "cmdSelectedTasks"
        Me.cmdSelectedTasks.Size = New System.Drawing.Size(291, 22)
        Me.cmdSelectedTasks.StyleController = Me.frmChangeRootPathLayoutControl1ConvertedLayout
        Me.cmdSelectedTasks.TabIndex = 10
        Me.cmdSelectedTasks.Text = "Alle markierten Elemente eines Vorgangsordners ändern"
        Me.cmdSelectedTasks.Visible = False
        '
        'cmdNewRoot
        '
        Me.cmdNewRoot.ImageOptions.ImageUri.Uri = "actions/open2"
        Me.cmdNewRoot.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.cmdNewRoot.Location = New System.Drawing.Point(15, 155)
        Me.cmdNewRoot.Name = "cmdNewRoot"
        Me.cmdNewRoot.Size = New System.Drawing.Size(126, 22)
        Me.cmdNewRoot.StyleController = Me.frmChangeRootPathLayoutControl1ConvertedLayout
        Me.cmdNewRoot.TabIndex = 7
        Me.cmdNewRoot.Text = "Neuer Rootpfad:"
        '
        'txtNewRoot
        '
        Me.txtNewRoot.Location = New System.Drawing.Point(145, 155)
        Me.txtNewRoot.Name = "txtNewRoot"
        Me.txtNewRoot.Size = New System.Drawing.Size(639, 20)
        Me.txtNewRoot.StyleController = Me.frmChangeRootPathLayoutControl1ConvertedLayout
        Me.txtNewRoot.TabIndex = 6
        '
        'txtOldRoot
        '
        Me.txtOldRoot.Location = New System.Drawing.Point(145, 129)
        Me.txtOldRoot.Name = "txtOldRoot"
        Me.txtOldRoot.Size = New System.Drawing.Size(639, 20)
        Me.txtOldRoot.StyleController = Me.frmChangeRootPathLayoutControl1ConvertedLayout
        Me.txtOldRoot.TabIndex = 2
        Me.txtOldRoot.ToolTip = "Tragen Sie hier den alten Rootpfad ein." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Mehrer" &
    " Pfade können mit ; Semikolons getrennt angegeben werden."
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.SimpleLabelItem1, Me.LayoutControlGroup2, Me.cmdFolderTaskitem, Me.SimpleSeparator1, Me.EmptySpaceItem2, Me.EmptySpaceItem3, Me.EmptySpaceItem4, Me.SimpleSeparator2, Me.ProgressBarControl1item, Me.LayoutControlItemSimpelButtonCancel, Me.EmptySpaceItem5, Me.cmdSelectedTasksitem, Me.cmdOpenedTasksitem, Me.EmptySpaceItem6})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.OptionsItemText.TextAlignMode = DevExpress.XtraLayout.TextAlignModeGroup.AlignLocal
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(799, 335)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'cmdOpenedTasksitem
        '
        Me.cmdOpenedTasksitem.Control = Me.cmdOpenedTasks
        Me.cmdOpenedTasksitem.Location = New System.Drawing.Point(137, 232)
        Me.cmdOpenedTasksitem.Name = "cmdOpenedTasksitem"
        Me.cmdOpenedTasksitem.Size = New System.Drawing.Size(295, 26)
        Me.cmdOpenedTasksitem.TextSize = New System.Drawing.Size(0, 0)
        Me.cmdOpenedTasksitem.TextVisible = False
        '
        'cmdSelectedTasksitem
        '
        Me.cmdSelectedTasksitem.Control = Me.cmdSelectedTasks
        Me.cmdSelectedTasksitem.Location = New System.Drawing.Point(137, 206)
        Me.cmdSelectedTasksitem.Name = "cmdSelectedTasksitem"
        Me.cmdSelectedTasksitem.Size = New System.Drawing.Size(295, 26)
        Me.cmdSelectedTasksitem.TextSize = New System.Drawing.Size(0, 0)
        Me.cmdSelectedTasksitem.TextVisible = False
        '
        'SimpleLabelItem1
        '
        Me.SimpleLabelItem1.AllowHotTrack = False
        Me.SimpleLabelItem1.ImageOptions.ImageUri.Uri = "outlook%20inspired/about"
        Me.SimpleLabelItem1.Location = New System.Drawing.Point(0, 0)
        Me.SimpleLabelItem1.Name = "SimpleLabelItem1"
        Me.SimpleLabelItem1.Size = New System.Drawing.Size(787, 82)
        Me.SimpleLabelItem1.Text = resources.GetString("SimpleLabelItem1.Text")
        Me.SimpleLabelItem1.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.SimpleLabelItem1.TextSize = New System.Drawing.Size(752, 78)
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.cmdOldRootitem, Me.txtOldRootitem, Me.cmdNewRootitem, Me.txtNewRootitem})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 93)
        Me.LayoutControlGroup2.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup2.Padding = New DevExpress.XtraLayout.Utils.Padding(4, 4, 4, 4)
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(787, 87)
        Me.LayoutControlGroup2.Text = "Pfade"
        '
        'cmdOldRootitem
        '
        Me.cmdOldRootitem.Control = Me.cmdOldRoot
        Me.cmdOldRootitem.ImageOptions.ImageToTextDistance = 0
        Me.cmdOldRootitem.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.cmdOldRootitem.Location = New System.Drawing.Point(0, 0)
        Me.cmdOldRootitem.Name = "cmdOldRootitem"
        Me.cmdOldRootitem.Size = New System.Drawing.Size(130, 26)
        Me.cmdOldRootitem.TextSize = New System.Drawing.Size(0, 0)
        Me.cmdOldRootitem.TextVisible = False
        '
        'txtOldRootitem
        '
        Me.txtOldRootitem.Control = Me.txtOldRoot
        Me.txtOldRootitem.Location = New System.Drawing.Point(130, 0)
        Me.txtOldRootitem.Name = "txtOldRootitem"
        Me.txtOldRootitem.Size = New System.Drawing.Size(643, 26)
        Me.txtOldRootitem.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.txtOldRootitem.TextSize = New System.Drawing.Size(0, 0)
        Me.txtOldRootitem.TextToControlDistance = 0
        Me.txtOldRootitem.TextVisible = False
        '
        'cmdNewRootitem
        '
        Me.cmdNewRootitem.Control = Me.cmdNewRoot
        Me.cmdNewRootitem.Location = New System.Drawing.Point(0, 26)
        Me.cmdNewRootitem.Name = "cmdNewRootitem"
        Me.cmdNewRootitem.Size = New System.Drawing.Size(130, 26)
        Me.cmdNewRootitem.TextSize = New System.Drawing.Size(0, 0)
        Me.cmdNewRootitem.TextVisible = False
        '
        'txtNewRootitem
        '
        Me.txtNewRootitem.Control = Me.txtNewRoot
        Me.txtNewRootitem.Location = New System.Drawing.Point(130, 26)
        Me.txtNewRootitem.Name = "txtNewRootitem"
        Me.txtNewRootitem.Size = New System.Drawing.Size(643, 26)
        Me.txtNewRootitem.TextSize = New System.Drawing.Size(0, 0)
        Me.txtNewRootitem.TextVisible = False
        '
        'cmdFolderTaskitem
        '
        Me.cmdFolderTaskitem.Control = Me.cmdFolderTask
        Me.cmdFolderTaskitem.Location = New System.Drawing.Point(137, 180)
        Me.cmdFolderTaskitem.Name = "cmdFolderTaskitem"
        Me.cmdFolderTaskitem.Size = New System.Drawing.Size(295, 26)
        Me.cmdFolderTaskitem.TextSize = New System.Drawing.Size(0, 0)
        Me.cmdFolderTaskitem.TextVisible = False
        '
        'SimpleSeparator1
        '
        Me.SimpleSeparator1.AllowHotTrack = False
        Me.SimpleSeparator1.Location = New System.Drawing.Point(0, 276)
        Me.SimpleSeparator1.Name = "SimpleSeparator1"
        Me.SimpleSeparator1.Size = New System.Drawing.Size(787, 1)
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 82)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(787, 11)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem3
        '
        Me.EmptySpaceItem3.AllowHotTrack = False
        Me.EmptySpaceItem3.Location = New System.Drawing.Point(432, 180)
        Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
        Me.EmptySpaceItem3.Size = New System.Drawing.Size(355, 78)
        Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem4
        '
        Me.EmptySpaceItem4.AllowHotTrack = False
        Me.EmptySpaceItem4.Location = New System.Drawing.Point(0, 180)
        Me.EmptySpaceItem4.Name = "EmptySpaceItem4"
        Me.EmptySpaceItem4.Size = New System.Drawing.Size(137, 78)
        Me.EmptySpaceItem4.TextSize = New System.Drawing.Size(0, 0)
        '
        'SimpleSeparator2
        '
        Me.SimpleSeparator2.AllowHotTrack = False
        Me.SimpleSeparator2.Location = New System.Drawing.Point(0, 277)
        Me.SimpleSeparator2.Name = "SimpleSeparator2"
        Me.SimpleSeparator2.Size = New System.Drawing.Size(787, 1)
        '
        'ProgressBarControl1item
        '
        Me.ProgressBarControl1item.Control = Me.ProgressBarControl1
        Me.ProgressBarControl1item.Location = New System.Drawing.Point(0, 278)
        Me.ProgressBarControl1item.Name = "ProgressBarControl1item"
        Me.ProgressBarControl1item.Size = New System.Drawing.Size(653, 26)
        Me.ProgressBarControl1item.Text = "Elemente:"
        Me.ProgressBarControl1item.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.ProgressBarControl1item.TextLocation = DevExpress.Utils.Locations.Left
        Me.ProgressBarControl1item.TextSize = New System.Drawing.Size(48, 13)
        Me.ProgressBarControl1item.TextToControlDistance = 3
        '
        'FolderBrowserDialog1
        '
        Me.FolderBrowserDialog1.SelectedPath = "C:\"
        Me.FolderBrowserDialog1.ShowNewFolderButton = False
        '
        'SimpleButtonCancel
        '
        Me.SimpleButtonCancel.ImageOptions.ImageUri.Uri = "Cancel"
        Me.SimpleButtonCancel.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.SimpleButtonCancel.Location = New System.Drawing.Point(661, 286)
        Me.SimpleButtonCancel.Name = "SimpleButtonCancel"
        Me.SimpleButtonCancel.Size = New System.Drawing.Size(130, 22)
        Me.SimpleButtonCancel.StyleController = Me.frmChangeRootPathLayoutControl1ConvertedLayout
        Me.SimpleButtonCancel.TabIndex = 12
        Me.SimpleButtonCancel.Text = "Abbrechen"
        '
        'LayoutControlItemSimpelButtonCancel
        '
        Me.LayoutControlItemSimpelButtonCancel.Control = Me.SimpleButtonCancel
        Me.LayoutControlItemSimpelButtonCancel.Location = New System.Drawing.Point(653, 278)
        Me.LayoutControlItemSimpelButtonCancel.Name = "LayoutControlItemSimpelButtonCancel"
        Me.LayoutControlItemSimpelButtonCancel.Size = New System.Drawing.Size(134, 26)
        Me.LayoutControlItemSimpelButtonCancel.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItemSimpelButtonCancel.TextVisible = False
        Me.LayoutControlItemSimpelButtonCancel.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'EmptySpaceItem5
        '
        Me.EmptySpaceItem5.AllowHotTrack = False
        Me.EmptySpaceItem5.Location = New System.Drawing.Point(0, 258)
        Me.EmptySpaceItem5.Name = "EmptySpaceItem5"
        Me.EmptySpaceItem5.Size = New System.Drawing.Size(787, 18)
        Me.EmptySpaceItem5.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem6
        '
        Me.EmptySpaceItem6.AllowHotTrack = False
        Me.EmptySpaceItem6.Location = New System.Drawing.Point(0, 304)
        Me.EmptySpaceItem6.Name = "EmptySpaceItem6"
        Me.EmptySpaceItem6.Size = New System.Drawing.Size(787, 19)
        Me.EmptySpaceItem6.TextSize = New System.Drawing.Size(0, 0)
        '
        'frmChangeRootPath
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(799, 335)
        Me.Controls.Add(Me.frmChangeRootPathLayoutControl1ConvertedLayout)
        Me.IconOptions.ImageUri.Uri = "richedit/documentproperties"
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmChangeRootPath"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Root-Pfad ändern"
        CType(Me.frmChangeRootPathLayoutControl1ConvertedLayout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmChangeRootPathLayoutControl1ConvertedLayout.ResumeLayout(False)
        CType(Me.ProgressBarControl1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNewRoot.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOldRoot.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdOpenedTasksitem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSelectedTasksitem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleLabelItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdOldRootitem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOldRootitem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdNewRootitem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNewRootitem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdFolderTaskitem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleSeparator1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleSeparator2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProgressBarControl1item, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemSimpelButtonCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DefaultLookAndFeel1 As DevExpress.LookAndFeel.DefaultLookAndFeel
    Friend WithEvents cmdFolderTask As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ProgressBarControl1 As DevExpress.XtraEditors.ProgressBarControl
    Friend WithEvents txtOldRoot As DevExpress.XtraEditors.TextEdit
    Friend WithEvents cmdOldRoot As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdNewRoot As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents txtNewRoot As DevExpress.XtraEditors.TextEdit
    Friend WithEvents cmdSelectedTasks As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdOpenedTasks As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents frmChangeRootPathLayoutControl1ConvertedLayout As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents cmdOldRootitem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ProgressBarControl1item As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents cmdOpenedTasksitem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents cmdSelectedTasksitem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents cmdFolderTaskitem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents cmdNewRootitem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtNewRootitem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtOldRootitem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SimpleLabelItem1 As DevExpress.XtraLayout.SimpleLabelItem
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents SimpleSeparator1 As DevExpress.XtraLayout.SimpleSeparator
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem3 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem4 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents SimpleSeparator2 As DevExpress.XtraLayout.SimpleSeparator
    Friend WithEvents SimpleButtonCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItemSimpelButtonCancel As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem5 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem6 As DevExpress.XtraLayout.EmptySpaceItem
End Class
