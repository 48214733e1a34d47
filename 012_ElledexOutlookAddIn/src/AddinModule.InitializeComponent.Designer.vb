Partial Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddinModule))
        Me.adxOutlookEvents = New AddinExpress.MSO.ADXOutlookAppEvents(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.RibTabElledexTermin = New AddinExpress.MSO.ADXRibbonTab(Me.components)
        Me.RibGPElledexTime = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.RibBtnTerminOpenTask = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButtonAddTask = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButtonCreateReport = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.RibTabElledexMail = New AddinExpress.MSO.ADXRibbonTab(Me.components)
        Me.RibGPMailTemplates = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.AdxRibbonButtonMailSaveAsDraft = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonSeparator1 = New AddinExpress.MSO.ADXRibbonSeparator(Me.components)
        Me.RibBtnContactToMail = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.RibMenuSignatureInsertMenu = New AddinExpress.MSO.ADXRibbonMenu(Me.components)
        Me.RibBtnRefresh = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.btnNewTask = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.btnNewContact = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.btnWV = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.btnShowTasks = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.btnContacts = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.btnShowTermine = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.btnPcvisit = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.btnElledexImport = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.AdxCommandBarButtonTutorials = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.AdxRibbonTabElledex = New AddinExpress.MSO.ADXRibbonTab(Me.components)
        Me.AdxRibbonGroupNew = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.AdxRibbonButtonNewTask = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButtonNewContact = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButtonNewMail = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonGroupAnzeige = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.AdxRibbonButtonShowDashboard2 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonSeparator4 = New AddinExpress.MSO.ADXRibbonSeparator(Me.components)
        Me.AdxRibbonButtonShowWV = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButtonShowTasks = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButtonShowContacts = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButtonShowAppointments = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonGroupModule = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.AdxRibbonButtonImport = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonGroupSupport = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.AdxRibbonButtonPcVisit = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButtonSupportMail = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButtonTutorials = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonTabContact = New AddinExpress.MSO.ADXRibbonTab(Me.components)
        Me.AdxRibbonGroupContactElledex = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.AdxRibbonButtonContactShowOIContact = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxOlFormsManager1 = New AddinExpress.OL.ADXOlFormsManager(Me.components)
        Me.AdxOlFormsCollectionItemModuleTime = New AddinExpress.OL.ADXOlFormsCollectionItem(Me.components)
        Me.AdxRibbonContextMenuMail = New AddinExpress.MSO.ADXRibbonContextMenu(Me.components)
        Me.AdxRibbonMenuSeparator2 = New AddinExpress.MSO.ADXRibbonMenuSeparator(Me.components)
        Me.AdxRibbonButtonAddMailToTask = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButtonAddMailToNewTask = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonMenuSeparator1 = New AddinExpress.MSO.ADXRibbonMenuSeparator(Me.components)
        Me.AdxRibbonButtonOpenSelectedItems = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonTabMessage = New AddinExpress.MSO.ADXRibbonTab(Me.components)
        Me.AdxRibbonGroupTemplates = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.AdxRibbonMenuSignatureInsert = New AddinExpress.MSO.ADXRibbonMenu(Me.components)
        Me.AdxRibbonButtonRefreshBody = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonTabStart = New AddinExpress.MSO.ADXRibbonTab(Me.components)
        Me.AdxRibbonGroupElledex = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.AdxRibbonButtonNewTask2 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButtonNewContact2 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonSeparator3 = New AddinExpress.MSO.ADXRibbonSeparator(Me.components)
        Me.AdxRibbonButtonShowDashboard = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonSeparator2 = New AddinExpress.MSO.ADXRibbonSeparator(Me.components)
        Me.AdxRibbonButtonShowWV2 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButtonShowTasks2 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButtonShowContacts2 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.RibTabElledexJournal = New AddinExpress.MSO.ADXRibbonTab(Me.components)
        Me.AdxRibbonGroup1 = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.RibBtnJournalOpenTask = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.RibButtonJournalAddTask = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonTabMailRead = New AddinExpress.MSO.ADXRibbonTab(Me.components)
        Me.AdxRibbonGroupElledexMailRead = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.AdxRibbonButtonMailReadAddToTask = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButtonMailReadAddToNewTask = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "mail_import16.png")
        Me.ImageList1.Images.SetKeyName(1, "mdb16.png")
        Me.ImageList1.Images.SetKeyName(2, "refresh16.png")
        Me.ImageList1.Images.SetKeyName(3, "AddressBook16.png")
        Me.ImageList1.Images.SetKeyName(4, "info16.png")
        Me.ImageList1.Images.SetKeyName(5, "AccountSettings16.png")
        Me.ImageList1.Images.SetKeyName(6, "webinar16.png")
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "mail_import32.png")
        Me.ImageList2.Images.SetKeyName(1, "mdb32.png")
        Me.ImageList2.Images.SetKeyName(2, "refresh32.png")
        Me.ImageList2.Images.SetKeyName(3, "pcvisit.ico")
        Me.ImageList2.Images.SetKeyName(4, "webinar32.png")
        '
        'RibTabElledexTermin
        '
        Me.RibTabElledexTermin.Caption = "Termin"
        Me.RibTabElledexTermin.Controls.Add(Me.RibGPElledexTime)
        Me.RibTabElledexTermin.Id = "TabAppointment"
        Me.RibTabElledexTermin.IdMso = "TabAppointment"
        Me.RibTabElledexTermin.Ribbons = CType(16, AddinExpress.MSO.ADXRibbons)
        '
        'RibGPElledexTime
        '
        Me.RibGPElledexTime.Caption = "Outlook Elledex"
        Me.RibGPElledexTime.Controls.Add(Me.RibBtnTerminOpenTask)
        Me.RibGPElledexTime.Controls.Add(Me.AdxRibbonButtonAddTask)
        Me.RibGPElledexTime.Controls.Add(Me.AdxRibbonButtonCreateReport)
        Me.RibGPElledexTime.Id = "adxRibbonGroup_ada8f57716a94984bac43c582a7567ee"
        Me.RibGPElledexTime.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RibGPElledexTime.InsertAfterIdMso = "GroupActions"
        Me.RibGPElledexTime.Ribbons = CType(16, AddinExpress.MSO.ADXRibbons)
        '
        'RibBtnTerminOpenTask
        '
        Me.RibBtnTerminOpenTask.Caption = "Vorgang öffnen"
        Me.RibBtnTerminOpenTask.Id = "adxRibbonButton_ebc2178c5fc74867825d8c9c078803cb"
        Me.RibBtnTerminOpenTask.ImageMso = "NewTask"
        Me.RibBtnTerminOpenTask.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RibBtnTerminOpenTask.Ribbons = CType(16, AddinExpress.MSO.ADXRibbons)
        Me.RibBtnTerminOpenTask.SuperTip = "Öffnet den Vorgang aus dem dieser Termin erstellt wurde"
        '
        'AdxRibbonButtonAddTask
        '
        Me.AdxRibbonButtonAddTask.Caption = "Vorgang zuordnen"
        Me.AdxRibbonButtonAddTask.Id = "adxRibbonButton_c22e56f63ac84dbbac77e5eca221a1a8"
        Me.AdxRibbonButtonAddTask.ImageMso = "ReturnToTaskList"
        Me.AdxRibbonButtonAddTask.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonAddTask.Ribbons = CType(16, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonCreateReport
        '
        Me.AdxRibbonButtonCreateReport.Caption = "Stundennachweis erstellen"
        Me.AdxRibbonButtonCreateReport.Id = "adxRibbonButton_02447d5b6a0443f18f0e62ae9dd0f890"
        Me.AdxRibbonButtonCreateReport.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonCreateReport.Ribbons = CType(16, AddinExpress.MSO.ADXRibbons)
        '
        'RibTabElledexMail
        '
        Me.RibTabElledexMail.Caption = "Nachricht"
        Me.RibTabElledexMail.Controls.Add(Me.RibGPMailTemplates)
        Me.RibTabElledexMail.Id = "TabNewMailMessage"
        Me.RibTabElledexMail.IdMso = "TabNewMailMessage"
        Me.RibTabElledexMail.Ribbons = CType(2, AddinExpress.MSO.ADXRibbons)
        '
        'RibGPMailTemplates
        '
        Me.RibGPMailTemplates.Caption = "Outlook Elledex"
        Me.RibGPMailTemplates.Controls.Add(Me.AdxRibbonButtonMailSaveAsDraft)
        Me.RibGPMailTemplates.Controls.Add(Me.AdxRibbonSeparator1)
        Me.RibGPMailTemplates.Controls.Add(Me.RibBtnContactToMail)
        Me.RibGPMailTemplates.Controls.Add(Me.RibMenuSignatureInsertMenu)
        Me.RibGPMailTemplates.Controls.Add(Me.RibBtnRefresh)
        Me.RibGPMailTemplates.Id = "adxRibbonGroup_a8f30c8f5e7f4482887ded9c60b04562"
        Me.RibGPMailTemplates.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RibGPMailTemplates.InsertBeforeIdMso = "GroupClipboard"
        Me.RibGPMailTemplates.Ribbons = CType(2, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonMailSaveAsDraft
        '
        Me.AdxRibbonButtonMailSaveAsDraft.Caption = "Als Entwurf im Vorgang speichern"
        Me.AdxRibbonButtonMailSaveAsDraft.Id = "adxRibbonButton_419781bbd9e642918c3582af3bb93fac"
        Me.AdxRibbonButtonMailSaveAsDraft.ImageMso = "FileSaveAs"
        Me.AdxRibbonButtonMailSaveAsDraft.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonMailSaveAsDraft.Ribbons = CType(2, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButtonMailSaveAsDraft.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'AdxRibbonSeparator1
        '
        Me.AdxRibbonSeparator1.Id = "adxRibbonSeparator_ef984075fbb64bbcaf639b71fe20d295"
        Me.AdxRibbonSeparator1.Ribbons = CType(2, AddinExpress.MSO.ADXRibbons)
        '
        'RibBtnContactToMail
        '
        Me.RibBtnContactToMail.Caption = "Kontakte"
        Me.RibBtnContactToMail.Id = "adxRibbonButton_cd54571f05704bf59ecc8b57fae9f2d0"
        Me.RibBtnContactToMail.ImageMso = "AddressBook"
        Me.RibBtnContactToMail.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RibBtnContactToMail.Ribbons = CType(2, AddinExpress.MSO.ADXRibbons)
        Me.RibBtnContactToMail.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'RibMenuSignatureInsertMenu
        '
        Me.RibMenuSignatureInsertMenu.Caption = "E-Mail-Vorlagen"
        Me.RibMenuSignatureInsertMenu.Dynamic = True
        Me.RibMenuSignatureInsertMenu.Id = "adxRibbonButton_1268c5c5e46e4f8d9acadc7e4ccfb602"
        Me.RibMenuSignatureInsertMenu.ImageMso = "SignatureInsertMenu"
        Me.RibMenuSignatureInsertMenu.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RibMenuSignatureInsertMenu.Ribbons = CType(2, AddinExpress.MSO.ADXRibbons)
        Me.RibMenuSignatureInsertMenu.ScreenTip = "E-Mail-Vorlagen"
        Me.RibMenuSignatureInsertMenu.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        Me.RibMenuSignatureInsertMenu.SuperTip = "Wählen Sie hier verschiede E-Mail-Vorlagen aus"
        '
        'RibBtnRefresh
        '
        Me.RibBtnRefresh.Caption = "Variablen aktualisieren"
        Me.RibBtnRefresh.Description = "Aktualisiert Textmarken in der E-Mail"
        Me.RibBtnRefresh.Id = "adxRibbonButton_2e0d87876f04435ea573b876c2d670d4"
        Me.RibBtnRefresh.Image = 2
        Me.RibBtnRefresh.ImageList = Me.ImageList2
        Me.RibBtnRefresh.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RibBtnRefresh.Ribbons = CType(2, AddinExpress.MSO.ADXRibbons)
        Me.RibBtnRefresh.ScreenTip = "E-Mail-Vorlagen"
        Me.RibBtnRefresh.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        Me.RibBtnRefresh.SuperTip = "Aktualisiert Textmarken in der E-Mail"
        '
        'btnNewTask
        '
        Me.btnNewTask.BeginGroup = True
        Me.btnNewTask.Caption = "Neuer Vorgang"
        Me.btnNewTask.ControlTag = "29fb7c1c-1b41-4102-91a3-e6aebafdfe3c"
        Me.btnNewTask.FaceID = 1100
        Me.btnNewTask.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnNewTask.OlExplorerItemTypes = CType(255, AddinExpress.MSO.ADXOlExplorerItemTypes)
        Me.btnNewTask.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.btnNewTask.UpdateCounter = 22
        '
        'btnNewContact
        '
        Me.btnNewContact.Caption = "Neuer Kontakt"
        Me.btnNewContact.ControlTag = "3957570d-a161-4daf-abde-49e76fb8cc09"
        Me.btnNewContact.FaceID = 1099
        Me.btnNewContact.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnNewContact.OlExplorerItemTypes = CType(255, AddinExpress.MSO.ADXOlExplorerItemTypes)
        Me.btnNewContact.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.btnNewContact.UpdateCounter = 17
        '
        'btnWV
        '
        Me.btnWV.BeginGroup = True
        Me.btnWV.Caption = "Wiedervorlage"
        Me.btnWV.ControlTag = "132f3041-b143-42b0-ac03-ce7eb6d2f497"
        Me.btnWV.FaceID = 1100
        Me.btnWV.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnWV.OlExplorerItemTypes = CType(255, AddinExpress.MSO.ADXOlExplorerItemTypes)
        Me.btnWV.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.btnWV.UpdateCounter = 22
        '
        'btnShowTasks
        '
        Me.btnShowTasks.Caption = "Vorgänge"
        Me.btnShowTasks.ControlTag = "75ab44bf-b4bd-4afe-878f-377f43255f00"
        Me.btnShowTasks.FaceID = 1100
        Me.btnShowTasks.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnShowTasks.OlExplorerItemTypes = CType(255, AddinExpress.MSO.ADXOlExplorerItemTypes)
        Me.btnShowTasks.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.btnShowTasks.UpdateCounter = 26
        '
        'btnContacts
        '
        Me.btnContacts.BeginGroup = True
        Me.btnContacts.Caption = "Kontakte"
        Me.btnContacts.ControlTag = "5a9c1cf4-8e26-4f7c-987d-a9b46f300429"
        Me.btnContacts.FaceID = 1099
        Me.btnContacts.ImageTransparentColor = System.Drawing.Color.White
        Me.btnContacts.OlExplorerItemTypes = CType(255, AddinExpress.MSO.ADXOlExplorerItemTypes)
        Me.btnContacts.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.btnContacts.UpdateCounter = 15
        '
        'btnShowTermine
        '
        Me.btnShowTermine.BeginGroup = True
        Me.btnShowTermine.Caption = "Termine"
        Me.btnShowTermine.ControlTag = "778a219b-3287-4a10-9c60-56c8a27f8be6"
        Me.btnShowTermine.FaceID = 1106
        Me.btnShowTermine.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnShowTermine.OlExplorerItemTypes = CType(255, AddinExpress.MSO.ADXOlExplorerItemTypes)
        Me.btnShowTermine.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.btnShowTermine.UpdateCounter = 19
        '
        'btnPcvisit
        '
        Me.btnPcvisit.BeginGroup = True
        Me.btnPcvisit.Caption = "Fernwartung"
        Me.btnPcvisit.ControlTag = "16973d5a-cb8a-487a-8405-ed28a21dde19"
        Me.btnPcvisit.Image = 3
        Me.btnPcvisit.ImageList = Me.ImageList2
        Me.btnPcvisit.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPcvisit.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.btnPcvisit.UpdateCounter = 14
        '
        'btnElledexImport
        '
        Me.btnElledexImport.BeginGroup = True
        Me.btnElledexImport.Caption = "Import"
        Me.btnElledexImport.ControlTag = "bc83b3d5-112b-4c94-bd51-aca476391302"
        Me.btnElledexImport.DescriptionText = "Importiert E-Mails des aktuellen E-Mail Ordners "
        Me.btnElledexImport.Image = 0
        Me.btnElledexImport.ImageList = Me.ImageList1
        Me.btnElledexImport.ImageTransparentColor = System.Drawing.Color.LightGray
        Me.btnElledexImport.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.btnElledexImport.UpdateCounter = 22
        '
        'AdxCommandBarButtonTutorials
        '
        Me.AdxCommandBarButtonTutorials.BeginGroup = True
        Me.AdxCommandBarButtonTutorials.Caption = "Tutorials"
        Me.AdxCommandBarButtonTutorials.ControlTag = "880ec82b-0cc8-4a0a-8756-320caa9503c6"
        Me.AdxCommandBarButtonTutorials.DescriptionText = "Lern-Videos zur Nutzung von Outlook Elledex"
        Me.AdxCommandBarButtonTutorials.Image = 6
        Me.AdxCommandBarButtonTutorials.ImageList = Me.ImageList1
        Me.AdxCommandBarButtonTutorials.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxCommandBarButtonTutorials.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.AdxCommandBarButtonTutorials.TooltipText = "Lern-Videos zur Nutzung von Outlook Elledex"
        Me.AdxCommandBarButtonTutorials.UpdateCounter = 8
        '
        'AdxRibbonTabElledex
        '
        Me.AdxRibbonTabElledex.Caption = "Outlook Elledex"
        Me.AdxRibbonTabElledex.Controls.Add(Me.AdxRibbonGroupNew)
        Me.AdxRibbonTabElledex.Controls.Add(Me.AdxRibbonGroupAnzeige)
        Me.AdxRibbonTabElledex.Controls.Add(Me.AdxRibbonGroupModule)
        Me.AdxRibbonTabElledex.Controls.Add(Me.AdxRibbonGroupSupport)
        Me.AdxRibbonTabElledex.Id = "adxRibbonTab_0deb7dab87b240bb902f0c5bab2c9dd0"
        Me.AdxRibbonTabElledex.KeyTip = "I"
        Me.AdxRibbonTabElledex.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonGroupNew
        '
        Me.AdxRibbonGroupNew.Caption = "Neu"
        Me.AdxRibbonGroupNew.Controls.Add(Me.AdxRibbonButtonNewTask)
        Me.AdxRibbonGroupNew.Controls.Add(Me.AdxRibbonButtonNewContact)
        Me.AdxRibbonGroupNew.Controls.Add(Me.AdxRibbonButtonNewMail)
        Me.AdxRibbonGroupNew.Id = "adxRibbonGroup_cda4afb23fb6459c87b85fb5be9df80e"
        Me.AdxRibbonGroupNew.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonGroupNew.InsertAfterIdMso = "GroupMailNew"
        Me.AdxRibbonGroupNew.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonGroupNew.Shared = True
        '
        'AdxRibbonButtonNewTask
        '
        Me.AdxRibbonButtonNewTask.Caption = "Vorgang"
        Me.AdxRibbonButtonNewTask.Id = "adxRibbonButton_d79626648a5a48f8a1ce8261fb4d9f5c"
        Me.AdxRibbonButtonNewTask.ImageMso = "NewTask"
        Me.AdxRibbonButtonNewTask.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonNewTask.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonNewContact
        '
        Me.AdxRibbonButtonNewContact.Caption = "Kontakt"
        Me.AdxRibbonButtonNewContact.Id = "adxRibbonButton_18b90116654646c994275a0a6cc5a9a6"
        Me.AdxRibbonButtonNewContact.ImageMso = "NewContact"
        Me.AdxRibbonButtonNewContact.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonNewContact.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonNewMail
        '
        Me.AdxRibbonButtonNewMail.Caption = "E-Mail"
        Me.AdxRibbonButtonNewMail.Id = "adxRibbonButton_0d65a4cd74104f6eab1c338968ee1a6e"
        Me.AdxRibbonButtonNewMail.IdMso = "NewMailMessage"
        Me.AdxRibbonButtonNewMail.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonNewMail.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonGroupAnzeige
        '
        Me.AdxRibbonGroupAnzeige.Caption = "Anzeige"
        Me.AdxRibbonGroupAnzeige.Controls.Add(Me.AdxRibbonButtonShowDashboard2)
        Me.AdxRibbonGroupAnzeige.Controls.Add(Me.AdxRibbonSeparator4)
        Me.AdxRibbonGroupAnzeige.Controls.Add(Me.AdxRibbonButtonShowWV)
        Me.AdxRibbonGroupAnzeige.Controls.Add(Me.AdxRibbonButtonShowTasks)
        Me.AdxRibbonGroupAnzeige.Controls.Add(Me.AdxRibbonButtonShowContacts)
        Me.AdxRibbonGroupAnzeige.Controls.Add(Me.AdxRibbonButtonShowAppointments)
        Me.AdxRibbonGroupAnzeige.Id = "adxRibbonGroup_cdafb811adbf42a7824c2c42db4d0e02"
        Me.AdxRibbonGroupAnzeige.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonGroupAnzeige.InsertBeforeId = "GroupMailDelete"
        Me.AdxRibbonGroupAnzeige.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonGroupAnzeige.Shared = True
        '
        'AdxRibbonButtonShowDashboard2
        '
        Me.AdxRibbonButtonShowDashboard2.Caption = "Dashboard"
        Me.AdxRibbonButtonShowDashboard2.Glyph = My.Resources.Resources.Dashboard_32x32
        Me.AdxRibbonButtonShowDashboard2.Id = "adxRibbonButton_14e5739cf0e9406f90c56c15e72852bd"
        Me.AdxRibbonButtonShowDashboard2.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonShowDashboard2.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButtonShowDashboard2.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'AdxRibbonSeparator4
        '
        Me.AdxRibbonSeparator4.Id = "adxRibbonSeparator_afe0d0b27c54417d9dac87e425c1c313"
        Me.AdxRibbonSeparator4.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonShowWV
        '
        Me.AdxRibbonButtonShowWV.Caption = "Wiedervorlage"
        Me.AdxRibbonButtonShowWV.Id = "adxRibbonButton_8f3aab0837f849b396436b20ee756575"
        Me.AdxRibbonButtonShowWV.ImageMso = "NewTask"
        Me.AdxRibbonButtonShowWV.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonShowWV.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonShowTasks
        '
        Me.AdxRibbonButtonShowTasks.Caption = "Vorgänge"
        Me.AdxRibbonButtonShowTasks.Id = "adxRibbonButton_53314e4cbc3f4750bffd1930b9a6a34c"
        Me.AdxRibbonButtonShowTasks.ImageMso = "NewTask"
        Me.AdxRibbonButtonShowTasks.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonShowTasks.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonShowContacts
        '
        Me.AdxRibbonButtonShowContacts.Caption = "Kontakte"
        Me.AdxRibbonButtonShowContacts.Id = "adxRibbonButton_b54fb05cfce746c39e9ec4cb9f985507"
        Me.AdxRibbonButtonShowContacts.ImageMso = "NewContact"
        Me.AdxRibbonButtonShowContacts.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonShowContacts.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonShowAppointments
        '
        Me.AdxRibbonButtonShowAppointments.Caption = "Termine"
        Me.AdxRibbonButtonShowAppointments.Id = "adxRibbonButton_e228dd62cbeb4ec9bc102d5e93ffbb33"
        Me.AdxRibbonButtonShowAppointments.ImageMso = "NewAppointment"
        Me.AdxRibbonButtonShowAppointments.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonShowAppointments.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonGroupModule
        '
        Me.AdxRibbonGroupModule.Caption = "Module"
        Me.AdxRibbonGroupModule.Controls.Add(Me.AdxRibbonButtonImport)
        Me.AdxRibbonGroupModule.Id = "adxRibbonGroup_90ea8f71eca545719eab6ce354fef2f0"
        Me.AdxRibbonGroupModule.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonGroupModule.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonImport
        '
        Me.AdxRibbonButtonImport.Caption = "Import"
        Me.AdxRibbonButtonImport.Id = "adxRibbonButton_7ab6a514e09e4d88b31e22e7d46dae82"
        Me.AdxRibbonButtonImport.Image = 0
        Me.AdxRibbonButtonImport.ImageList = Me.ImageList1
        Me.AdxRibbonButtonImport.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonImport.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonGroupSupport
        '
        Me.AdxRibbonGroupSupport.Caption = "Support"
        Me.AdxRibbonGroupSupport.Controls.Add(Me.AdxRibbonButtonPcVisit)
        Me.AdxRibbonGroupSupport.Controls.Add(Me.AdxRibbonButtonSupportMail)
        Me.AdxRibbonGroupSupport.Controls.Add(Me.AdxRibbonButtonTutorials)
        Me.AdxRibbonGroupSupport.Id = "adxRibbonGroup_e42df86a11a2422980f1e19392a49811"
        Me.AdxRibbonGroupSupport.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonGroupSupport.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonPcVisit
        '
        Me.AdxRibbonButtonPcVisit.Caption = "Fernwartung"
        Me.AdxRibbonButtonPcVisit.Id = "adxRibbonButton_aa1fd3dabeaa4f94aa1af94415203507"
        Me.AdxRibbonButtonPcVisit.Image = 3
        Me.AdxRibbonButtonPcVisit.ImageList = Me.ImageList2
        Me.AdxRibbonButtonPcVisit.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonPcVisit.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonSupportMail
        '
        Me.AdxRibbonButtonSupportMail.Caption = "Supportanfrage"
        Me.AdxRibbonButtonSupportMail.Id = "adxRibbonButton_1c48eca01f89442c980b396722b64a6b"
        Me.AdxRibbonButtonSupportMail.ImageMso = "Help"
        Me.AdxRibbonButtonSupportMail.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonSupportMail.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonTutorials
        '
        Me.AdxRibbonButtonTutorials.Caption = "Tutorials"
        Me.AdxRibbonButtonTutorials.Description = "Lern-Videos zur Nutzung von Outlook Elledex"
        Me.AdxRibbonButtonTutorials.Id = "adxRibbonButton_7f93cfc594a340b78fc920a081f1c71e"
        Me.AdxRibbonButtonTutorials.Image = 6
        Me.AdxRibbonButtonTutorials.ImageList = Me.ImageList1
        Me.AdxRibbonButtonTutorials.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonTutorials.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButtonTutorials.ScreenTip = "Tutorials"
        Me.AdxRibbonButtonTutorials.SuperTip = "Lern-Videos zur Nutzung von Outlook Elledex"
        '
        'AdxRibbonTabContact
        '
        Me.AdxRibbonTabContact.Caption = "Kontakt"
        Me.AdxRibbonTabContact.Controls.Add(Me.AdxRibbonGroupContactElledex)
        Me.AdxRibbonTabContact.Id = "TabContact"
        Me.AdxRibbonTabContact.IdMso = "TabContact"
        Me.AdxRibbonTabContact.Ribbons = CType(32, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonGroupContactElledex
        '
        Me.AdxRibbonGroupContactElledex.Caption = "Outlook Elledex"
        Me.AdxRibbonGroupContactElledex.Controls.Add(Me.AdxRibbonButtonContactShowOIContact)
        Me.AdxRibbonGroupContactElledex.Id = "adxRibbonGroup_85095e4346a54e44811efd1cb37430be"
        Me.AdxRibbonGroupContactElledex.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonGroupContactElledex.InsertAfterIdMso = "GroupActions"
        Me.AdxRibbonGroupContactElledex.Ribbons = CType(32, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonContactShowOIContact
        '
        Me.AdxRibbonButtonContactShowOIContact.Caption = "Elledex Kontakt anzeigen"
        Me.AdxRibbonButtonContactShowOIContact.Id = "adxRibbonButton_45684400792d407ca807ee0ffa474305"
        Me.AdxRibbonButtonContactShowOIContact.ImageMso = "NewContact"
        Me.AdxRibbonButtonContactShowOIContact.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonContactShowOIContact.Ribbons = CType(32, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButtonContactShowOIContact.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'AdxOlFormsManager1
        '
        Me.AdxOlFormsManager1.Items.Add(Me.AdxOlFormsCollectionItemModuleTime)
        Me.AdxOlFormsManager1.SetOwner(Me)
        '
        'AdxOlFormsCollectionItemModuleTime
        '
        Me.AdxOlFormsCollectionItemModuleTime.AlwaysShowHeader = True
        Me.AdxOlFormsCollectionItemModuleTime.FormClassName = "Elledex.OutlookAddIn.ADXOlFormModuleTime"
        Me.AdxOlFormsCollectionItemModuleTime.InspectorItemTypes = AddinExpress.OL.ADXOlInspectorItemTypes.olAppointment
        Me.AdxOlFormsCollectionItemModuleTime.InspectorLayout = CType(2, AddinExpress.OL.ADXOlInspectorLayout)
        Me.AdxOlFormsCollectionItemModuleTime.InspectorMessageClass = "IPM.Appointment"
        Me.AdxOlFormsCollectionItemModuleTime.RestoreFromMinimizedState = True
        Me.AdxOlFormsCollectionItemModuleTime.SplitterSize = 12
        '
        'AdxRibbonContextMenuMail
        '
        Me.AdxRibbonContextMenuMail.ContextMenuNames.AddRange(New String() {"Outlook.Explorer.ContextMenuMailItem", "Outlook.Explorer.ContextMenuMultipleItems"})
        Me.AdxRibbonContextMenuMail.Controls.Add(Me.AdxRibbonMenuSeparator2)
        Me.AdxRibbonContextMenuMail.Controls.Add(Me.AdxRibbonButtonAddMailToTask)
        Me.AdxRibbonContextMenuMail.Controls.Add(Me.AdxRibbonButtonAddMailToNewTask)
        Me.AdxRibbonContextMenuMail.Controls.Add(Me.AdxRibbonMenuSeparator1)
        Me.AdxRibbonContextMenuMail.Controls.Add(Me.AdxRibbonButtonOpenSelectedItems)
        Me.AdxRibbonContextMenuMail.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonMenuSeparator2
        '
        Me.AdxRibbonMenuSeparator2.Caption = "AdxRibbonMenuSeparator2"
        Me.AdxRibbonMenuSeparator2.Id = "adxRibbonMenuSeparator_aad62a7935304b7d9d3933ec2ec13d6e"
        Me.AdxRibbonMenuSeparator2.InsertAfterIdMso = "OpenSelectedItems"
        Me.AdxRibbonMenuSeparator2.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonAddMailToTask
        '
        Me.AdxRibbonButtonAddMailToTask.Caption = "E-Mail in Vorgang zuordnen"
        Me.AdxRibbonButtonAddMailToTask.Id = "adxRibbonButton_fcb36c445b6147f49703245d44ab4154"
        Me.AdxRibbonButtonAddMailToTask.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonAddMailToTask.InsertBeforeIdMso = "Copy"
        Me.AdxRibbonButtonAddMailToTask.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonAddMailToNewTask
        '
        Me.AdxRibbonButtonAddMailToNewTask.Caption = "E-Mail in neuen Vorgang zuordnen"
        Me.AdxRibbonButtonAddMailToNewTask.Id = "adxRibbonButton_4748d92752ae4a578f54669feba51c09"
        Me.AdxRibbonButtonAddMailToNewTask.ImageMso = "NewTask"
        Me.AdxRibbonButtonAddMailToNewTask.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonAddMailToNewTask.InsertBeforeIdMso = "Copy"
        Me.AdxRibbonButtonAddMailToNewTask.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonMenuSeparator1
        '
        Me.AdxRibbonMenuSeparator1.Caption = "AdxRibbonMenuSeparator1"
        Me.AdxRibbonMenuSeparator1.Id = "adxRibbonMenuSeparator_a158aa930c80478eae73220d839184af"
        Me.AdxRibbonMenuSeparator1.InsertBeforeIdMso = "Copy"
        Me.AdxRibbonMenuSeparator1.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonOpenSelectedItems
        '
        Me.AdxRibbonButtonOpenSelectedItems.Id = "OpenSelectedItems"
        Me.AdxRibbonButtonOpenSelectedItems.IdMso = "OpenSelectedItems"
        Me.AdxRibbonButtonOpenSelectedItems.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonOpenSelectedItems.InsertBeforeIdMso = "Copy"
        Me.AdxRibbonButtonOpenSelectedItems.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonTabMessage
        '
        Me.AdxRibbonTabMessage.Caption = "Nachricht"
        Me.AdxRibbonTabMessage.Context = "Outlook.TabComposeTools"
        Me.AdxRibbonTabMessage.Controls.Add(Me.AdxRibbonGroupTemplates)
        Me.AdxRibbonTabMessage.Id = "adxRibbonTab_3cca0ced72e643cfa5c168981cbea06c"
        Me.AdxRibbonTabMessage.IdMso = "TabMessage"
        Me.AdxRibbonTabMessage.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonGroupTemplates
        '
        Me.AdxRibbonGroupTemplates.Caption = "Outlook Elledex"
        Me.AdxRibbonGroupTemplates.Controls.Add(Me.AdxRibbonMenuSignatureInsert)
        Me.AdxRibbonGroupTemplates.Controls.Add(Me.AdxRibbonButtonRefreshBody)
        Me.AdxRibbonGroupTemplates.Id = "adxRibbonGroup_a9f30c8f5e7f4482887ded9c60b04562"
        Me.AdxRibbonGroupTemplates.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonGroupTemplates.InsertAfterIdMso = "GroupIncludeMainTab"
        Me.AdxRibbonGroupTemplates.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonMenuSignatureInsert
        '
        Me.AdxRibbonMenuSignatureInsert.Caption = "E-Mail-Vorlagen"
        Me.AdxRibbonMenuSignatureInsert.Dynamic = True
        Me.AdxRibbonMenuSignatureInsert.Id = "adxRibbonButton_1268c5c5l46e4f8d9acadc7e4ccfb602"
        Me.AdxRibbonMenuSignatureInsert.ImageMso = "SignatureInsertMenu"
        Me.AdxRibbonMenuSignatureInsert.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonMenuSignatureInsert.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonMenuSignatureInsert.ScreenTip = "E-Mail-Vorlagen"
        Me.AdxRibbonMenuSignatureInsert.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        Me.AdxRibbonMenuSignatureInsert.SuperTip = "Wählen Sie hier verschiede E-Mail-Vorlagen aus"
        '
        'AdxRibbonButtonRefreshBody
        '
        Me.AdxRibbonButtonRefreshBody.Caption = "Variablen aktualisieren"
        Me.AdxRibbonButtonRefreshBody.Description = "Aktualisiert Textmarken in der E-Mail"
        Me.AdxRibbonButtonRefreshBody.Id = "adxRibbonButton_2e0d97876f04435ea573b876c2d670d4"
        Me.AdxRibbonButtonRefreshBody.Image = 2
        Me.AdxRibbonButtonRefreshBody.ImageList = Me.ImageList2
        Me.AdxRibbonButtonRefreshBody.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonRefreshBody.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButtonRefreshBody.ScreenTip = "E-Mail-Vorlagen"
        Me.AdxRibbonButtonRefreshBody.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        Me.AdxRibbonButtonRefreshBody.SuperTip = "Aktualisiert Textmarken in der E-Mail"
        '
        'AdxRibbonTabStart
        '
        Me.AdxRibbonTabStart.Caption = "Start"
        Me.AdxRibbonTabStart.Controls.Add(Me.AdxRibbonGroupElledex)
        Me.AdxRibbonTabStart.Id = "adxRibbonTab_e5e64b1253df47308c154abcda80a7b1"
        Me.AdxRibbonTabStart.IdMso = "TabMail"
        Me.AdxRibbonTabStart.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonGroupElledex
        '
        Me.AdxRibbonGroupElledex.Caption = "Outlook Elledex"
        Me.AdxRibbonGroupElledex.Controls.Add(Me.AdxRibbonButtonNewTask2)
        Me.AdxRibbonGroupElledex.Controls.Add(Me.AdxRibbonButtonNewContact2)
        Me.AdxRibbonGroupElledex.Controls.Add(Me.AdxRibbonSeparator3)
        Me.AdxRibbonGroupElledex.Controls.Add(Me.AdxRibbonButtonShowDashboard)
        Me.AdxRibbonGroupElledex.Controls.Add(Me.AdxRibbonSeparator2)
        Me.AdxRibbonGroupElledex.Controls.Add(Me.AdxRibbonButtonShowWV2)
        Me.AdxRibbonGroupElledex.Controls.Add(Me.AdxRibbonButtonShowTasks2)
        Me.AdxRibbonGroupElledex.Controls.Add(Me.AdxRibbonButtonShowContacts2)
        Me.AdxRibbonGroupElledex.Id = "adxRibbonGroup_f054cfbc75e94818b2ca085f1aaa4ba1"
        Me.AdxRibbonGroupElledex.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonGroupElledex.InsertBeforeIdMso = "GroupMailDelete"
        Me.AdxRibbonGroupElledex.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonNewTask2
        '
        Me.AdxRibbonButtonNewTask2.Caption = "Neuer Vorgang"
        Me.AdxRibbonButtonNewTask2.Id = "adxRibbonButton_78686b190b824aa6aaf3e2b9bf4c989e"
        Me.AdxRibbonButtonNewTask2.ImageMso = "NewTask"
        Me.AdxRibbonButtonNewTask2.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonNewTask2.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButtonNewTask2.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'AdxRibbonButtonNewContact2
        '
        Me.AdxRibbonButtonNewContact2.Caption = "Neuer Kontakt"
        Me.AdxRibbonButtonNewContact2.Id = "adxRibbonButton_b842815dc2c14569bde076d64e7017fe"
        Me.AdxRibbonButtonNewContact2.ImageMso = "NewContact"
        Me.AdxRibbonButtonNewContact2.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonNewContact2.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButtonNewContact2.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'AdxRibbonSeparator3
        '
        Me.AdxRibbonSeparator3.Id = "adxRibbonSeparator_e54081c49073461dbe7fe05fd4602a19"
        Me.AdxRibbonSeparator3.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonShowDashboard
        '
        Me.AdxRibbonButtonShowDashboard.Caption = "Dashboard"
        Me.AdxRibbonButtonShowDashboard.Glyph = My.Resources.Resources.Dashboard_32x32
        Me.AdxRibbonButtonShowDashboard.Id = "adxRibbonButton_b63df1ded03c4c12b2ad271b15f0aac4"
        Me.AdxRibbonButtonShowDashboard.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonShowDashboard.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButtonShowDashboard.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'AdxRibbonSeparator2
        '
        Me.AdxRibbonSeparator2.Id = "adxRibbonSeparator_a67d0ebb1ad34c3b9f788bbb6cf37d06"
        Me.AdxRibbonSeparator2.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonShowWV2
        '
        Me.AdxRibbonButtonShowWV2.Caption = "Wiedervorlage"
        Me.AdxRibbonButtonShowWV2.Id = "adxRibbonButton_c77f095116594da89f97f3c914ff353e"
        Me.AdxRibbonButtonShowWV2.ImageMso = "NewTask"
        Me.AdxRibbonButtonShowWV2.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonShowWV2.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonShowTasks2
        '
        Me.AdxRibbonButtonShowTasks2.Caption = "Vorgänge"
        Me.AdxRibbonButtonShowTasks2.Id = "adxRibbonButton_5b1828d66c7644f3af506ab1a0573443"
        Me.AdxRibbonButtonShowTasks2.ImageMso = "NewTask"
        Me.AdxRibbonButtonShowTasks2.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonShowTasks2.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonShowContacts2
        '
        Me.AdxRibbonButtonShowContacts2.Caption = "Kontakte"
        Me.AdxRibbonButtonShowContacts2.Id = "adxRibbonButton_96c083b7b3444e38aa236c9f4f9127d0"
        Me.AdxRibbonButtonShowContacts2.ImageMso = "NewContact"
        Me.AdxRibbonButtonShowContacts2.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonShowContacts2.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        '
        'RibTabElledexJournal
        '
        Me.RibTabElledexJournal.Caption = "Journal"
        Me.RibTabElledexJournal.Controls.Add(Me.AdxRibbonGroup1)
        Me.RibTabElledexJournal.Id = "TabJournal"
        Me.RibTabElledexJournal.IdMso = "TabJournal"
        Me.RibTabElledexJournal.Ribbons = CType(64, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonGroup1
        '
        Me.AdxRibbonGroup1.Caption = "Outlook Elledex"
        Me.AdxRibbonGroup1.Controls.Add(Me.RibBtnJournalOpenTask)
        Me.AdxRibbonGroup1.Controls.Add(Me.RibButtonJournalAddTask)
        Me.AdxRibbonGroup1.Id = "adxRibbonGroup_7f978917c8144cd4ae5f20cbeed111fb"
        Me.AdxRibbonGroup1.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonGroup1.Ribbons = CType(64, AddinExpress.MSO.ADXRibbons)
        '
        'RibBtnJournalOpenTask
        '
        Me.RibBtnJournalOpenTask.Caption = "Vorgang öffnen"
        Me.RibBtnJournalOpenTask.Id = "adxRibbonButton_cdd14d8d8bf94bb3836082193a206bd0"
        Me.RibBtnJournalOpenTask.ImageMso = "NewTask"
        Me.RibBtnJournalOpenTask.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RibBtnJournalOpenTask.Ribbons = CType(64, AddinExpress.MSO.ADXRibbons)
        '
        'RibButtonJournalAddTask
        '
        Me.RibButtonJournalAddTask.Caption = "Vorgang zuordnen"
        Me.RibButtonJournalAddTask.Id = "adxRibbonButton_08d2b50661bb4748ab34efca416eada1"
        Me.RibButtonJournalAddTask.ImageMso = "ReturnToTaskList"
        Me.RibButtonJournalAddTask.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RibButtonJournalAddTask.Ribbons = CType(64, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonTabMailRead
        '
        Me.AdxRibbonTabMailRead.Caption = "Nachricht"
        Me.AdxRibbonTabMailRead.Controls.Add(Me.AdxRibbonGroupElledexMailRead)
        Me.AdxRibbonTabMailRead.Id = "TabReadMessage"
        Me.AdxRibbonTabMailRead.IdMso = "TabReadMessage"
        Me.AdxRibbonTabMailRead.Ribbons = CType(1, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonGroupElledexMailRead
        '
        Me.AdxRibbonGroupElledexMailRead.Caption = "Outlook Elledex"
        Me.AdxRibbonGroupElledexMailRead.Controls.Add(Me.AdxRibbonButtonMailReadAddToTask)
        Me.AdxRibbonGroupElledexMailRead.Controls.Add(Me.AdxRibbonButtonMailReadAddToNewTask)
        Me.AdxRibbonGroupElledexMailRead.Id = "adxRibbonGroup_a5e36502d8d64b03be915a84938604bc"
        Me.AdxRibbonGroupElledexMailRead.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonGroupElledexMailRead.InsertBeforeIdMso = "GroupMailDelete"
        Me.AdxRibbonGroupElledexMailRead.Ribbons = CType(1, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonMailReadAddToTask
        '
        Me.AdxRibbonButtonMailReadAddToTask.Caption = "Vorgang zuordnen"
        Me.AdxRibbonButtonMailReadAddToTask.Id = "adxRibbonButton_15d4c5d82117490f80875e0fc9fb7d2c"
        Me.AdxRibbonButtonMailReadAddToTask.ImageMso = "ReturnToTaskList"
        Me.AdxRibbonButtonMailReadAddToTask.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonMailReadAddToTask.Ribbons = CType(1, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButtonMailReadAddToTask.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'AdxRibbonButtonMailReadAddToNewTask
        '
        Me.AdxRibbonButtonMailReadAddToNewTask.Caption = "Neuen Vorgang zuordnen"
        Me.AdxRibbonButtonMailReadAddToNewTask.Id = "adxRibbonButton_dc0d0c2ce5d3470a9224c68c537a6933"
        Me.AdxRibbonButtonMailReadAddToNewTask.ImageMso = "NewTask"
        Me.AdxRibbonButtonMailReadAddToNewTask.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonMailReadAddToNewTask.Ribbons = CType(1, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButtonMailReadAddToNewTask.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'AddinModule
        '
        Me.AddinName = "Elledex.OutlookAddIn"
        Me.RegisterForAllUsers = True
        Me.SupportedApps = AddinExpress.MSO.ADXOfficeHostApp.ohaOutlook

    End Sub

End Class
