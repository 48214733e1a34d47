<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MainForm
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem2 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Me.RibbonControl = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.ApplicationMenu1 = New DevExpress.XtraBars.Ribbon.ApplicationMenu(Me.components)
        Me.BarButtonItemShowMasterData = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemShowUserConfig = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemShowConfig = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemShowSupportMail = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemStartPcvisit = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemCheckUpdate = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemInfo = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemClose = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemRefresh = New DevExpress.XtraBars.BarButtonItem()
        Me.PopupMenuRefresh = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.BarButtonItemReloadDashboard = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemNewTask = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemNewContact = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemShowOutlook = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemShowContacts = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemShowActivities = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemShowWV = New DevExpress.XtraBars.BarButtonItem()
        Me.BarEditItemFontSize = New DevExpress.XtraBars.BarEditItem()
        Me.UserConfigBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.RepositoryItemSpinEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.BarCheckItemShowMainWindowMinimized = New DevExpress.XtraBars.BarCheckItem()
        Me.BarButtonItemShowDashboardDesigner = New DevExpress.XtraBars.BarButtonItem()
        Me.BarCheckItemOptionsShowWV = New DevExpress.XtraBars.BarCheckItem()
        Me.BarCheckItemOptionsShowActivities = New DevExpress.XtraBars.BarCheckItem()
        Me.BarCheckItemOptionsShowContacts = New DevExpress.XtraBars.BarCheckItem()
        Me.BarCheckItemOptionsDisableLogo = New DevExpress.XtraBars.BarCheckItem()
        Me.BarButtonItemShowTutorials = New DevExpress.XtraBars.BarButtonItem()
        Me.BarEditItemMarquee = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemMarqueeProgressBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar()
        Me.BarEditItemProgressIndexer = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemProgressBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemProgressBar()
        Me.BarButtonItemMultiDokument = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemShowAppointment = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemDashboard = New DevExpress.XtraBars.BarButtonItem()
        Me.PopupMenuDashboard = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.BarButtonItemTest1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemShowEvents = New DevExpress.XtraBars.BarButtonItem()
        Me.BarCheckItemAllowPixelScrolling = New DevExpress.XtraBars.BarCheckItem()
        Me.SkinDropDownButtonItem1 = New DevExpress.XtraBars.SkinDropDownButtonItem()
        Me.SkinPaletteRibbonGalleryBarItem1 = New DevExpress.XtraBars.SkinPaletteRibbonGalleryBarItem()
        Me.BarButtonItemResetSkin = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemOpenRessourcePlaning = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageStandard = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroupNew = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupShow = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupRefrsh = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupSupport = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupSelection = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageOptions = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroupAppereance = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupOptionsStart = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupOptionsProgram = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupTest = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.RepositoryItemComboBoxDashboardFilename = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.RepositoryItemColorPickEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemColorPickEdit()
        Me.RibbonStatusBar = New DevExpress.XtraBars.Ribbon.RibbonStatusBar()
        Me.DashboardViewer1 = New Elledex.Forms.DashboardViewerControl(Me.components)
        Me.IndexerConnector1 = New Elledex.Forms.IndexerConnector(Me.components)
        Me.TaskbarAssistant1 = New DevExpress.Utils.Taskbar.TaskbarAssistant()
        Me.JumpListItemTaskNewActivity = New DevExpress.Utils.Taskbar.JumpListItemTask()
        Me.JumpListItemTaskNewContact = New DevExpress.Utils.Taskbar.JumpListItemTask()
        Me.JumpListItemSeparator1 = New DevExpress.Utils.Taskbar.JumpListItemSeparator()
        Me.JumpListItemTaskSupportanfrage = New DevExpress.Utils.Taskbar.JumpListItemTask()
        Me.JumpListItemTaskFernwartung = New DevExpress.Utils.Taskbar.JumpListItemTask()
        Me.JumpListItemSeparator2 = New DevExpress.Utils.Taskbar.JumpListItemSeparator()
        Me.JumpListItemTaskContacts = New DevExpress.Utils.Taskbar.JumpListItemTask()
        Me.JumpListItemTaskActivities = New DevExpress.Utils.Taskbar.JumpListItemTask()
        Me.JumpListItemTaskAppointment = New DevExpress.Utils.Taskbar.JumpListItemTask()
        Me.JumpListItemSeparator4 = New DevExpress.Utils.Taskbar.JumpListItemSeparator()
        Me.JumpListItemTaskWV = New DevExpress.Utils.Taskbar.JumpListItemTask()
        Me.JumpListItemTaskDashboard = New DevExpress.Utils.Taskbar.JumpListItemTask()
        Me.JumpListItemSeparator3 = New DevExpress.Utils.Taskbar.JumpListItemSeparator()
        Me.JumpListItemTaskClose = New DevExpress.Utils.Taskbar.JumpListItemTask()
        Me.ThumbnailButtonContacts = New DevExpress.Utils.Taskbar.ThumbnailButton()
        Me.ThumbnailButtonActivities = New DevExpress.Utils.Taskbar.ThumbnailButton()
        Me.ThumbnailButtonAppointment = New DevExpress.Utils.Taskbar.ThumbnailButton()
        Me.ThumbnailButtonWV = New DevExpress.Utils.Taskbar.ThumbnailButton()
        Me.ThumbnailButtonDashboard = New DevExpress.Utils.Taskbar.ThumbnailButton()
        Me.ThumbnailButtonClose = New DevExpress.Utils.Taskbar.ThumbnailButton()
        Me.NewTaskItemController = New Elledex.Forms.NewItemController(Me.components)
        Me.PopupMenuOutlookFolderConfigTasks = New Elledex.Forms.PopupMenuOutlookFolderConfig(Me.components)
        Me.PopupMenuOutlookFolderConfigContacts = New Elledex.Forms.PopupMenuOutlookFolderConfig(Me.components)
        Me.NewContactItemController = New Elledex.Forms.NewItemController(Me.components)
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ApplicationMenu1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenuRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UserConfigBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMarqueeProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenuDashboard, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBoxDashboardFilename, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemColorPickEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DashboardViewer1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenuOutlookFolderConfigTasks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenuOutlookFolderConfigContacts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ApplicationButtonDropDownControl = Me.ApplicationMenu1
        Me.RibbonControl.ApplicationButtonText = "Datei"
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl.ExpandCollapseItem, Me.RibbonControl.SearchEditItem, Me.BarButtonItemRefresh, Me.BarButtonItemNewTask, Me.BarButtonItemNewContact, Me.BarButtonItemShowOutlook, Me.BarButtonItemShowContacts, Me.BarButtonItemShowActivities, Me.BarButtonItemShowWV, Me.BarButtonItemStartPcvisit, Me.BarButtonItemInfo, Me.BarEditItemFontSize, Me.BarCheckItemShowMainWindowMinimized, Me.BarButtonItemShowDashboardDesigner, Me.BarCheckItemOptionsShowWV, Me.BarCheckItemOptionsShowActivities, Me.BarCheckItemOptionsShowContacts, Me.BarCheckItemOptionsDisableLogo, Me.BarButtonItemCheckUpdate, Me.BarButtonItemShowMasterData, Me.BarButtonItemShowUserConfig, Me.BarButtonItemShowConfig, Me.BarButtonItemShowSupportMail, Me.BarButtonItemShowTutorials, Me.BarButtonItemClose, Me.BarEditItemMarquee, Me.BarEditItemProgressIndexer, Me.BarButtonItemMultiDokument, Me.BarButtonItemShowAppointment, Me.BarButtonItemDashboard, Me.BarButtonItemTest1, Me.BarButtonItemShowEvents, Me.BarCheckItemAllowPixelScrolling, Me.SkinDropDownButtonItem1, Me.SkinPaletteRibbonGalleryBarItem1, Me.BarButtonItemResetSkin, Me.BarButtonItemOpenRessourcePlaning, Me.BarButtonItemReloadDashboard})
        Me.RibbonControl.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.RibbonControl.MaxItemId = 28
        Me.RibbonControl.Name = "RibbonControl"
        Me.RibbonControl.OptionsMenuMinWidth = 495
        Me.RibbonControl.OptionsTouch.ShowTouchUISelectorInQAT = True
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPageStandard, Me.RibbonPageOptions})
        Me.RibbonControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemComboBox1, Me.RepositoryItemSpinEdit1, Me.RepositoryItemMarqueeProgressBar1, Me.RepositoryItemProgressBar1, Me.RepositoryItemComboBoxDashboardFilename, Me.RepositoryItemColorPickEdit1})
        Me.RibbonControl.Size = New System.Drawing.Size(1896, 231)
        Me.RibbonControl.StatusBar = Me.RibbonStatusBar
        '
        'ApplicationMenu1
        '
        Me.ApplicationMenu1.ItemLinks.Add(Me.BarButtonItemShowMasterData)
        Me.ApplicationMenu1.ItemLinks.Add(Me.BarButtonItemShowUserConfig, True)
        Me.ApplicationMenu1.ItemLinks.Add(Me.BarButtonItemShowConfig)
        Me.ApplicationMenu1.ItemLinks.Add(Me.BarButtonItemShowSupportMail, True)
        Me.ApplicationMenu1.ItemLinks.Add(Me.BarButtonItemStartPcvisit)
        Me.ApplicationMenu1.ItemLinks.Add(Me.BarButtonItemCheckUpdate)
        Me.ApplicationMenu1.ItemLinks.Add(Me.BarButtonItemInfo)
        Me.ApplicationMenu1.ItemLinks.Add(Me.BarButtonItemClose, True)
        Me.ApplicationMenu1.Name = "ApplicationMenu1"
        Me.ApplicationMenu1.Ribbon = Me.RibbonControl
        '
        'BarButtonItemShowMasterData
        '
        Me.BarButtonItemShowMasterData.Caption = "Stammdaten"
        Me.BarButtonItemShowMasterData.Id = 25
        Me.BarButtonItemShowMasterData.ImageOptions.ImageUri.Uri = "AllowUsersToEditRanges"
        Me.BarButtonItemShowMasterData.Name = "BarButtonItemShowMasterData"
        '
        'BarButtonItemShowUserConfig
        '
        Me.BarButtonItemShowUserConfig.Caption = "Benutzer Konfiguration"
        Me.BarButtonItemShowUserConfig.Id = 26
        Me.BarButtonItemShowUserConfig.ImageOptions.SvgImage = CType(resources.GetObject("BarButtonItemShowUserConfig.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BarButtonItemShowUserConfig.Name = "BarButtonItemShowUserConfig"
        '
        'BarButtonItemShowConfig
        '
        Me.BarButtonItemShowConfig.Caption = "Globale Konfiguration"
        Me.BarButtonItemShowConfig.Id = 27
        Me.BarButtonItemShowConfig.ImageOptions.ImageUri.Uri = "ViewSettings"
        Me.BarButtonItemShowConfig.Name = "BarButtonItemShowConfig"
        '
        'BarButtonItemShowSupportMail
        '
        Me.BarButtonItemShowSupportMail.Caption = "Supportanfrage"
        Me.BarButtonItemShowSupportMail.Id = 29
        Me.BarButtonItemShowSupportMail.ImageOptions.ImageUri.Uri = "support"
        Me.BarButtonItemShowSupportMail.Name = "BarButtonItemShowSupportMail"
        '
        'BarButtonItemStartPcvisit
        '
        Me.BarButtonItemStartPcvisit.Caption = "Fernwartung starten"
        Me.BarButtonItemStartPcvisit.Id = 10
        Me.BarButtonItemStartPcvisit.ImageOptions.Image = My.Resources.Resources.pcvisit
        Me.BarButtonItemStartPcvisit.ImageOptions.LargeImage = My.Resources.Resources.pcvisit
        Me.BarButtonItemStartPcvisit.Name = "BarButtonItemStartPcvisit"
        '
        'BarButtonItemCheckUpdate
        '
        Me.BarButtonItemCheckUpdate.Caption = "Auf Update prüfen"
        Me.BarButtonItemCheckUpdate.Id = 24
        Me.BarButtonItemCheckUpdate.ImageOptions.Image = CType(resources.GetObject("BarButtonItemCheckUpdate.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItemCheckUpdate.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItemCheckUpdate.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItemCheckUpdate.Name = "BarButtonItemCheckUpdate"
        '
        'BarButtonItemInfo
        '
        Me.BarButtonItemInfo.Caption = "Info"
        Me.BarButtonItemInfo.Id = 11
        Me.BarButtonItemInfo.ImageOptions.ImageUri.Uri = "Actions_Info"
        Me.BarButtonItemInfo.Name = "BarButtonItemInfo"
        '
        'BarButtonItemClose
        '
        Me.BarButtonItemClose.Caption = "Elledex beenden"
        Me.BarButtonItemClose.Id = 1
        Me.BarButtonItemClose.ImageOptions.ImageUri.Uri = "Action_Exit"
        Me.BarButtonItemClose.Name = "BarButtonItemClose"
        '
        'BarButtonItemRefresh
        '
        Me.BarButtonItemRefresh.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.BarButtonItemRefresh.Caption = "Aktualisieren"
        Me.BarButtonItemRefresh.DropDownControl = Me.PopupMenuRefresh
        Me.BarButtonItemRefresh.Id = 2
        Me.BarButtonItemRefresh.ImageOptions.SvgImage = CType(resources.GetObject("BarButtonItemRefresh.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BarButtonItemRefresh.Name = "BarButtonItemRefresh"
        '
        'PopupMenuRefresh
        '
        Me.PopupMenuRefresh.ItemLinks.Add(Me.BarButtonItemReloadDashboard)
        Me.PopupMenuRefresh.Name = "PopupMenuRefresh"
        Me.PopupMenuRefresh.Ribbon = Me.RibbonControl
        '
        'BarButtonItemReloadDashboard
        '
        Me.BarButtonItemReloadDashboard.Caption = "Aktuelles Dashboard neu laden"
        Me.BarButtonItemReloadDashboard.Id = 27
        Me.BarButtonItemReloadDashboard.ImageOptions.ImageUri.Uri = "icon%20builder/actions_reload"
        Me.BarButtonItemReloadDashboard.Name = "BarButtonItemReloadDashboard"
        '
        'BarButtonItemNewTask
        '
        Me.BarButtonItemNewTask.Caption = "Vorgang"
        Me.BarButtonItemNewTask.Id = 3
        Me.BarButtonItemNewTask.ImageOptions.SvgImage = My.Resources.Resources.NewTask
        Me.BarButtonItemNewTask.Name = "BarButtonItemNewTask"
        '
        'BarButtonItemNewContact
        '
        Me.BarButtonItemNewContact.Caption = "Kontakt"
        Me.BarButtonItemNewContact.Id = 4
        Me.BarButtonItemNewContact.ImageOptions.SvgImage = My.Resources.Resources.NewContact
        Me.BarButtonItemNewContact.Name = "BarButtonItemNewContact"
        '
        'BarButtonItemShowOutlook
        '
        Me.BarButtonItemShowOutlook.Caption = "Outlook"
        Me.BarButtonItemShowOutlook.Id = 6
        Me.BarButtonItemShowOutlook.Name = "BarButtonItemShowOutlook"
        '
        'BarButtonItemShowContacts
        '
        Me.BarButtonItemShowContacts.Caption = "Kontakte"
        Me.BarButtonItemShowContacts.Id = 7
        Me.BarButtonItemShowContacts.ImageOptions.ImageUri.Uri = "bo_contact"
        Me.BarButtonItemShowContacts.Name = "BarButtonItemShowContacts"
        '
        'BarButtonItemShowActivities
        '
        Me.BarButtonItemShowActivities.Caption = "Vorgänge"
        Me.BarButtonItemShowActivities.Id = 8
        Me.BarButtonItemShowActivities.ImageOptions.ImageUri.Uri = "bo_task"
        Me.BarButtonItemShowActivities.Name = "BarButtonItemShowActivities"
        '
        'BarButtonItemShowWV
        '
        Me.BarButtonItemShowWV.Caption = "Wiedervorlage"
        Me.BarButtonItemShowWV.Id = 9
        Me.BarButtonItemShowWV.ImageOptions.ImageUri.Uri = "bo_task"
        Me.BarButtonItemShowWV.Name = "BarButtonItemShowWV"
        '
        'BarEditItemFontSize
        '
        Me.BarEditItemFontSize.Caption = "Schriftgröße:"
        Me.BarEditItemFontSize.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.UserConfigBindingSource, "FontSize", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.BarEditItemFontSize.Edit = Me.RepositoryItemSpinEdit1
        Me.BarEditItemFontSize.EditValue = 8.0!
        Me.BarEditItemFontSize.EditWidth = 70
        Me.BarEditItemFontSize.Id = 16
        Me.BarEditItemFontSize.Name = "BarEditItemFontSize"
        '
        'UserConfigBindingSource
        '
        Me.UserConfigBindingSource.DataSource = GetType(Elledex.Core.Configuration.UserConfig)
        '
        'RepositoryItemSpinEdit1
        '
        Me.RepositoryItemSpinEdit1.AutoHeight = False
        Me.RepositoryItemSpinEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemSpinEdit1.IsFloatValue = False
        Me.RepositoryItemSpinEdit1.Mask.EditMask = "N00"
        Me.RepositoryItemSpinEdit1.MaxLength = 2
        Me.RepositoryItemSpinEdit1.MaxValue = New Decimal(New Integer() {25, 0, 0, 0})
        Me.RepositoryItemSpinEdit1.MinValue = New Decimal(New Integer() {8, 0, 0, 0})
        Me.RepositoryItemSpinEdit1.Name = "RepositoryItemSpinEdit1"
        Me.RepositoryItemSpinEdit1.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'BarCheckItemShowMainWindowMinimized
        '
        Me.BarCheckItemShowMainWindowMinimized.Caption = "Hauptfenster minimiert starten"
        Me.BarCheckItemShowMainWindowMinimized.DataBindings.Add(New System.Windows.Forms.Binding("BindableChecked", Me.UserConfigBindingSource, "ShowMainWindowMinimized", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.BarCheckItemShowMainWindowMinimized.Id = 18
        Me.BarCheckItemShowMainWindowMinimized.Name = "BarCheckItemShowMainWindowMinimized"
        '
        'BarButtonItemShowDashboardDesigner
        '
        Me.BarButtonItemShowDashboardDesigner.Caption = "Dashboard Designer"
        Me.BarButtonItemShowDashboardDesigner.Id = 19
        Me.BarButtonItemShowDashboardDesigner.ImageOptions.ImageUri.Uri = "DashboardDesigner"
        Me.BarButtonItemShowDashboardDesigner.Name = "BarButtonItemShowDashboardDesigner"
        '
        'BarCheckItemOptionsShowWV
        '
        Me.BarCheckItemOptionsShowWV.Caption = "Wiedervorlage anzeigen"
        Me.BarCheckItemOptionsShowWV.DataBindings.Add(New System.Windows.Forms.Binding("BindableChecked", Me.UserConfigBindingSource, "WVShowStart", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.BarCheckItemOptionsShowWV.Id = 20
        Me.BarCheckItemOptionsShowWV.Name = "BarCheckItemOptionsShowWV"
        '
        'BarCheckItemOptionsShowActivities
        '
        Me.BarCheckItemOptionsShowActivities.Caption = "Vorgänge anzeigen"
        Me.BarCheckItemOptionsShowActivities.DataBindings.Add(New System.Windows.Forms.Binding("BindableChecked", Me.UserConfigBindingSource, "ShowActivitiesAtStart", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.BarCheckItemOptionsShowActivities.Id = 21
        Me.BarCheckItemOptionsShowActivities.Name = "BarCheckItemOptionsShowActivities"
        '
        'BarCheckItemOptionsShowContacts
        '
        Me.BarCheckItemOptionsShowContacts.Caption = "Kontakte anzeigen"
        Me.BarCheckItemOptionsShowContacts.DataBindings.Add(New System.Windows.Forms.Binding("BindableChecked", Me.UserConfigBindingSource, "ShowContactsAtStart", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.BarCheckItemOptionsShowContacts.Id = 22
        Me.BarCheckItemOptionsShowContacts.Name = "BarCheckItemOptionsShowContacts"
        '
        'BarCheckItemOptionsDisableLogo
        '
        Me.BarCheckItemOptionsDisableLogo.Caption = "Logo nicht anzeigen"
        Me.BarCheckItemOptionsDisableLogo.DataBindings.Add(New System.Windows.Forms.Binding("BindableChecked", Me.UserConfigBindingSource, "NoLogo", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.BarCheckItemOptionsDisableLogo.Id = 23
        Me.BarCheckItemOptionsDisableLogo.Name = "BarCheckItemOptionsDisableLogo"
        '
        'BarButtonItemShowTutorials
        '
        Me.BarButtonItemShowTutorials.Caption = "Tutorials"
        Me.BarButtonItemShowTutorials.Id = 30
        Me.BarButtonItemShowTutorials.ImageOptions.ImageUri.Uri = "Logical"
        Me.BarButtonItemShowTutorials.Name = "BarButtonItemShowTutorials"
        '
        'BarEditItemMarquee
        '
        Me.BarEditItemMarquee.Edit = Me.RepositoryItemMarqueeProgressBar1
        Me.BarEditItemMarquee.EditWidth = 150
        Me.BarEditItemMarquee.Id = 2
        Me.BarEditItemMarquee.Name = "BarEditItemMarquee"
        Me.BarEditItemMarquee.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'RepositoryItemMarqueeProgressBar1
        '
        Me.RepositoryItemMarqueeProgressBar1.Name = "RepositoryItemMarqueeProgressBar1"
        '
        'BarEditItemProgressIndexer
        '
        Me.BarEditItemProgressIndexer.Edit = Me.RepositoryItemProgressBar1
        Me.BarEditItemProgressIndexer.EditWidth = 150
        Me.BarEditItemProgressIndexer.Id = 3
        Me.BarEditItemProgressIndexer.Name = "BarEditItemProgressIndexer"
        Me.BarEditItemProgressIndexer.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'RepositoryItemProgressBar1
        '
        Me.RepositoryItemProgressBar1.Name = "RepositoryItemProgressBar1"
        Me.RepositoryItemProgressBar1.PercentView = False
        Me.RepositoryItemProgressBar1.ShowTitle = True
        '
        'BarButtonItemMultiDokument
        '
        Me.BarButtonItemMultiDokument.Caption = "Multi Dokument"
        Me.BarButtonItemMultiDokument.Id = 4
        Me.BarButtonItemMultiDokument.ImageOptions.ImageUri.Uri = "DocumentPdf"
        Me.BarButtonItemMultiDokument.Name = "BarButtonItemMultiDokument"
        ToolTipTitleItem1.Text = "Multi Dokument"
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = "Erstellt aus den angegebenen Dokumenten eine PDF-Datei. Die Dokumente werden zu e" &
    "iner PDF-Datei zusammengefasst. Die Reihenfolge kann frei definiert werden."
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        Me.BarButtonItemMultiDokument.SuperTip = SuperToolTip1
        '
        'BarButtonItemShowAppointment
        '
        Me.BarButtonItemShowAppointment.Caption = "Termine"
        Me.BarButtonItemShowAppointment.Id = 8
        Me.BarButtonItemShowAppointment.ImageOptions.ImageUri.Uri = "bo_appointment"
        Me.BarButtonItemShowAppointment.Name = "BarButtonItemShowAppointment"
        '
        'BarButtonItemDashboard
        '
        Me.BarButtonItemDashboard.ActAsDropDown = True
        Me.BarButtonItemDashboard.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.BarButtonItemDashboard.Caption = "Dashboard"
        Me.BarButtonItemDashboard.DropDownControl = Me.PopupMenuDashboard
        Me.BarButtonItemDashboard.Id = 9
        Me.BarButtonItemDashboard.ImageOptions.ImageUri.Uri = "treemap"
        Me.BarButtonItemDashboard.Name = "BarButtonItemDashboard"
        '
        'PopupMenuDashboard
        '
        Me.PopupMenuDashboard.Name = "PopupMenuDashboard"
        Me.PopupMenuDashboard.Ribbon = Me.RibbonControl
        '
        'BarButtonItemTest1
        '
        Me.BarButtonItemTest1.Caption = "Test1"
        Me.BarButtonItemTest1.Id = 11
        Me.BarButtonItemTest1.Name = "BarButtonItemTest1"
        '
        'BarButtonItemShowEvents
        '
        Me.BarButtonItemShowEvents.Caption = "Event Management"
        Me.BarButtonItemShowEvents.Id = 19
        Me.BarButtonItemShowEvents.Name = "BarButtonItemShowEvents"
        Me.BarButtonItemShowEvents.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BarCheckItemAllowPixelScrolling
        '
        Me.BarCheckItemAllowPixelScrolling.Caption = "Pixel Scrolling aktivieren"
        Me.BarCheckItemAllowPixelScrolling.DataBindings.Add(New System.Windows.Forms.Binding("BindableChecked", Me.UserConfigBindingSource, "AllowPixelScrolling", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.BarCheckItemAllowPixelScrolling.Id = 20
        Me.BarCheckItemAllowPixelScrolling.Name = "BarCheckItemAllowPixelScrolling"
        '
        'SkinDropDownButtonItem1
        '
        Me.SkinDropDownButtonItem1.Id = 23
        Me.SkinDropDownButtonItem1.Name = "SkinDropDownButtonItem1"
        '
        'SkinPaletteRibbonGalleryBarItem1
        '
        Me.SkinPaletteRibbonGalleryBarItem1.Caption = "SkinPaletteRibbonGalleryBarItem1"
        Me.SkinPaletteRibbonGalleryBarItem1.Id = 24
        Me.SkinPaletteRibbonGalleryBarItem1.Name = "SkinPaletteRibbonGalleryBarItem1"
        '
        'BarButtonItemResetSkin
        '
        Me.BarButtonItemResetSkin.Caption = "Standardwerte"
        Me.BarButtonItemResetSkin.Description = "Setzt die Darstellung auf die Standardwerte zurück."
        Me.BarButtonItemResetSkin.Id = 25
        Me.BarButtonItemResetSkin.Name = "BarButtonItemResetSkin"
        ToolTipTitleItem2.Text = "Darstellung"
        ToolTipItem2.LeftIndent = 6
        ToolTipItem2.Text = "Setzt die Darstellung auf die Standardwerte zurück."
        SuperToolTip2.Items.Add(ToolTipTitleItem2)
        SuperToolTip2.Items.Add(ToolTipItem2)
        Me.BarButtonItemResetSkin.SuperTip = SuperToolTip2
        '
        'BarButtonItemOpenRessourcePlaning
        '
        Me.BarButtonItemOpenRessourcePlaning.Caption = "Ressourcen planen"
        Me.BarButtonItemOpenRessourcePlaning.Id = 26
        Me.BarButtonItemOpenRessourcePlaning.ImageOptions.ImageUri.Uri = "GanttView"
        Me.BarButtonItemOpenRessourcePlaning.Name = "BarButtonItemOpenRessourcePlaning"
        Me.BarButtonItemOpenRessourcePlaning.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'RibbonPageStandard
        '
        Me.RibbonPageStandard.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroupNew, Me.RibbonPageGroupShow, Me.RibbonPageGroupRefrsh, Me.RibbonPageGroupSupport, Me.RibbonPageGroupSelection})
        Me.RibbonPageStandard.Name = "RibbonPageStandard"
        Me.RibbonPageStandard.Text = "Start"
        '
        'RibbonPageGroupNew
        '
        Me.RibbonPageGroupNew.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonPageGroupNew.ItemLinks.Add(Me.BarButtonItemNewTask)
        Me.RibbonPageGroupNew.ItemLinks.Add(Me.BarButtonItemNewContact)
        Me.RibbonPageGroupNew.Name = "RibbonPageGroupNew"
        Me.RibbonPageGroupNew.Text = "Neu"
        '
        'RibbonPageGroupShow
        '
        Me.RibbonPageGroupShow.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonPageGroupShow.ItemLinks.Add(Me.BarButtonItemShowOutlook)
        Me.RibbonPageGroupShow.ItemLinks.Add(Me.BarButtonItemShowWV, True)
        Me.RibbonPageGroupShow.ItemLinks.Add(Me.BarButtonItemShowContacts, True)
        Me.RibbonPageGroupShow.ItemLinks.Add(Me.BarButtonItemShowActivities)
        Me.RibbonPageGroupShow.ItemLinks.Add(Me.BarButtonItemShowAppointment)
        Me.RibbonPageGroupShow.ItemLinks.Add(Me.BarButtonItemOpenRessourcePlaning, True)
        Me.RibbonPageGroupShow.ItemLinks.Add(Me.BarButtonItemMultiDokument, True)
        Me.RibbonPageGroupShow.Name = "RibbonPageGroupShow"
        Me.RibbonPageGroupShow.Text = "Anzeigen"
        '
        'RibbonPageGroupRefrsh
        '
        Me.RibbonPageGroupRefrsh.AllowTextClipping = False
        Me.RibbonPageGroupRefrsh.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonPageGroupRefrsh.ItemLinks.Add(Me.BarButtonItemRefresh)
        Me.RibbonPageGroupRefrsh.Name = "RibbonPageGroupRefrsh"
        Me.RibbonPageGroupRefrsh.Text = "Aktualisierung"
        '
        'RibbonPageGroupSupport
        '
        Me.RibbonPageGroupSupport.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonPageGroupSupport.ItemLinks.Add(Me.BarButtonItemShowSupportMail)
        Me.RibbonPageGroupSupport.ItemLinks.Add(Me.BarButtonItemStartPcvisit)
        Me.RibbonPageGroupSupport.ItemLinks.Add(Me.BarButtonItemShowTutorials, True)
        Me.RibbonPageGroupSupport.ItemLinks.Add(Me.BarButtonItemInfo)
        Me.RibbonPageGroupSupport.Name = "RibbonPageGroupSupport"
        Me.RibbonPageGroupSupport.Text = "Support"
        '
        'RibbonPageGroupSelection
        '
        Me.RibbonPageGroupSelection.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonPageGroupSelection.ItemLinks.Add(Me.BarButtonItemDashboard)
        Me.RibbonPageGroupSelection.Name = "RibbonPageGroupSelection"
        Me.RibbonPageGroupSelection.Text = "Auswahl"
        Me.RibbonPageGroupSelection.Visible = False
        '
        'RibbonPageOptions
        '
        Me.RibbonPageOptions.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroupAppereance, Me.RibbonPageGroupOptionsStart, Me.RibbonPageGroupOptionsProgram, Me.RibbonPageGroupTest})
        Me.RibbonPageOptions.Name = "RibbonPageOptions"
        Me.RibbonPageOptions.Text = "Optionen"
        '
        'RibbonPageGroupAppereance
        '
        Me.RibbonPageGroupAppereance.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonPageGroupAppereance.ItemLinks.Add(Me.SkinDropDownButtonItem1)
        Me.RibbonPageGroupAppereance.ItemLinks.Add(Me.SkinPaletteRibbonGalleryBarItem1)
        Me.RibbonPageGroupAppereance.ItemLinks.Add(Me.BarEditItemFontSize, True)
        Me.RibbonPageGroupAppereance.ItemLinks.Add(Me.BarButtonItemResetSkin)
        Me.RibbonPageGroupAppereance.Name = "RibbonPageGroupAppereance"
        Me.RibbonPageGroupAppereance.Text = "Darstellung"
        '
        'RibbonPageGroupOptionsStart
        '
        Me.RibbonPageGroupOptionsStart.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonPageGroupOptionsStart.ItemLinks.Add(Me.BarCheckItemOptionsDisableLogo)
        Me.RibbonPageGroupOptionsStart.ItemLinks.Add(Me.BarCheckItemShowMainWindowMinimized)
        Me.RibbonPageGroupOptionsStart.ItemLinks.Add(Me.BarCheckItemAllowPixelScrolling)
        Me.RibbonPageGroupOptionsStart.ItemLinks.Add(Me.BarCheckItemOptionsShowWV, True)
        Me.RibbonPageGroupOptionsStart.ItemLinks.Add(Me.BarCheckItemOptionsShowActivities)
        Me.RibbonPageGroupOptionsStart.ItemLinks.Add(Me.BarCheckItemOptionsShowContacts)
        Me.RibbonPageGroupOptionsStart.Name = "RibbonPageGroupOptionsStart"
        Me.RibbonPageGroupOptionsStart.Text = "Benutzer Einstellungen (Programm Start)"
        '
        'RibbonPageGroupOptionsProgram
        '
        Me.RibbonPageGroupOptionsProgram.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonPageGroupOptionsProgram.ItemLinks.Add(Me.BarButtonItemShowDashboardDesigner)
        Me.RibbonPageGroupOptionsProgram.ItemLinks.Add(Me.BarButtonItemShowMasterData)
        Me.RibbonPageGroupOptionsProgram.ItemLinks.Add(Me.BarButtonItemShowUserConfig, True)
        Me.RibbonPageGroupOptionsProgram.ItemLinks.Add(Me.BarButtonItemShowConfig)
        Me.RibbonPageGroupOptionsProgram.ItemLinks.Add(Me.BarButtonItemCheckUpdate, True)
        Me.RibbonPageGroupOptionsProgram.Name = "RibbonPageGroupOptionsProgram"
        Me.RibbonPageGroupOptionsProgram.Text = "Programm"
        '
        'RibbonPageGroupTest
        '
        Me.RibbonPageGroupTest.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonPageGroupTest.ItemLinks.Add(Me.BarButtonItemTest1)
        Me.RibbonPageGroupTest.Name = "RibbonPageGroupTest"
        Me.RibbonPageGroupTest.Text = "Test"
        Me.RibbonPageGroupTest.Visible = False
        '
        'RepositoryItemComboBox1
        '
        Me.RepositoryItemComboBox1.AutoHeight = False
        Me.RepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox1.Items.AddRange(New Object() {"10", "11", "12", "14", "16", "18", "20"})
        Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
        '
        'RepositoryItemComboBoxDashboardFilename
        '
        Me.RepositoryItemComboBoxDashboardFilename.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBoxDashboardFilename.Name = "RepositoryItemComboBoxDashboardFilename"
        '
        'RepositoryItemColorPickEdit1
        '
        Me.RepositoryItemColorPickEdit1.AutoHeight = False
        Me.RepositoryItemColorPickEdit1.AutomaticColor = System.Drawing.Color.Black
        Me.RepositoryItemColorPickEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemColorPickEdit1.Name = "RepositoryItemColorPickEdit1"
        '
        'RibbonStatusBar
        '
        Me.RibbonStatusBar.ItemLinks.Add(Me.BarEditItemMarquee)
        Me.RibbonStatusBar.ItemLinks.Add(Me.BarEditItemProgressIndexer)
        Me.RibbonStatusBar.Location = New System.Drawing.Point(0, 1015)
        Me.RibbonStatusBar.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.RibbonStatusBar.Name = "RibbonStatusBar"
        Me.RibbonStatusBar.Ribbon = Me.RibbonControl
        Me.RibbonStatusBar.Size = New System.Drawing.Size(1896, 36)
        '
        'DashboardViewer1
        '
        Me.DashboardViewer1.DashboardFileName = Nothing
        Me.DashboardViewer1.DataSourceOptions.ObjectDataSourceLoadingBehavior = DevExpress.DataAccess.DocumentLoadingBehavior.LoadAsIs
        Me.DashboardViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DashboardViewer1.EnableWaitForm = False
        Me.DashboardViewer1.Location = New System.Drawing.Point(0, 231)
        Me.DashboardViewer1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DashboardViewer1.Name = "DashboardViewer1"
        Me.DashboardViewer1.OptionClearDataSourcesOnDataLoadingError = True
        Me.DashboardViewer1.OptionShowDesignerButton = False
        Me.DashboardViewer1.Size = New System.Drawing.Size(1896, 784)
        Me.DashboardViewer1.TabIndex = 2
        '
        'IndexerConnector1
        '
        Me.IndexerConnector1.ContainerControl = Me
        Me.IndexerConnector1.DashboardViewer = Me.DashboardViewer1
        Me.IndexerConnector1.GridViewMain = Nothing
        Me.IndexerConnector1.IsReloadContactOnly = False
        Me.IndexerConnector1.MessageControl = Me.BarEditItemMarquee
        Me.IndexerConnector1.ProgressControl = Me.BarEditItemProgressIndexer
        Me.IndexerConnector1.RefreshButton = Me.BarButtonItemRefresh
        Me.IndexerConnector1.Session = Nothing
        Me.IndexerConnector1.XpCollectionContacts = Nothing
        Me.IndexerConnector1.XpInstantFeedbackSourceTask = Nothing
        '
        'TaskbarAssistant1
        '
        Me.TaskbarAssistant1.JumpListKnownCategoryPosition = DevExpress.Utils.Taskbar.Core.JumpListKnownCategoryPosition.Tasks
        Me.TaskbarAssistant1.JumpListTasksCategory.Add(Me.JumpListItemTaskNewActivity)
        Me.TaskbarAssistant1.JumpListTasksCategory.Add(Me.JumpListItemTaskNewContact)
        Me.TaskbarAssistant1.JumpListTasksCategory.Add(Me.JumpListItemSeparator1)
        Me.TaskbarAssistant1.JumpListTasksCategory.Add(Me.JumpListItemTaskSupportanfrage)
        Me.TaskbarAssistant1.JumpListTasksCategory.Add(Me.JumpListItemTaskFernwartung)
        Me.TaskbarAssistant1.JumpListTasksCategory.Add(Me.JumpListItemSeparator2)
        Me.TaskbarAssistant1.JumpListTasksCategory.Add(Me.JumpListItemTaskContacts)
        Me.TaskbarAssistant1.JumpListTasksCategory.Add(Me.JumpListItemTaskActivities)
        Me.TaskbarAssistant1.JumpListTasksCategory.Add(Me.JumpListItemTaskAppointment)
        Me.TaskbarAssistant1.JumpListTasksCategory.Add(Me.JumpListItemSeparator4)
        Me.TaskbarAssistant1.JumpListTasksCategory.Add(Me.JumpListItemTaskWV)
        Me.TaskbarAssistant1.JumpListTasksCategory.Add(Me.JumpListItemTaskDashboard)
        Me.TaskbarAssistant1.JumpListTasksCategory.Add(Me.JumpListItemSeparator3)
        Me.TaskbarAssistant1.JumpListTasksCategory.Add(Me.JumpListItemTaskClose)
        Me.TaskbarAssistant1.ParentControl = Me
        Me.TaskbarAssistant1.ThumbnailButtons.Add(Me.ThumbnailButtonContacts)
        Me.TaskbarAssistant1.ThumbnailButtons.Add(Me.ThumbnailButtonActivities)
        Me.TaskbarAssistant1.ThumbnailButtons.Add(Me.ThumbnailButtonAppointment)
        Me.TaskbarAssistant1.ThumbnailButtons.Add(Me.ThumbnailButtonWV)
        Me.TaskbarAssistant1.ThumbnailButtons.Add(Me.ThumbnailButtonDashboard)
        Me.TaskbarAssistant1.ThumbnailButtons.Add(Me.ThumbnailButtonClose)
        '
        'JumpListItemTaskNewActivity
        '
        Me.JumpListItemTaskNewActivity.Arguments = "/saf"
        Me.JumpListItemTaskNewActivity.Caption = "Neuer Vorgang"
        Me.JumpListItemTaskNewActivity.IconIndex = 0
        Me.JumpListItemTaskNewActivity.IconPath = "{0}\Task.ico"
        '
        'JumpListItemTaskNewContact
        '
        Me.JumpListItemTaskNewContact.Arguments = "/scf"
        Me.JumpListItemTaskNewContact.Caption = "Neuer Kontakt"
        Me.JumpListItemTaskNewContact.IconIndex = 0
        Me.JumpListItemTaskNewContact.IconPath = "{0}\Contact.ico"
        '
        'JumpListItemTaskSupportanfrage
        '
        Me.JumpListItemTaskSupportanfrage.Arguments = "/csm"
        Me.JumpListItemTaskSupportanfrage.Caption = "Supportanfrage"
        Me.JumpListItemTaskSupportanfrage.IconIndex = 0
        Me.JumpListItemTaskSupportanfrage.IconPath = "{0}\supportanfrage.ico"
        '
        'JumpListItemTaskFernwartung
        '
        Me.JumpListItemTaskFernwartung.Arguments = "/spcv"
        Me.JumpListItemTaskFernwartung.Caption = "Fernwartung starten"
        Me.JumpListItemTaskFernwartung.IconIndex = 0
        Me.JumpListItemTaskFernwartung.IconPath = "{0}\pcvisit.ico"
        '
        'JumpListItemTaskContacts
        '
        Me.JumpListItemTaskContacts.Arguments = "/scsf"
        Me.JumpListItemTaskContacts.Caption = "Kontakte"
        Me.JumpListItemTaskContacts.IconIndex = 0
        Me.JumpListItemTaskContacts.IconPath = "{0}\contact.ico"
        '
        'JumpListItemTaskActivities
        '
        Me.JumpListItemTaskActivities.Arguments = "/sasf"
        Me.JumpListItemTaskActivities.Caption = "Vorgänge"
        Me.JumpListItemTaskActivities.IconIndex = 0
        Me.JumpListItemTaskActivities.IconPath = "{0}\task.ico"
        '
        'JumpListItemTaskAppointment
        '
        Me.JumpListItemTaskAppointment.Arguments = "/sappointment"
        Me.JumpListItemTaskAppointment.Caption = "Termine"
        Me.JumpListItemTaskAppointment.IconIndex = 0
        Me.JumpListItemTaskAppointment.IconPath = "{0}\Appointment.ico"
        '
        'JumpListItemTaskWV
        '
        Me.JumpListItemTaskWV.Arguments = "/swv"
        Me.JumpListItemTaskWV.Caption = "Wiedervorlage"
        Me.JumpListItemTaskWV.IconIndex = 0
        Me.JumpListItemTaskWV.IconPath = "{0}\task.ico"
        '
        'JumpListItemTaskDashboard
        '
        Me.JumpListItemTaskDashboard.Arguments = "/dashboard"
        Me.JumpListItemTaskDashboard.Caption = "Dashboard"
        Me.JumpListItemTaskDashboard.IconIndex = 0
        Me.JumpListItemTaskDashboard.IconPath = "{0}\dashboard.ico"
        '
        'JumpListItemTaskClose
        '
        Me.JumpListItemTaskClose.Arguments = "/close"
        Me.JumpListItemTaskClose.Caption = "Elledex beenden"
        Me.JumpListItemTaskClose.IconIndex = 0
        Me.JumpListItemTaskClose.IconPath = "{0}\close.ico"
        '
        'ThumbnailButtonContacts
        '
        Me.ThumbnailButtonContacts.Image = CType(resources.GetObject("ThumbnailButtonContacts.Image"), System.Drawing.Bitmap)
        Me.ThumbnailButtonContacts.Tooltip = "Kontakte anzeigen"
        '
        'ThumbnailButtonActivities
        '
        Me.ThumbnailButtonActivities.Image = CType(resources.GetObject("ThumbnailButtonActivities.Image"), System.Drawing.Bitmap)
        Me.ThumbnailButtonActivities.Tooltip = "Vorgänge anzeigen"
        '
        'ThumbnailButtonAppointment
        '
        Me.ThumbnailButtonAppointment.Image = CType(resources.GetObject("ThumbnailButtonAppointment.Image"), System.Drawing.Bitmap)
        Me.ThumbnailButtonAppointment.Tooltip = "Termine anzeigen"
        '
        'ThumbnailButtonWV
        '
        Me.ThumbnailButtonWV.Image = CType(resources.GetObject("ThumbnailButtonWV.Image"), System.Drawing.Bitmap)
        Me.ThumbnailButtonWV.Tooltip = "Wiedervorlage anzeigen"
        '
        'ThumbnailButtonDashboard
        '
        Me.ThumbnailButtonDashboard.Image = CType(resources.GetObject("ThumbnailButtonDashboard.Image"), System.Drawing.Bitmap)
        Me.ThumbnailButtonDashboard.Tooltip = "Dashboard anzeigen"
        '
        'ThumbnailButtonClose
        '
        Me.ThumbnailButtonClose.Image = CType(resources.GetObject("ThumbnailButtonClose.Image"), System.Drawing.Bitmap)
        Me.ThumbnailButtonClose.Tooltip = "Elledex beenden"
        '
        'NewTaskItemController
        '
        Me.NewTaskItemController.PopupMenu = Me.PopupMenuOutlookFolderConfigTasks
        Me.NewTaskItemController.SplittButton = Me.BarButtonItemNewTask
        '
        'PopupMenuOutlookFolderConfigTasks
        '
        Me.PopupMenuOutlookFolderConfigTasks.ImageUri = Nothing
        Me.PopupMenuOutlookFolderConfigTasks.Name = "PopupMenuOutlookFolderConfigTasks"
        Me.PopupMenuOutlookFolderConfigTasks.Ribbon = Me.RibbonControl
        Me.PopupMenuOutlookFolderConfigTasks.SvgImage = Nothing
        '
        'PopupMenuOutlookFolderConfigContacts
        '
        Me.PopupMenuOutlookFolderConfigContacts.ImageUri = Nothing
        Me.PopupMenuOutlookFolderConfigContacts.Name = "PopupMenuOutlookFolderConfigContacts"
        Me.PopupMenuOutlookFolderConfigContacts.Ribbon = Me.RibbonControl
        Me.PopupMenuOutlookFolderConfigContacts.SvgImage = Nothing
        '
        'NewContactItemController
        '
        Me.NewContactItemController.PopupMenu = Me.PopupMenuOutlookFolderConfigContacts
        Me.NewContactItemController.SplittButton = Me.BarButtonItemNewContact
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1896, 1051)
        Me.Controls.Add(Me.DashboardViewer1)
        Me.Controls.Add(Me.RibbonStatusBar)
        Me.Controls.Add(Me.RibbonControl)
        Me.HelpButton = True
        Me.IconOptions.Icon = CType(resources.GetObject("MainForm.IconOptions.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "MainForm"
        Me.Ribbon = Me.RibbonControl
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.StatusBar = Me.RibbonStatusBar
        Me.Text = "Dashboard - Outlook Elledex"
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ApplicationMenu1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenuRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UserConfigBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMarqueeProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenuDashboard, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBoxDashboardFilename, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemColorPickEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DashboardViewer1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenuOutlookFolderConfigTasks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenuOutlookFolderConfigContacts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents RibbonControl As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents RibbonPageStandard As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroupRefrsh As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonStatusBar As DevExpress.XtraBars.Ribbon.RibbonStatusBar
    Friend WithEvents DashboardViewer1 As Elledex.Forms.DashboardViewerControl
    Friend WithEvents BarButtonItemRefresh As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroupNew As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarButtonItemNewTask As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemNewContact As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroupShow As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarButtonItemShowOutlook As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemShowContacts As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemShowActivities As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemShowWV As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemStartPcvisit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroupSupport As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarButtonItemInfo As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageOptions As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroupAppereance As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents RepositoryItemSpinEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents BarEditItemFontSize As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RibbonPageGroupOptionsStart As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroupOptionsProgram As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarCheckItemShowMainWindowMinimized As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BarButtonItemShowDashboardDesigner As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents UserConfigBindingSource As BindingSource
    Friend WithEvents BarCheckItemOptionsShowWV As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BarCheckItemOptionsShowActivities As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BarCheckItemOptionsShowContacts As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BarCheckItemOptionsDisableLogo As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BarButtonItemCheckUpdate As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemShowMasterData As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemShowUserConfig As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemShowConfig As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemShowSupportMail As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemShowTutorials As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ApplicationMenu1 As DevExpress.XtraBars.Ribbon.ApplicationMenu
    Friend WithEvents BarButtonItemClose As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents IndexerConnector1 As Elledex.Forms.IndexerConnector
    Friend WithEvents BarEditItemMarquee As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemMarqueeProgressBar1 As DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar
    Friend WithEvents BarEditItemProgressIndexer As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemProgressBar1 As DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
    Friend WithEvents TaskbarAssistant1 As DevExpress.Utils.Taskbar.TaskbarAssistant
    Friend WithEvents ThumbnailButtonWV As DevExpress.Utils.Taskbar.ThumbnailButton
    Friend WithEvents ThumbnailButtonDashboard As DevExpress.Utils.Taskbar.ThumbnailButton
    Friend WithEvents ThumbnailButtonClose As DevExpress.Utils.Taskbar.ThumbnailButton
    Friend WithEvents ThumbnailButtonActivities As DevExpress.Utils.Taskbar.ThumbnailButton
    Friend WithEvents ThumbnailButtonContacts As DevExpress.Utils.Taskbar.ThumbnailButton
    Friend WithEvents JumpListItemTaskNewActivity As DevExpress.Utils.Taskbar.JumpListItemTask
    Friend WithEvents JumpListItemTaskNewContact As DevExpress.Utils.Taskbar.JumpListItemTask
    Friend WithEvents JumpListItemSeparator1 As DevExpress.Utils.Taskbar.JumpListItemSeparator
    Friend WithEvents JumpListItemTaskSupportanfrage As DevExpress.Utils.Taskbar.JumpListItemTask
    Friend WithEvents JumpListItemTaskFernwartung As DevExpress.Utils.Taskbar.JumpListItemTask
    Friend WithEvents JumpListItemSeparator2 As DevExpress.Utils.Taskbar.JumpListItemSeparator
    Friend WithEvents JumpListItemTaskClose As DevExpress.Utils.Taskbar.JumpListItemTask
    Friend WithEvents JumpListItemTaskContacts As DevExpress.Utils.Taskbar.JumpListItemTask
    Friend WithEvents JumpListItemTaskActivities As DevExpress.Utils.Taskbar.JumpListItemTask
    Friend WithEvents JumpListItemTaskWV As DevExpress.Utils.Taskbar.JumpListItemTask
    Friend WithEvents JumpListItemSeparator3 As DevExpress.Utils.Taskbar.JumpListItemSeparator
    Friend WithEvents JumpListItemTaskDashboard As DevExpress.Utils.Taskbar.JumpListItemTask
    Friend WithEvents NewTaskItemController As Elledex.Forms.NewItemController
    Friend WithEvents NewContactItemController As Elledex.Forms.NewItemController
    Friend WithEvents BarButtonItemMultiDokument As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RepositoryItemComboBoxDashboardFilename As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents RibbonPageGroupSelection As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents JumpListItemTaskAppointment As DevExpress.Utils.Taskbar.JumpListItemTask
    Friend WithEvents JumpListItemSeparator4 As DevExpress.Utils.Taskbar.JumpListItemSeparator
    Friend WithEvents ThumbnailButtonAppointment As DevExpress.Utils.Taskbar.ThumbnailButton
    Friend WithEvents BarButtonItemShowAppointment As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemDashboard As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PopupMenuDashboard As DevExpress.XtraBars.PopupMenu
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemTest1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroupTest As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarButtonItemShowEvents As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarCheckItemAllowPixelScrolling As DevExpress.XtraBars.BarCheckItem
    Private WithEvents PopupMenuOutlookFolderConfigTasks As Elledex.Forms.PopupMenuOutlookFolderConfig
    Private WithEvents PopupMenuOutlookFolderConfigContacts As Elledex.Forms.PopupMenuOutlookFolderConfig
    Friend WithEvents RepositoryItemColorPickEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemColorPickEdit
    Friend WithEvents SkinDropDownButtonItem1 As DevExpress.XtraBars.SkinDropDownButtonItem
    Friend WithEvents SkinPaletteRibbonGalleryBarItem1 As DevExpress.XtraBars.SkinPaletteRibbonGalleryBarItem
    Friend WithEvents BarButtonItemResetSkin As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemOpenRessourcePlaning As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PopupMenuRefresh As DevExpress.XtraBars.PopupMenu
    Friend WithEvents BarButtonItemReloadDashboard As DevExpress.XtraBars.BarButtonItem
End Class
