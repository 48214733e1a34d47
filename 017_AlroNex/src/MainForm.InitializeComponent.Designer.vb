' The designer part of MainForm: creates the controls declared in MainForm.vb, MainForm.designer.vb and MainForm.*Controls.Designer.vb,
' places them on the tabs of TabCtrl and binds the editors to the configuration (ConfigBindingSource), the
' Elledex Phone configuration (ElledexPhoneConfigBindingSource) and the Sharepoint configuration.
Partial Public Class MainForm
    Inherits DevExpress.XtraEditors.XtraForm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.colStandardValue = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.cmdRefreshOLProperties = New DevExpress.XtraEditors.SimpleButton()
        Me.gpcFormMailOption = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControlRunAutom = New DevExpress.XtraEditors.LabelControl()
        Me.RunAutomaticUserCheckedComboBoxEdit = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.cmdDeletedItemsFolderPath = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.txtDeletedItemsFolderPath = New DevExpress.XtraEditors.TextEdit()
        Me.lblBetreffFormMail = New DevExpress.XtraEditors.LabelControl()
        Me.txtSubjectFormMail = New DevExpress.XtraEditors.TextEdit()
        Me.cboSeperator = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblSeperator = New DevExpress.XtraEditors.LabelControl()
        Me.cmdReadFormMail = New DevExpress.XtraEditors.SimpleButton()
        Me.gpcProfileOption = New DevExpress.XtraEditors.GroupControl()
        Me.TabCtrlElledexImort = New DevExpress.XtraTab.XtraTabControl()
        Me.pElledexImportContact = New DevExpress.XtraTab.XtraTabPage()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.RadioGroupAskRefreshContact = New DevExpress.XtraEditors.RadioGroup()
        Me.chkCreateContact = New DevExpress.XtraEditors.CheckEdit()
        Me.lblOLFolderContact = New DevExpress.XtraEditors.LabelControl()
        Me.cboOLFolderContact = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.pElledexImportTask = New DevExpress.XtraTab.XtraTabPage()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.cboSubjectImport = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.chkCreateTask = New DevExpress.XtraEditors.CheckEdit()
        Me.lblOLFolderTask = New DevExpress.XtraEditors.LabelControl()
        Me.cboOLFolderTask = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.pElledexImportSeminar = New DevExpress.XtraTab.XtraTabPage()
        Me.txtElledexImportSubjectSeminar = New DevExpress.XtraEditors.TextEdit()
        Me.lblElledexImportSubjectSeminar = New DevExpress.XtraEditors.LabelControl()
        Me.chkCreateTaskSeminar = New DevExpress.XtraEditors.CheckEdit()
        Me.cmdDeleteProfile = New DevExpress.XtraEditors.SimpleButton()
        Me.cboProfile = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.cmdSaveSpeichern = New DevExpress.XtraEditors.SimpleButton()
        Me.lblProfile = New DevExpress.XtraEditors.LabelControl()
        Me.cmdCopyProfile = New DevExpress.XtraEditors.SimpleButton()
        Me.cmdNewProfile = New DevExpress.XtraEditors.SimpleButton()
        Me.pUserPage = New System.Windows.Forms.TabPage()
        Me.pVorgang = New System.Windows.Forms.TabPage()
        Me.lblVorgang = New System.Windows.Forms.Label()
        Me.gpVorgangIndex = New System.Windows.Forms.GroupBox()
        Me.LabelEMailSaveFormat = New System.Windows.Forms.Label()
        Me.CboDecryptedEMailSaveOptions = New System.Windows.Forms.ComboBox()
        Me.GroupControlHistory = New DevExpress.XtraEditors.GroupControl()
        Me.CanDeleteHistoryCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.HideHistoryCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.chkIndex6IsNotBlank = New System.Windows.Forms.CheckBox()
        Me.chkIndex5IsNotBlank = New System.Windows.Forms.CheckBox()
        Me.chkIndex4IsNotBlank = New System.Windows.Forms.CheckBox()
        Me.chkIndex3IsNotBlank = New System.Windows.Forms.CheckBox()
        Me.chkIndex2IsNotBlank = New System.Windows.Forms.CheckBox()
        Me.chkIndex1IsNotBlank = New System.Windows.Forms.CheckBox()
        Me.GroupControlMailSubjectIndex = New DevExpress.XtraEditors.GroupControl()
        Me.MailSubjectStartWithSubjectCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.MailSubjectIndexSplitterTextBox = New System.Windows.Forms.TextBox()
        Me.CheckedListBoxControlMailSubjectIndex = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.LabelDocNameSubjectMaxLen = New System.Windows.Forms.Label()
        Me.NumericUpDownDocNameSubjectMaxLen = New System.Windows.Forms.NumericUpDown()
        Me.AllowSpaceInDocPathCheckBox = New System.Windows.Forms.CheckBox()
        Me.GroupControlDocumentCreationDialog = New DevExpress.XtraEditors.GroupControl()
        Me.DocSubjectShowDialogCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.DocIndexShowDialogCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.DocNameShowDialogCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.GroupControlFileName = New DevExpress.XtraEditors.GroupControl()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.SimpleButtonFilePartDown = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButtonFilePartUp = New DevExpress.XtraEditors.SimpleButton()
        Me.CheckedListBoxControlFileParts = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.SharePointReplaceUndCheckBox1 = New System.Windows.Forms.CheckBox()
        Me.cboIndexIs = New System.Windows.Forms.ComboBox()
        Me.chkRefreshIndex = New System.Windows.Forms.CheckBox()
        Me.txtBetreff = New System.Windows.Forms.TextBox()
        Me.numUDBetreffIsPath = New System.Windows.Forms.NumericUpDown()
        Me.chkBetreffIsPath = New System.Windows.Forms.CheckBox()
        Me.chkLinux = New System.Windows.Forms.CheckBox()
        Me.numUDIndexIstFirma = New System.Windows.Forms.NumericUpDown()
        Me.lblDocPath = New System.Windows.Forms.Label()
        Me.chkIndexIstFirma = New System.Windows.Forms.CheckBox()
        Me.chkIndex6Check = New System.Windows.Forms.CheckBox()
        Me.txtIndex6 = New System.Windows.Forms.TextBox()
        Me.chkIndex6 = New System.Windows.Forms.CheckBox()
        Me.chkIndex5Check = New System.Windows.Forms.CheckBox()
        Me.txtIndex5 = New System.Windows.Forms.TextBox()
        Me.chkIndex5 = New System.Windows.Forms.CheckBox()
        Me.chkIndex4Check = New System.Windows.Forms.CheckBox()
        Me.txtIndex4 = New System.Windows.Forms.TextBox()
        Me.chkIndex4 = New System.Windows.Forms.CheckBox()
        Me.chkIndex3Check = New System.Windows.Forms.CheckBox()
        Me.txtIndex3 = New System.Windows.Forms.TextBox()
        Me.chkIndex3 = New System.Windows.Forms.CheckBox()
        Me.chkIndex2Check = New System.Windows.Forms.CheckBox()
        Me.txtIndex2 = New System.Windows.Forms.TextBox()
        Me.chkIndex2 = New System.Windows.Forms.CheckBox()
        Me.chkIndex1Check = New System.Windows.Forms.CheckBox()
        Me.txtIndex1 = New System.Windows.Forms.TextBox()
        Me.chkIndex1 = New System.Windows.Forms.CheckBox()
        Me.lblBetreff = New System.Windows.Forms.Label()
        Me.chkIndexIstKategorie = New System.Windows.Forms.CheckBox()
        Me.gpVorgangControl = New System.Windows.Forms.GroupBox()
        Me.CheckBoxSetInternViaDomain = New System.Windows.Forms.CheckBox()
        Me.CheckBoxModifyEntryAllUsers = New System.Windows.Forms.CheckBox()
        Me.DeleteAfterSubmitCheckBox = New System.Windows.Forms.CheckBox()
        Me.DeleteMailCheckBox = New System.Windows.Forms.CheckBox()
        Me.lblDeferredDeliveryTime = New System.Windows.Forms.Label()
        Me.numUDDeferredDeliveryTime = New System.Windows.Forms.NumericUpDown()
        Me.chkEMailAnrede = New System.Windows.Forms.CheckBox()
        Me.cboSendOptions = New System.Windows.Forms.ComboBox()
        Me.chkErledigtNotiz = New System.Windows.Forms.CheckBox()
        Me.chkVorgangZustaendig = New System.Windows.Forms.CheckBox()
        Me.pTermin = New System.Windows.Forms.TabPage()
        Me.gpModZeitnachweis = New System.Windows.Forms.GroupBox()
        Me.cboElledexTimeStandard = New System.Windows.Forms.ComboBox()
        Me.GroupBoxZNs = New System.Windows.Forms.GroupBox()
        Me.cmdTerminZN = New DevExpress.XtraEditors.SimpleButton()
        Me.lblElledexTimeStandard = New System.Windows.Forms.Label()
        Me.chkTimerAuto = New System.Windows.Forms.CheckBox()
        Me.gpTerminImport = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTerminImport = New System.Windows.Forms.TextBox()
        Me.lblTermin = New System.Windows.Forms.Label()
        Me.gpTermin = New System.Windows.Forms.GroupBox()
        Me.RaTerminZentral = New System.Windows.Forms.RadioButton()
        Me.raTerminLokal = New System.Windows.Forms.RadioButton()
        Me.gpTerminVerteiler = New System.Windows.Forms.GroupBox()
        Me.chkTerminEMailAP = New System.Windows.Forms.CheckBox()
        Me.chkTerminVerteilerExtern = New System.Windows.Forms.CheckBox()
        Me.chkTerminVerteilerIntern = New System.Windows.Forms.CheckBox()
        Me.pAdresse = New System.Windows.Forms.TabPage()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.RadioButtonFirstEMailAdress = New System.Windows.Forms.RadioButton()
        Me.RadioButtonAllEMailAdresses = New System.Windows.Forms.RadioButton()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.SuffixCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TitleAcademicCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TitlePredicateCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ProfessionCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.JobTitleCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SalutionCeckBox = New System.Windows.Forms.CheckBox()
        Me.cboMailTemplates = New System.Windows.Forms.ComboBox()
        Me.lblSignature = New System.Windows.Forms.Label()
        Me.lblAdresse = New System.Windows.Forms.Label()
        Me.gpAdresse = New System.Windows.Forms.GroupBox()
        Me.txtAdrUser4 = New System.Windows.Forms.TextBox()
        Me.chkAdrUser4 = New System.Windows.Forms.CheckBox()
        Me.txtAdrUser3 = New System.Windows.Forms.TextBox()
        Me.chkAdrUser3 = New System.Windows.Forms.CheckBox()
        Me.txtAdrUser2 = New System.Windows.Forms.TextBox()
        Me.chkAdrUser2 = New System.Windows.Forms.CheckBox()
        Me.txtAdrUser1 = New System.Windows.Forms.TextBox()
        Me.chkAdrUser1 = New System.Windows.Forms.CheckBox()
        Me.chkAdrFeld8Check = New System.Windows.Forms.CheckBox()
        Me.txtAdrFeld8 = New System.Windows.Forms.TextBox()
        Me.chkAdrFeld8 = New System.Windows.Forms.CheckBox()
        Me.chkAdrFeld7Check = New System.Windows.Forms.CheckBox()
        Me.txtAdrFeld7 = New System.Windows.Forms.TextBox()
        Me.chkAdrFeld7 = New System.Windows.Forms.CheckBox()
        Me.chkAdrFeld6Check = New System.Windows.Forms.CheckBox()
        Me.txtAdrFeld6 = New System.Windows.Forms.TextBox()
        Me.chkAdrFeld6 = New System.Windows.Forms.CheckBox()
        Me.chkAdrFeld5Check = New System.Windows.Forms.CheckBox()
        Me.txtAdrFeld5 = New System.Windows.Forms.TextBox()
        Me.chkAdrFeld5 = New System.Windows.Forms.CheckBox()
        Me.chkAdrFeld4Check = New System.Windows.Forms.CheckBox()
        Me.txtAdrFeld4 = New System.Windows.Forms.TextBox()
        Me.chkAdrFeld4 = New System.Windows.Forms.CheckBox()
        Me.chkAdrFeld3Check = New System.Windows.Forms.CheckBox()
        Me.txtAdrFeld3 = New System.Windows.Forms.TextBox()
        Me.chkAdrFeld3 = New System.Windows.Forms.CheckBox()
        Me.chkAdrFeld2Check = New System.Windows.Forms.CheckBox()
        Me.txtAdrFeld2 = New System.Windows.Forms.TextBox()
        Me.chkAdrFeld2 = New System.Windows.Forms.CheckBox()
        Me.chkAdrFeld1Check = New System.Windows.Forms.CheckBox()
        Me.txtAdrFeld1 = New System.Windows.Forms.TextBox()
        Me.chkAdrFeld1 = New System.Windows.Forms.CheckBox()
        Me.pAllgemein = New System.Windows.Forms.TabPage()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.RadioButtonRoamingFolder = New System.Windows.Forms.RadioButton()
        Me.RadioButtonLocalFolder = New System.Windows.Forms.RadioButton()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CheckEditAutoUpdate = New DevExpress.XtraEditors.CheckEdit()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.SimpleButtonCheckConnection = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.SQLConnectionStringTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.SQLServerNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.GroupBoxOutlookEvents = New System.Windows.Forms.GroupBox()
        Me.DisableCheckDeletedOutlookItemsCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.DisableAutoRefreshCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.raSearchAutoIndexDocFolders = New System.Windows.Forms.RadioButton()
        Me.raSearchRemote = New System.Windows.Forms.RadioButton()
        Me.SearchRemotePathLabel = New DevExpress.XtraEditors.LabelControl()
        Me.SearchRemotePathTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lblEMailSupport = New System.Windows.Forms.Label()
        Me.txtEMailSupport = New System.Windows.Forms.TextBox()
        Me.gpTelefon = New System.Windows.Forms.GroupBox()
        Me.lblLandVorwahl = New System.Windows.Forms.Label()
        Me.txtVorwahlLand = New System.Windows.Forms.TextBox()
        Me.lblVorwahl = New System.Windows.Forms.Label()
        Me.txtVorwahl = New System.Windows.Forms.TextBox()
        Me.chkVorwahlKlammern = New System.Windows.Forms.CheckBox()
        Me.gpSignature = New System.Windows.Forms.GroupBox()
        Me.cmdSignatureUpload = New System.Windows.Forms.Button()
        Me.raSignature = New System.Windows.Forms.RadioButton()
        Me.raSignatureDelete = New System.Windows.Forms.RadioButton()
        Me.pPath = New System.Windows.Forms.TabPage()
        Me.lblPath = New System.Windows.Forms.Label()
        Me.gbPathOL = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cmdTerminWeitere = New DevExpress.XtraEditors.SimpleButton()
        Me.cmdVorgangWeitere = New DevExpress.XtraEditors.SimpleButton()
        Me.cmdAdresseWeiter = New DevExpress.XtraEditors.SimpleButton()
        Me.cmdVorgang = New DevExpress.XtraEditors.SimpleButton()
        Me.cmdTermin = New DevExpress.XtraEditors.SimpleButton()
        Me.cmdAdresse = New DevExpress.XtraEditors.SimpleButton()
        Me.cmdRoot = New DevExpress.XtraEditors.SimpleButton()
        Me.AddPublicFoldersToFavoritesCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.txtVorgang = New DevExpress.XtraEditors.TextEdit()
        Me.txtTermin = New DevExpress.XtraEditors.TextEdit()
        Me.txtAdresse = New DevExpress.XtraEditors.TextEdit()
        Me.gpPathDS = New System.Windows.Forms.GroupBox()
        Me.VorgangArrayDataGridView = New System.Windows.Forms.DataGridView()
        Me.FolderPathDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DocPathDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmdDokumenteWeitere = New System.Windows.Forms.Button()
        Me.txtVorlagen = New System.Windows.Forms.TextBox()
        Me.cmdVorlagen = New System.Windows.Forms.Button()
        Me.txtDokumente = New System.Windows.Forms.TextBox()
        Me.cmdDokumente = New System.Windows.Forms.Button()
        Me.txtStammdaten = New System.Windows.Forms.TextBox()
        Me.cmdStammdaten = New System.Windows.Forms.Button()
        Me.TabCtrl = New System.Windows.Forms.TabControl()
        Me.SpinEdit1 = New DevExpress.XtraEditors.TextEdit()
        Me.IntervallAutoUpdateComboBoxEdit = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblUserPage = New System.Windows.Forms.Label()
        Me.gbUPs = New System.Windows.Forms.GroupBox()
        Me.RadioGroupUPRefreshOptions = New DevExpress.XtraEditors.RadioGroup()
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.txtUPCaption = New DevExpress.XtraEditors.TextEdit()
        Me.txtUP = New DevExpress.XtraEditors.TextEdit()
        Me.cmdVorschau = New System.Windows.Forms.Button()
        Me.lblTyp = New System.Windows.Forms.Label()
        Me.cboTyp = New System.Windows.Forms.ComboBox()
        Me.chkMultiline = New System.Windows.Forms.CheckBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.cmdUp = New System.Windows.Forms.Button()
        Me.lstUP = New System.Windows.Forms.ListView()
        Me.ColumnHeaderName = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeaderType = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeaderMultiline = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeaderCaption = New System.Windows.Forms.ColumnHeader()
        Me.cmdRemove = New System.Windows.Forms.Button()
        Me.cmdDown = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.lblUPBeschreibung = New System.Windows.Forms.Label()
        Me.CheckBoxCopyContactCategoriesToActivity = New System.Windows.Forms.CheckBox()
        Me.DisableSubjectAndIndexControlsAfterFirstEditingCheckBox = New System.Windows.Forms.CheckBox()
        Me.CategoriesSplitterTextBox = New DevExpress.XtraEditors.TextEdit()
        Me.chkAddFormMailToTask = New DevExpress.XtraEditors.CheckEdit()
        Me.GroupControlLicence = New DevExpress.XtraEditors.GroupControl()
        Me.LicenceInfoControl1 = New Elledex.Forms.LicenceInfoControl()
        Me.CheckEdit1 = New DevExpress.XtraEditors.CheckEdit()
        Me.IndexerAutoStartIntervalTrackBarControl = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.chkUseOLDialingHelp = New System.Windows.Forms.CheckBox()
        Me.chkDeactivateNumberformating = New System.Windows.Forms.CheckBox()
        Me.UseConversationTopicFilterCheckBox = New System.Windows.Forms.CheckBox()
        Me.raSearchDeactivate = New System.Windows.Forms.RadioButton()
        Me.CheckBoxDisableUPTab = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxIgnoreUserNameInUserConfig = New System.Windows.Forms.CheckBox()
        Me.FolderPathTextEdit = New DevExpress.XtraEditors.ButtonEdit()
        Me.txtFolderPathZN = New DevExpress.XtraEditors.ButtonEdit()
        Me.DokumentenpfadÄndernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup6 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.autoGroupForJournal1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup5 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup7 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.SpinEditNumbersLengthToSkipSignalized = New DevExpress.XtraEditors.SpinEdit()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.txtLizenzNameIP = New System.Windows.Forms.TextBox()
        Me.txtLizenzCodeIP = New System.Windows.Forms.TextBox()
        Me.CheckBoxZNInPerFolder = New System.Windows.Forms.CheckBox()
        Me.TKNameLayoutControlItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.CheckEdit5 = New DevExpress.XtraEditors.CheckEdit()
        Me.ItemUserCanEdit1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup8 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.CheckEditIPContactIndexTyp = New DevExpress.XtraEditors.ImageComboBoxEdit()
        Me.CheckEditCreateJournal = New DevExpress.XtraEditors.CheckEdit()
        Me.ItemCreateJournal = New DevExpress.XtraLayout.LayoutControlItem()
        Me.TKNameTextEdit = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.RecordingFolderButtonEdit = New DevExpress.XtraEditors.ButtonEdit()
        Me.ItemForJournalFolderFolderPath1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.CheckEdit2 = New DevExpress.XtraEditors.CheckEdit()
        Me.LayoutControlGroup9 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemRecordingStop = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SpinEdit2 = New DevExpress.XtraEditors.SpinEdit()
        Me.SpinEdit3 = New DevExpress.XtraEditors.SpinEdit()
        Me.ItemForNumbersLengthToSkipSignalized1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForNumbersLengthToSkipSignalized2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.CheckEdit4 = New DevExpress.XtraEditors.CheckEdit()
        Me.ItemForDisableLyncStates1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.AdditionalSignalizingTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.TKNameLayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TextEditNumberToAddDialing = New DevExpress.XtraEditors.TextEdit()
        Me.ItemForSearchNumberToAddDialing = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SpinEditInternNumberLength = New DevExpress.XtraEditors.SpinEdit()
        Me.ItemForInternNumberLength = New DevExpress.XtraLayout.LayoutControlItem()
        Me.CheckBoxDisableExport = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDeactivateMap = New System.Windows.Forms.CheckBox()
        Me.CheckEditIgnoreSharedAppointmentFolders = New DevExpress.XtraEditors.CheckEdit()
        Me.CheckEditDisableCallList = New DevExpress.XtraEditors.CheckEdit()
        Me.CheckEditDisableRecordingDeviceCheck = New DevExpress.XtraEditors.CheckEdit()
        Me.LayoutControlItemDisableCallList = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemDisableRecordingDeviceCheck = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.CheckBoxDocLenAutoCut = New System.Windows.Forms.CheckBox()
        Me.LabelSharepoint = New System.Windows.Forms.Label()
        Me.DataGridViewSharepointConfigs = New System.Windows.Forms.DataGridView()
        Me.RootDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SharepointRootDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SharepointSufffixDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SharePointConfigsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.CheckBoxDisableDeadlineDuedateBinding = New System.Windows.Forms.CheckBox()
        Me.CheckBoxAutoRefreshActivityContact = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDisableIndexValuesForFolgeVorgang = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDisableSubjectForFolgeVorgang = New System.Windows.Forms.CheckBox()
        Me.CheckEditDisableSubjectForMail = New DevExpress.XtraEditors.CheckEdit()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ConfigBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.AdrFeldBezBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.VorgangArrayBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.RepositoryItemComboBox2 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AufrufStammdatenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FormulareEntwerfenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KontaktToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VorgangToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileNamePartsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colValue = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReportdateienErsetzenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VorgangsZuständigkeitEinesUsersÄndernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.AufUpdatesPrüfenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.pLizenz = New System.Windows.Forms.TabPage()
        Me.lblTradeMark = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtLizenzcode = New System.Windows.Forms.TextBox()
        Me.lblLizenzcode = New System.Windows.Forms.Label()
        Me.txtLizenzname = New System.Windows.Forms.TextBox()
        Me.lblLizenzname = New System.Windows.Forms.Label()
        Me.pElledexImport = New System.Windows.Forms.TabPage()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colProperty = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colField = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CheckBoxStartprotokoll = New System.Windows.Forms.CheckBox()
        Me.CheckBoxOIContactIDisPath = New System.Windows.Forms.CheckBox()
        Me.NumericUpDownOIContactIDisPath = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.cboSendOptionsContact = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.CheckBoxSpellChecker = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDisableEmailFlagStatus = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDisableUpdateBtns = New System.Windows.Forms.CheckBox()
        Me.CheckBoxShowMainWindowMinimizedOverride = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDeactivateActivityLock = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtUPCBOValues = New DevExpress.XtraEditors.TextEdit()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cboPdfConvertDocType = New System.Windows.Forms.ComboBox()
        Me.lblPdfConvertDocType = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextEdit1 = New DevExpress.XtraEditors.TextEdit()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.pPhone = New System.Windows.Forms.TabPage()
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.OpenContactImageComboBoxEdit = New DevExpress.XtraEditors.ImageComboBoxEdit()
        Me.ElledexPhoneConfigBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.OpenJournalImageComboBoxEdit = New DevExpress.XtraEditors.ImageComboBoxEdit()
        Me.IPPabxTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.NebenstelleTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.SearchNumberToRemoveTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ShowMonitorImageComboBoxEdit = New DevExpress.XtraEditors.ImageComboBoxEdit()
        Me.OpenEmailImageComboBoxEdit = New DevExpress.XtraEditors.ImageComboBoxEdit()
        Me.OpenOLTaskImageComboBoxEdit = New DevExpress.XtraEditors.ImageComboBoxEdit()
        Me.OpenOIActivityImageComboBoxEdit = New DevExpress.XtraEditors.ImageComboBoxEdit()
        Me.TextEdit2 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit3 = New DevExpress.XtraEditors.TextEdit()
        Me.DisableLyncStatesCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.ItemForNebenstelle = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForSQLServerName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForSQLConnectionString = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForOpenContact = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForShowMonitor = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForOpenEmail = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForOpenOIActivity = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForDisableLyncStates = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForOpenOLTask = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForSearchNumberToRemove = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForNumbersLengthToSkipSignalized = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForIPPabx = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForOpenJournal = New DevExpress.XtraLayout.LayoutControlItem()
        Me.JournalFolderFolderPathButtonEdit = New DevExpress.XtraEditors.ButtonEdit()
        Me.JournalCategorieInTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.JournalCategorieOutTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup4 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForJournalFolderFolderPath = New DevExpress.XtraLayout.LayoutControlItem()
        Me.GlobalesKonfigurationsverzeichnisÖffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.CheckBoxCopyActivityCategoriesToAppontment = New System.Windows.Forms.CheckBox()
        Me.CheckEditDisableCallList1 = New DevExpress.XtraEditors.CheckEdit()
        Me.LayoutControlItemDisableCallList1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.NumericUpDownOITaskIDisPath = New System.Windows.Forms.NumericUpDown()
        Me.CheckBoxOITaskIDisPath = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.CheckBoxEnableSetUPsInSendFolder = New System.Windows.Forms.CheckBox()
        Me.pSharepoint = New System.Windows.Forms.TabPage()
        Me.SharepointConfigBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.SharePoint = New DevExpress.XtraEditors.GroupControl()
        Me.TextBoxSharepointClientID = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.SimpleButtonShowSharepointHelp = New DevExpress.XtraEditors.SimpleButton()
        Me.CheckBoxEnableMSRoamingSignatures = New System.Windows.Forms.CheckBox()
        Me.LabelAutoScript2 = New System.Windows.Forms.Label()
        Me.LabelAutoScript1 = New System.Windows.Forms.Label()
        Me.TextBoxSkriptFileName = New System.Windows.Forms.TextBox()
        Me.NumericUpDownSkriptIntervall = New System.Windows.Forms.NumericUpDown()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxStatusMailWithNoIcons = New System.Windows.Forms.CheckBox()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.TextEditFileImportFolders = New DevExpress.XtraEditors.TextEdit()
        Me.SimpleButtonShowSharepointOnlineSettings = New DevExpress.XtraEditors.SimpleButton()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.NumericUpDown4 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox12 = New System.Windows.Forms.CheckBox()
        Me.GroupBoxActiivtyDueDate = New System.Windows.Forms.GroupBox()
        Me.SimpleButtonAddAutoResponse = New DevExpress.XtraEditors.SimpleButton()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.CheckBox13 = New System.Windows.Forms.CheckBox()
        Me.CheckBox14 = New System.Windows.Forms.CheckBox()
        Me.TextBoxSigniusLizenz = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.CheckBox15 = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        Me.PanelControl1.Name = "PanelControl1"
        Me.cmdRefreshOLProperties.Name = "cmdRefreshOLProperties"
        Me.cmdRefreshOLProperties.Text = "Felder aktualisieren"
        Me.cmdRefreshOLProperties.Size = New System.Drawing.Size(150, 23)
        Me.gpcFormMailOption.Name = "gpcFormMailOption"
        Me.gpcFormMailOption.Text = "Formular-E-Mail"
        Me.LabelControlRunAutom.Name = "LabelControlRunAutom"
        Me.LabelControlRunAutom.Text = "Automatisch ausführen für"
        Me.LabelControlRunAutom.Size = New System.Drawing.Size(170, 20)
        Me.RunAutomaticUserCheckedComboBoxEdit.Name = "RunAutomaticUserCheckedComboBoxEdit"
        Me.RunAutomaticUserCheckedComboBoxEdit.Size = New System.Drawing.Size(300, 20)
        Me.cmdDeletedItemsFolderPath.Name = "cmdDeletedItemsFolderPath"
        Me.cmdDeletedItemsFolderPath.Text = "..."
        Me.cmdDeletedItemsFolderPath.Size = New System.Drawing.Size(120, 23)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Text = "Ordner für gelöschte Elemente"
        Me.LabelControl4.Size = New System.Drawing.Size(200, 20)
        Me.txtDeletedItemsFolderPath.Name = "txtDeletedItemsFolderPath"
        Me.txtDeletedItemsFolderPath.Size = New System.Drawing.Size(260, 20)
        Me.lblBetreffFormMail.Name = "lblBetreffFormMail"
        Me.lblBetreffFormMail.Text = "Betreff"
        Me.lblBetreffFormMail.Size = New System.Drawing.Size(170, 20)
        Me.txtSubjectFormMail.Name = "txtSubjectFormMail"
        Me.txtSubjectFormMail.Size = New System.Drawing.Size(200, 20)
        Me.cboSeperator.Name = "cboSeperator"
        Me.cboSeperator.Size = New System.Drawing.Size(200, 20)
        Me.lblSeperator.Name = "lblSeperator"
        Me.lblSeperator.Text = "Trennzeichen"
        Me.lblSeperator.Size = New System.Drawing.Size(170, 20)
        Me.cmdReadFormMail.Name = "cmdReadFormMail"
        Me.cmdReadFormMail.Text = "Formular-E-Mail einlesen"
        Me.cmdReadFormMail.Size = New System.Drawing.Size(180, 23)
        Me.gpcProfileOption.Name = "gpcProfileOption"
        Me.gpcProfileOption.Text = "Profil"
        Me.TabCtrlElledexImort.Name = "TabCtrlElledexImort"
        Me.pElledexImportContact.Name = "pElledexImportContact"
        Me.pElledexImportContact.Text = "Kontakt"
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Text = "Vorhandenen Kontakt aktualisieren"
        Me.LabelControl1.Size = New System.Drawing.Size(220, 20)
        Me.RadioGroupAskRefreshContact.Name = "RadioGroupAskRefreshContact"
        Me.RadioGroupAskRefreshContact.Size = New System.Drawing.Size(300, 70)
        Me.chkCreateContact.Name = "chkCreateContact"
        Me.chkCreateContact.Text = "Kontakt anlegen"
        Me.chkCreateContact.Size = New System.Drawing.Size(300, 22)
        Me.lblOLFolderContact.Name = "lblOLFolderContact"
        Me.lblOLFolderContact.Text = "Kontaktordner"
        Me.lblOLFolderContact.Size = New System.Drawing.Size(170, 20)
        Me.cboOLFolderContact.Name = "cboOLFolderContact"
        Me.cboOLFolderContact.Size = New System.Drawing.Size(200, 20)
        Me.pElledexImportTask.Name = "pElledexImportTask"
        Me.pElledexImportTask.Text = "Vorgang"
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Text = "Betreff des Vorgangs"
        Me.LabelControl3.Size = New System.Drawing.Size(170, 20)
        Me.cboSubjectImport.Name = "cboSubjectImport"
        Me.cboSubjectImport.Size = New System.Drawing.Size(200, 20)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Text = "Zuordnung der Felder"
        Me.LabelControl2.Size = New System.Drawing.Size(170, 20)
        Me.chkCreateTask.Name = "chkCreateTask"
        Me.chkCreateTask.Text = "Vorgang anlegen"
        Me.chkCreateTask.Size = New System.Drawing.Size(300, 22)
        Me.lblOLFolderTask.Name = "lblOLFolderTask"
        Me.lblOLFolderTask.Text = "Vorgangsordner"
        Me.lblOLFolderTask.Size = New System.Drawing.Size(170, 20)
        Me.cboOLFolderTask.Name = "cboOLFolderTask"
        Me.cboOLFolderTask.Size = New System.Drawing.Size(200, 20)
        Me.pElledexImportSeminar.Name = "pElledexImportSeminar"
        Me.pElledexImportSeminar.Text = "Seminar"
        Me.txtElledexImportSubjectSeminar.Name = "txtElledexImportSubjectSeminar"
        Me.txtElledexImportSubjectSeminar.Size = New System.Drawing.Size(260, 20)
        Me.lblElledexImportSubjectSeminar.Name = "lblElledexImportSubjectSeminar"
        Me.lblElledexImportSubjectSeminar.Text = "Betreff des Seminars"
        Me.lblElledexImportSubjectSeminar.Size = New System.Drawing.Size(200, 20)
        Me.chkCreateTaskSeminar.Name = "chkCreateTaskSeminar"
        Me.chkCreateTaskSeminar.Text = "Seminar-Vorgang anlegen"
        Me.chkCreateTaskSeminar.Size = New System.Drawing.Size(300, 22)
        Me.cmdDeleteProfile.Name = "cmdDeleteProfile"
        Me.cmdDeleteProfile.Text = "Löschen"
        Me.cmdDeleteProfile.Size = New System.Drawing.Size(120, 23)
        Me.cboProfile.Name = "cboProfile"
        Me.cboProfile.Size = New System.Drawing.Size(200, 20)
        Me.cmdSaveSpeichern.Name = "cmdSaveSpeichern"
        Me.cmdSaveSpeichern.Text = "Speichern"
        Me.cmdSaveSpeichern.Size = New System.Drawing.Size(120, 23)
        Me.lblProfile.Name = "lblProfile"
        Me.lblProfile.Text = "Profil"
        Me.lblProfile.Size = New System.Drawing.Size(170, 20)
        Me.cmdCopyProfile.Name = "cmdCopyProfile"
        Me.cmdCopyProfile.Text = "Kopieren"
        Me.cmdCopyProfile.Size = New System.Drawing.Size(120, 23)
        Me.cmdNewProfile.Name = "cmdNewProfile"
        Me.cmdNewProfile.Text = "Neu"
        Me.cmdNewProfile.Size = New System.Drawing.Size(120, 23)
        Me.pUserPage.Name = "pUserPage"
        Me.pUserPage.Text = "Benutzerdefinierte Felder"
        Me.pVorgang.Name = "pVorgang"
        Me.pVorgang.Text = "Vorgang"
        Me.lblVorgang.Name = "lblVorgang"
        Me.lblVorgang.Text = "Vorgangseinstellungen"
        Me.lblVorgang.Size = New System.Drawing.Size(170, 20)
        Me.gpVorgangIndex.Name = "gpVorgangIndex"
        Me.gpVorgangIndex.Text = "Indexfelder und Dokumentenablage"
        Me.LabelEMailSaveFormat.Name = "LabelEMailSaveFormat"
        Me.LabelEMailSaveFormat.Text = "Entschlüsselte E-Mails speichern"
        Me.LabelEMailSaveFormat.Size = New System.Drawing.Size(170, 20)
        Me.CboDecryptedEMailSaveOptions.Name = "CboDecryptedEMailSaveOptions"
        Me.CboDecryptedEMailSaveOptions.Size = New System.Drawing.Size(200, 21)
        Me.GroupControlHistory.Name = "GroupControlHistory"
        Me.GroupControlHistory.Text = "Verlauf"
        Me.CanDeleteHistoryCheckEdit.Name = "CanDeleteHistoryCheckEdit"
        Me.CanDeleteHistoryCheckEdit.Text = "Verlauf darf gelöscht werden"
        Me.CanDeleteHistoryCheckEdit.Size = New System.Drawing.Size(300, 22)
        Me.HideHistoryCheckEdit.Name = "HideHistoryCheckEdit"
        Me.HideHistoryCheckEdit.Text = "Verlauf ausblenden"
        Me.HideHistoryCheckEdit.Size = New System.Drawing.Size(300, 22)
        Me.chkIndex6IsNotBlank.Name = "chkIndex6IsNotBlank"
        Me.chkIndex6IsNotBlank.Text = "Pflicht"
        Me.chkIndex6IsNotBlank.Size = New System.Drawing.Size(80, 22)
        Me.chkIndex5IsNotBlank.Name = "chkIndex5IsNotBlank"
        Me.chkIndex5IsNotBlank.Text = "Pflicht"
        Me.chkIndex5IsNotBlank.Size = New System.Drawing.Size(80, 22)
        Me.chkIndex4IsNotBlank.Name = "chkIndex4IsNotBlank"
        Me.chkIndex4IsNotBlank.Text = "Pflicht"
        Me.chkIndex4IsNotBlank.Size = New System.Drawing.Size(80, 22)
        Me.chkIndex3IsNotBlank.Name = "chkIndex3IsNotBlank"
        Me.chkIndex3IsNotBlank.Text = "Pflicht"
        Me.chkIndex3IsNotBlank.Size = New System.Drawing.Size(80, 22)
        Me.chkIndex2IsNotBlank.Name = "chkIndex2IsNotBlank"
        Me.chkIndex2IsNotBlank.Text = "Pflicht"
        Me.chkIndex2IsNotBlank.Size = New System.Drawing.Size(80, 22)
        Me.chkIndex1IsNotBlank.Name = "chkIndex1IsNotBlank"
        Me.chkIndex1IsNotBlank.Text = "Pflicht"
        Me.chkIndex1IsNotBlank.Size = New System.Drawing.Size(80, 22)
        Me.GroupControlMailSubjectIndex.Name = "GroupControlMailSubjectIndex"
        Me.GroupControlMailSubjectIndex.Text = "Index im E-Mail-Betreff"
        Me.MailSubjectStartWithSubjectCheckEdit.Name = "MailSubjectStartWithSubjectCheckEdit"
        Me.MailSubjectStartWithSubjectCheckEdit.Text = "Betreff beginnt mit dem Betreff"
        Me.MailSubjectStartWithSubjectCheckEdit.Size = New System.Drawing.Size(300, 22)
        Me.MailSubjectIndexSplitterTextBox.Name = "MailSubjectIndexSplitterTextBox"
        Me.MailSubjectIndexSplitterTextBox.Size = New System.Drawing.Size(260, 20)
        Me.CheckedListBoxControlMailSubjectIndex.Name = "CheckedListBoxControlMailSubjectIndex"
        Me.CheckedListBoxControlMailSubjectIndex.Size = New System.Drawing.Size(260, 140)
        Me.LabelDocNameSubjectMaxLen.Name = "LabelDocNameSubjectMaxLen"
        Me.LabelDocNameSubjectMaxLen.Text = "Max. Länge des Betreffs im Dateinamen"
        Me.LabelDocNameSubjectMaxLen.Size = New System.Drawing.Size(170, 20)
        Me.NumericUpDownDocNameSubjectMaxLen.Name = "NumericUpDownDocNameSubjectMaxLen"
        Me.NumericUpDownDocNameSubjectMaxLen.Size = New System.Drawing.Size(60, 20)
        Me.AllowSpaceInDocPathCheckBox.Name = "AllowSpaceInDocPathCheckBox"
        Me.AllowSpaceInDocPathCheckBox.Text = "Leerzeichen im Dokumentenpfad zulassen"
        Me.AllowSpaceInDocPathCheckBox.Size = New System.Drawing.Size(300, 22)
        Me.GroupControlDocumentCreationDialog.Name = "GroupControlDocumentCreationDialog"
        Me.GroupControlDocumentCreationDialog.Text = "Dialog bei der Dokumenterstellung"
        Me.DocSubjectShowDialogCheckEdit.Name = "DocSubjectShowDialogCheckEdit"
        Me.DocSubjectShowDialogCheckEdit.Text = "Betreff abfragen"
        Me.DocSubjectShowDialogCheckEdit.Size = New System.Drawing.Size(300, 22)
        Me.DocIndexShowDialogCheckEdit.Name = "DocIndexShowDialogCheckEdit"
        Me.DocIndexShowDialogCheckEdit.Text = "Index abfragen"
        Me.DocIndexShowDialogCheckEdit.Size = New System.Drawing.Size(300, 22)
        Me.DocNameShowDialogCheckEdit.Name = "DocNameShowDialogCheckEdit"
        Me.DocNameShowDialogCheckEdit.Text = "Dateiname abfragen"
        Me.DocNameShowDialogCheckEdit.Size = New System.Drawing.Size(300, 22)
        Me.GroupControlFileName.Name = "GroupControlFileName"
        Me.GroupControlFileName.Text = "Dateiname"
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(200, 21)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Text = "Datumsformat"
        Me.LabelControl5.Size = New System.Drawing.Size(170, 20)
        Me.SimpleButtonFilePartDown.Name = "SimpleButtonFilePartDown"
        Me.SimpleButtonFilePartDown.Text = "Nach unten"
        Me.SimpleButtonFilePartDown.Size = New System.Drawing.Size(120, 23)
        Me.SimpleButtonFilePartUp.Name = "SimpleButtonFilePartUp"
        Me.SimpleButtonFilePartUp.Text = "Nach oben"
        Me.SimpleButtonFilePartUp.Size = New System.Drawing.Size(120, 23)
        Me.CheckedListBoxControlFileParts.Name = "CheckedListBoxControlFileParts"
        Me.CheckedListBoxControlFileParts.Size = New System.Drawing.Size(260, 140)
        Me.SharePointReplaceUndCheckBox1.Name = "SharePointReplaceUndCheckBox1"
        Me.SharePointReplaceUndCheckBox1.Text = "& für Sharepoint ersetzen"
        Me.SharePointReplaceUndCheckBox1.Size = New System.Drawing.Size(300, 22)
        Me.cboIndexIs.Name = "cboIndexIs"
        Me.cboIndexIs.Size = New System.Drawing.Size(200, 21)
        Me.chkRefreshIndex.Name = "chkRefreshIndex"
        Me.chkRefreshIndex.Text = "Index aktualisieren"
        Me.chkRefreshIndex.Size = New System.Drawing.Size(300, 22)
        Me.txtBetreff.Name = "txtBetreff"
        Me.txtBetreff.Size = New System.Drawing.Size(260, 20)
        Me.numUDBetreffIsPath.Name = "numUDBetreffIsPath"
        Me.numUDBetreffIsPath.Size = New System.Drawing.Size(60, 20)
        Me.chkBetreffIsPath.Name = "chkBetreffIsPath"
        Me.chkBetreffIsPath.Text = "Betreff im Pfad (Position)"
        Me.chkBetreffIsPath.Size = New System.Drawing.Size(300, 22)
        Me.chkLinux.Name = "chkLinux"
        Me.chkLinux.Text = "Linux-Pfade"
        Me.chkLinux.Size = New System.Drawing.Size(300, 22)
        Me.numUDIndexIstFirma.Name = "numUDIndexIstFirma"
        Me.numUDIndexIstFirma.Size = New System.Drawing.Size(60, 20)
        Me.lblDocPath.Name = "lblDocPath"
        Me.lblDocPath.Text = "Dokumentenpfad"
        Me.lblDocPath.Size = New System.Drawing.Size(170, 20)
        Me.chkIndexIstFirma.Name = "chkIndexIstFirma"
        Me.chkIndexIstFirma.Text = "Index ist Firma (Position)"
        Me.chkIndexIstFirma.Size = New System.Drawing.Size(300, 22)
        Me.chkIndex6Check.Name = "chkIndex6Check"
        Me.chkIndex6Check.Text = "Pfad"
        Me.chkIndex6Check.Size = New System.Drawing.Size(70, 22)
        Me.txtIndex6.Name = "txtIndex6"
        Me.txtIndex6.Size = New System.Drawing.Size(200, 20)
        Me.chkIndex6.Name = "chkIndex6"
        Me.chkIndex6.Text = "Index 6"
        Me.chkIndex6.Size = New System.Drawing.Size(90, 22)
        Me.chkIndex5Check.Name = "chkIndex5Check"
        Me.chkIndex5Check.Text = "Pfad"
        Me.chkIndex5Check.Size = New System.Drawing.Size(70, 22)
        Me.txtIndex5.Name = "txtIndex5"
        Me.txtIndex5.Size = New System.Drawing.Size(200, 20)
        Me.chkIndex5.Name = "chkIndex5"
        Me.chkIndex5.Text = "Index 5"
        Me.chkIndex5.Size = New System.Drawing.Size(90, 22)
        Me.chkIndex4Check.Name = "chkIndex4Check"
        Me.chkIndex4Check.Text = "Pfad"
        Me.chkIndex4Check.Size = New System.Drawing.Size(70, 22)
        Me.txtIndex4.Name = "txtIndex4"
        Me.txtIndex4.Size = New System.Drawing.Size(200, 20)
        Me.chkIndex4.Name = "chkIndex4"
        Me.chkIndex4.Text = "Index 4"
        Me.chkIndex4.Size = New System.Drawing.Size(90, 22)
        Me.chkIndex3Check.Name = "chkIndex3Check"
        Me.chkIndex3Check.Text = "Pfad"
        Me.chkIndex3Check.Size = New System.Drawing.Size(70, 22)
        Me.txtIndex3.Name = "txtIndex3"
        Me.txtIndex3.Size = New System.Drawing.Size(200, 20)
        Me.chkIndex3.Name = "chkIndex3"
        Me.chkIndex3.Text = "Index 3"
        Me.chkIndex3.Size = New System.Drawing.Size(90, 22)
        Me.chkIndex2Check.Name = "chkIndex2Check"
        Me.chkIndex2Check.Text = "Pfad"
        Me.chkIndex2Check.Size = New System.Drawing.Size(70, 22)
        Me.txtIndex2.Name = "txtIndex2"
        Me.txtIndex2.Size = New System.Drawing.Size(200, 20)
        Me.chkIndex2.Name = "chkIndex2"
        Me.chkIndex2.Text = "Index 2"
        Me.chkIndex2.Size = New System.Drawing.Size(90, 22)
        Me.chkIndex1Check.Name = "chkIndex1Check"
        Me.chkIndex1Check.Text = "Pfad"
        Me.chkIndex1Check.Size = New System.Drawing.Size(70, 22)
        Me.txtIndex1.Name = "txtIndex1"
        Me.txtIndex1.Size = New System.Drawing.Size(200, 20)
        Me.chkIndex1.Name = "chkIndex1"
        Me.chkIndex1.Text = "Index 1"
        Me.chkIndex1.Size = New System.Drawing.Size(90, 22)
        Me.lblBetreff.Name = "lblBetreff"
        Me.lblBetreff.Text = "Betreff"
        Me.lblBetreff.Size = New System.Drawing.Size(170, 20)
        Me.chkIndexIstKategorie.Name = "chkIndexIstKategorie"
        Me.chkIndexIstKategorie.Text = "Index ist Kategorie"
        Me.chkIndexIstKategorie.Size = New System.Drawing.Size(300, 22)
        Me.gpVorgangControl.Name = "gpVorgangControl"
        Me.gpVorgangControl.Text = "Vorgang"
        Me.CheckBoxSetInternViaDomain.Name = "CheckBoxSetInternViaDomain"
        Me.CheckBoxSetInternViaDomain.Text = "Intern über die Domäne bestimmen"
        Me.CheckBoxSetInternViaDomain.Size = New System.Drawing.Size(300, 22)
        Me.CheckBoxModifyEntryAllUsers.Name = "CheckBoxModifyEntryAllUsers"
        Me.CheckBoxModifyEntryAllUsers.Text = "Einträge aller Benutzer ändern"
        Me.CheckBoxModifyEntryAllUsers.Size = New System.Drawing.Size(300, 22)
        Me.DeleteAfterSubmitCheckBox.Name = "DeleteAfterSubmitCheckBox"
        Me.DeleteAfterSubmitCheckBox.Text = "Nach dem Senden löschen"
        Me.DeleteAfterSubmitCheckBox.Size = New System.Drawing.Size(300, 22)
        Me.DeleteMailCheckBox.Name = "DeleteMailCheckBox"
        Me.DeleteMailCheckBox.Text = "E-Mail nach dem Einlesen löschen"
        Me.DeleteMailCheckBox.Size = New System.Drawing.Size(300, 22)
        Me.lblDeferredDeliveryTime.Name = "lblDeferredDeliveryTime"
        Me.lblDeferredDeliveryTime.Text = "Verzögerte Zustellung (Min.)"
        Me.lblDeferredDeliveryTime.Size = New System.Drawing.Size(170, 20)
        Me.numUDDeferredDeliveryTime.Name = "numUDDeferredDeliveryTime"
        Me.numUDDeferredDeliveryTime.Size = New System.Drawing.Size(60, 20)
        Me.chkEMailAnrede.Name = "chkEMailAnrede"
        Me.chkEMailAnrede.Text = "Anrede in E-Mails"
        Me.chkEMailAnrede.Size = New System.Drawing.Size(300, 22)
        Me.cboSendOptions.Name = "cboSendOptions"
        Me.cboSendOptions.Size = New System.Drawing.Size(200, 21)
        Me.chkErledigtNotiz.Name = "chkErledigtNotiz"
        Me.chkErledigtNotiz.Text = "Notiz bei Erledigt"
        Me.chkErledigtNotiz.Size = New System.Drawing.Size(300, 22)
        Me.chkVorgangZustaendig.Name = "chkVorgangZustaendig"
        Me.chkVorgangZustaendig.Text = "Zuständigkeit"
        Me.chkVorgangZustaendig.Size = New System.Drawing.Size(300, 22)
        Me.pTermin.Name = "pTermin"
        Me.pTermin.Text = "Termin"
        Me.gpModZeitnachweis.Name = "gpModZeitnachweis"
        Me.gpModZeitnachweis.Text = "Zeitnachweis"
        Me.cboElledexTimeStandard.Name = "cboElledexTimeStandard"
        Me.cboElledexTimeStandard.Size = New System.Drawing.Size(200, 21)
        Me.GroupBoxZNs.Name = "GroupBoxZNs"
        Me.GroupBoxZNs.Text = "Zeitnachweis-Ordner"
        Me.cmdTerminZN.Name = "cmdTerminZN"
        Me.cmdTerminZN.Text = "Ordner ..."
        Me.cmdTerminZN.Size = New System.Drawing.Size(120, 23)
        Me.lblElledexTimeStandard.Name = "lblElledexTimeStandard"
        Me.lblElledexTimeStandard.Text = "Standardtätigkeit"
        Me.lblElledexTimeStandard.Size = New System.Drawing.Size(170, 20)
        Me.chkTimerAuto.Name = "chkTimerAuto"
        Me.chkTimerAuto.Text = "Zeiterfassung automatisch"
        Me.chkTimerAuto.Size = New System.Drawing.Size(300, 22)
        Me.gpTerminImport.Name = "gpTerminImport"
        Me.gpTerminImport.Text = "Terminimport"
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Kategorie"
        Me.Label1.Size = New System.Drawing.Size(170, 20)
        Me.txtTerminImport.Name = "txtTerminImport"
        Me.txtTerminImport.Size = New System.Drawing.Size(260, 20)
        Me.lblTermin.Name = "lblTermin"
        Me.lblTermin.Text = "Termineinstellungen"
        Me.lblTermin.Size = New System.Drawing.Size(170, 20)
        Me.gpTermin.Name = "gpTermin"
        Me.gpTermin.Text = "Kalender"
        Me.RaTerminZentral.Name = "RaTerminZentral"
        Me.RaTerminZentral.Text = "Zentral"
        Me.RaTerminZentral.Size = New System.Drawing.Size(280, 22)
        Me.raTerminLokal.Name = "raTerminLokal"
        Me.raTerminLokal.Text = "Lokal"
        Me.raTerminLokal.Size = New System.Drawing.Size(280, 22)
        Me.gpTerminVerteiler.Name = "gpTerminVerteiler"
        Me.gpTerminVerteiler.Text = "Verteiler"
        Me.chkTerminEMailAP.Name = "chkTerminEMailAP"
        Me.chkTerminEMailAP.Text = "E-Mail an Ansprechpartner"
        Me.chkTerminEMailAP.Size = New System.Drawing.Size(300, 22)
        Me.chkTerminVerteilerExtern.Name = "chkTerminVerteilerExtern"
        Me.chkTerminVerteilerExtern.Text = "Externe Verteiler hinzufügen"
        Me.chkTerminVerteilerExtern.Size = New System.Drawing.Size(300, 22)
        Me.chkTerminVerteilerIntern.Name = "chkTerminVerteilerIntern"
        Me.chkTerminVerteilerIntern.Text = "Interne Verteiler hinzufügen"
        Me.chkTerminVerteilerIntern.Size = New System.Drawing.Size(300, 22)
        Me.pAdresse.Name = "pAdresse"
        Me.pAdresse.Text = "Adresse"
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Text = "E-Mail-Adressen"
        Me.RadioButtonFirstEMailAdress.Name = "RadioButtonFirstEMailAdress"
        Me.RadioButtonFirstEMailAdress.Text = "Erste E-Mail-Adresse"
        Me.RadioButtonFirstEMailAdress.Size = New System.Drawing.Size(280, 22)
        Me.RadioButtonAllEMailAdresses.Name = "RadioButtonAllEMailAdresses"
        Me.RadioButtonAllEMailAdresses.Text = "Alle E-Mail-Adressen"
        Me.RadioButtonAllEMailAdresses.Size = New System.Drawing.Size(280, 22)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Text = "Namensteile"
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Suffix"
        Me.Label7.Size = New System.Drawing.Size(120, 20)
        Me.SuffixCheckBox.Name = "SuffixCheckBox"
        Me.SuffixCheckBox.Text = "anzeigen"
        Me.SuffixCheckBox.Size = New System.Drawing.Size(100, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Titel"
        Me.Label6.Size = New System.Drawing.Size(120, 20)
        Me.TitleAcademicCheckBox.Name = "TitleAcademicCheckBox"
        Me.TitleAcademicCheckBox.Text = "anzeigen"
        Me.TitleAcademicCheckBox.Size = New System.Drawing.Size(100, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Namenszusatz"
        Me.Label5.Size = New System.Drawing.Size(120, 20)
        Me.TitlePredicateCheckBox.Name = "TitlePredicateCheckBox"
        Me.TitlePredicateCheckBox.Text = "anzeigen"
        Me.TitlePredicateCheckBox.Size = New System.Drawing.Size(100, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Beruf"
        Me.Label4.Size = New System.Drawing.Size(120, 20)
        Me.ProfessionCheckBox.Name = "ProfessionCheckBox"
        Me.ProfessionCheckBox.Text = "anzeigen"
        Me.ProfessionCheckBox.Size = New System.Drawing.Size(100, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Position"
        Me.Label3.Size = New System.Drawing.Size(120, 20)
        Me.JobTitleCheckBox.Name = "JobTitleCheckBox"
        Me.JobTitleCheckBox.Text = "anzeigen"
        Me.JobTitleCheckBox.Size = New System.Drawing.Size(100, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Anrede"
        Me.Label2.Size = New System.Drawing.Size(120, 20)
        Me.SalutionCeckBox.Name = "SalutionCeckBox"
        Me.SalutionCeckBox.Text = "anzeigen"
        Me.SalutionCeckBox.Size = New System.Drawing.Size(100, 22)
        Me.cboMailTemplates.Name = "cboMailTemplates"
        Me.cboMailTemplates.Size = New System.Drawing.Size(200, 21)
        Me.lblSignature.Name = "lblSignature"
        Me.lblSignature.Text = "Signatur"
        Me.lblSignature.Size = New System.Drawing.Size(170, 20)
        Me.lblAdresse.Name = "lblAdresse"
        Me.lblAdresse.Text = "Adresseinstellungen"
        Me.lblAdresse.Size = New System.Drawing.Size(170, 20)
        Me.gpAdresse.Name = "gpAdresse"
        Me.gpAdresse.Text = "Adressfelder und Benutzerfelder"
        Me.txtAdrUser4.Name = "txtAdrUser4"
        Me.txtAdrUser4.Size = New System.Drawing.Size(200, 20)
        Me.chkAdrUser4.Name = "chkAdrUser4"
        Me.chkAdrUser4.Text = "Benutzer 4"
        Me.chkAdrUser4.Size = New System.Drawing.Size(90, 22)
        Me.txtAdrUser3.Name = "txtAdrUser3"
        Me.txtAdrUser3.Size = New System.Drawing.Size(200, 20)
        Me.chkAdrUser3.Name = "chkAdrUser3"
        Me.chkAdrUser3.Text = "Benutzer 3"
        Me.chkAdrUser3.Size = New System.Drawing.Size(90, 22)
        Me.txtAdrUser2.Name = "txtAdrUser2"
        Me.txtAdrUser2.Size = New System.Drawing.Size(200, 20)
        Me.chkAdrUser2.Name = "chkAdrUser2"
        Me.chkAdrUser2.Text = "Benutzer 2"
        Me.chkAdrUser2.Size = New System.Drawing.Size(90, 22)
        Me.txtAdrUser1.Name = "txtAdrUser1"
        Me.txtAdrUser1.Size = New System.Drawing.Size(200, 20)
        Me.chkAdrUser1.Name = "chkAdrUser1"
        Me.chkAdrUser1.Text = "Benutzer 1"
        Me.chkAdrUser1.Size = New System.Drawing.Size(90, 22)
        Me.chkAdrFeld8Check.Name = "chkAdrFeld8Check"
        Me.chkAdrFeld8Check.Text = "Prüfen"
        Me.chkAdrFeld8Check.Size = New System.Drawing.Size(80, 22)
        Me.txtAdrFeld8.Name = "txtAdrFeld8"
        Me.txtAdrFeld8.Size = New System.Drawing.Size(200, 20)
        Me.chkAdrFeld8.Name = "chkAdrFeld8"
        Me.chkAdrFeld8.Text = "Feld 8"
        Me.chkAdrFeld8.Size = New System.Drawing.Size(90, 22)
        Me.chkAdrFeld7Check.Name = "chkAdrFeld7Check"
        Me.chkAdrFeld7Check.Text = "Prüfen"
        Me.chkAdrFeld7Check.Size = New System.Drawing.Size(80, 22)
        Me.txtAdrFeld7.Name = "txtAdrFeld7"
        Me.txtAdrFeld7.Size = New System.Drawing.Size(200, 20)
        Me.chkAdrFeld7.Name = "chkAdrFeld7"
        Me.chkAdrFeld7.Text = "Feld 7"
        Me.chkAdrFeld7.Size = New System.Drawing.Size(90, 22)
        Me.chkAdrFeld6Check.Name = "chkAdrFeld6Check"
        Me.chkAdrFeld6Check.Text = "Prüfen"
        Me.chkAdrFeld6Check.Size = New System.Drawing.Size(80, 22)
        Me.txtAdrFeld6.Name = "txtAdrFeld6"
        Me.txtAdrFeld6.Size = New System.Drawing.Size(200, 20)
        Me.chkAdrFeld6.Name = "chkAdrFeld6"
        Me.chkAdrFeld6.Text = "Feld 6"
        Me.chkAdrFeld6.Size = New System.Drawing.Size(90, 22)
        Me.chkAdrFeld5Check.Name = "chkAdrFeld5Check"
        Me.chkAdrFeld5Check.Text = "Prüfen"
        Me.chkAdrFeld5Check.Size = New System.Drawing.Size(80, 22)
        Me.txtAdrFeld5.Name = "txtAdrFeld5"
        Me.txtAdrFeld5.Size = New System.Drawing.Size(200, 20)
        Me.chkAdrFeld5.Name = "chkAdrFeld5"
        Me.chkAdrFeld5.Text = "Feld 5"
        Me.chkAdrFeld5.Size = New System.Drawing.Size(90, 22)
        Me.chkAdrFeld4Check.Name = "chkAdrFeld4Check"
        Me.chkAdrFeld4Check.Text = "Prüfen"
        Me.chkAdrFeld4Check.Size = New System.Drawing.Size(80, 22)
        Me.txtAdrFeld4.Name = "txtAdrFeld4"
        Me.txtAdrFeld4.Size = New System.Drawing.Size(200, 20)
        Me.chkAdrFeld4.Name = "chkAdrFeld4"
        Me.chkAdrFeld4.Text = "Feld 4"
        Me.chkAdrFeld4.Size = New System.Drawing.Size(90, 22)
        Me.chkAdrFeld3Check.Name = "chkAdrFeld3Check"
        Me.chkAdrFeld3Check.Text = "Prüfen"
        Me.chkAdrFeld3Check.Size = New System.Drawing.Size(80, 22)
        Me.txtAdrFeld3.Name = "txtAdrFeld3"
        Me.txtAdrFeld3.Size = New System.Drawing.Size(200, 20)
        Me.chkAdrFeld3.Name = "chkAdrFeld3"
        Me.chkAdrFeld3.Text = "Feld 3"
        Me.chkAdrFeld3.Size = New System.Drawing.Size(90, 22)
        Me.chkAdrFeld2Check.Name = "chkAdrFeld2Check"
        Me.chkAdrFeld2Check.Text = "Prüfen"
        Me.chkAdrFeld2Check.Size = New System.Drawing.Size(80, 22)
        Me.txtAdrFeld2.Name = "txtAdrFeld2"
        Me.txtAdrFeld2.Size = New System.Drawing.Size(200, 20)
        Me.chkAdrFeld2.Name = "chkAdrFeld2"
        Me.chkAdrFeld2.Text = "Feld 2"
        Me.chkAdrFeld2.Size = New System.Drawing.Size(90, 22)
        Me.chkAdrFeld1Check.Name = "chkAdrFeld1Check"
        Me.chkAdrFeld1Check.Text = "Prüfen"
        Me.chkAdrFeld1Check.Size = New System.Drawing.Size(80, 22)
        Me.txtAdrFeld1.Name = "txtAdrFeld1"
        Me.txtAdrFeld1.Size = New System.Drawing.Size(200, 20)
        Me.chkAdrFeld1.Name = "chkAdrFeld1"
        Me.chkAdrFeld1.Text = "Feld 1"
        Me.chkAdrFeld1.Size = New System.Drawing.Size(90, 22)
        Me.pAllgemein.Name = "pAllgemein"
        Me.pAllgemein.Text = "Allgemein"
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Text = "Ablage der lokalen Dateien"
        Me.RadioButtonRoamingFolder.Name = "RadioButtonRoamingFolder"
        Me.RadioButtonRoamingFolder.Text = "Roaming-Ordner"
        Me.RadioButtonRoamingFolder.Size = New System.Drawing.Size(280, 22)
        Me.RadioButtonLocalFolder.Name = "RadioButtonLocalFolder"
        Me.RadioButtonLocalFolder.Text = "Lokaler Ordner"
        Me.RadioButtonLocalFolder.Size = New System.Drawing.Size(280, 22)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Text = "Automatisches Update"
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Text = "Intervall"
        Me.LabelControl7.Size = New System.Drawing.Size(170, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Tage vor kritischem Update"
        Me.Label8.Size = New System.Drawing.Size(170, 20)
        Me.CheckEditAutoUpdate.Name = "CheckEditAutoUpdate"
        Me.CheckEditAutoUpdate.Text = "Automatisches Update aktivieren"
        Me.CheckEditAutoUpdate.Size = New System.Drawing.Size(300, 22)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Text = "SQL-Server"
        Me.SimpleButtonCheckConnection.Name = "SimpleButtonCheckConnection"
        Me.SimpleButtonCheckConnection.Text = "Verbindung testen"
        Me.SimpleButtonCheckConnection.Size = New System.Drawing.Size(150, 23)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Text = "SQL-Server / Verbindungszeichenfolge"
        Me.LabelControl6.Size = New System.Drawing.Size(260, 20)
        Me.SQLConnectionStringTextEdit.Name = "SQLConnectionStringTextEdit"
        Me.SQLConnectionStringTextEdit.Size = New System.Drawing.Size(400, 20)
        Me.SQLServerNameTextEdit.Name = "SQLServerNameTextEdit"
        Me.SQLServerNameTextEdit.Size = New System.Drawing.Size(260, 20)
        Me.GroupBoxOutlookEvents.Name = "GroupBoxOutlookEvents"
        Me.GroupBoxOutlookEvents.Text = "Outlook-Ereignisse"
        Me.DisableCheckDeletedOutlookItemsCheckEdit.Name = "DisableCheckDeletedOutlookItemsCheckEdit"
        Me.DisableCheckDeletedOutlookItemsCheckEdit.Text = "Gelöschte Outlook-Elemente nicht prüfen"
        Me.DisableCheckDeletedOutlookItemsCheckEdit.Size = New System.Drawing.Size(300, 22)
        Me.DisableAutoRefreshCheckEdit.Name = "DisableAutoRefreshCheckEdit"
        Me.DisableAutoRefreshCheckEdit.Text = "Automatische Aktualisierung deaktivieren"
        Me.DisableAutoRefreshCheckEdit.Size = New System.Drawing.Size(300, 22)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Text = "Suche"
        Me.raSearchAutoIndexDocFolders.Name = "raSearchAutoIndexDocFolders"
        Me.raSearchAutoIndexDocFolders.Text = "Dokumentenordner automatisch indizieren"
        Me.raSearchAutoIndexDocFolders.Size = New System.Drawing.Size(280, 22)
        Me.raSearchRemote.Name = "raSearchRemote"
        Me.raSearchRemote.Text = "Remote-Suche"
        Me.raSearchRemote.Size = New System.Drawing.Size(280, 22)
        Me.SearchRemotePathLabel.Name = "SearchRemotePathLabel"
        Me.SearchRemotePathLabel.Text = "Remote-Pfad"
        Me.SearchRemotePathLabel.Size = New System.Drawing.Size(170, 20)
        Me.SearchRemotePathTextEdit.Name = "SearchRemotePathTextEdit"
        Me.SearchRemotePathTextEdit.Size = New System.Drawing.Size(260, 20)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Text = "Support"
        Me.lblEMailSupport.Name = "lblEMailSupport"
        Me.lblEMailSupport.Text = "Support-E-Mail-Adresse"
        Me.lblEMailSupport.Size = New System.Drawing.Size(170, 20)
        Me.txtEMailSupport.Name = "txtEMailSupport"
        Me.txtEMailSupport.Size = New System.Drawing.Size(260, 20)
        Me.gpTelefon.Name = "gpTelefon"
        Me.gpTelefon.Text = "Telefon"
        Me.lblLandVorwahl.Name = "lblLandVorwahl"
        Me.lblLandVorwahl.Text = "Landesvorwahl"
        Me.lblLandVorwahl.Size = New System.Drawing.Size(170, 20)
        Me.txtVorwahlLand.Name = "txtVorwahlLand"
        Me.txtVorwahlLand.Size = New System.Drawing.Size(260, 20)
        Me.lblVorwahl.Name = "lblVorwahl"
        Me.lblVorwahl.Text = "Ortsvorwahl"
        Me.lblVorwahl.Size = New System.Drawing.Size(170, 20)
        Me.txtVorwahl.Name = "txtVorwahl"
        Me.txtVorwahl.Size = New System.Drawing.Size(260, 20)
        Me.chkVorwahlKlammern.Name = "chkVorwahlKlammern"
        Me.chkVorwahlKlammern.Text = "Vorwahl in Klammern"
        Me.chkVorwahlKlammern.Size = New System.Drawing.Size(300, 22)
        Me.gpSignature.Name = "gpSignature"
        Me.gpSignature.Text = "Signaturen"
        Me.cmdSignatureUpload.Name = "cmdSignatureUpload"
        Me.cmdSignatureUpload.Text = "Signaturen veröffentlichen"
        Me.cmdSignatureUpload.Size = New System.Drawing.Size(200, 23)
        Me.raSignature.Name = "raSignature"
        Me.raSignature.Text = "Signaturen übernehmen"
        Me.raSignature.Size = New System.Drawing.Size(280, 22)
        Me.raSignatureDelete.Name = "raSignatureDelete"
        Me.raSignatureDelete.Text = "Signaturen übernehmen und alte löschen"
        Me.raSignatureDelete.Size = New System.Drawing.Size(280, 22)
        Me.pPath.Name = "pPath"
        Me.pPath.Text = "Pfade"
        Me.lblPath.Name = "lblPath"
        Me.lblPath.Text = "Outlook-Ordner und Dateipfade"
        Me.lblPath.Size = New System.Drawing.Size(170, 20)
        Me.gbPathOL.Name = "gbPathOL"
        Me.gbPathOL.Text = "Outlook-Ordner"
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Text = "Standardordner"
        Me.cmdTerminWeitere.Name = "cmdTerminWeitere"
        Me.cmdTerminWeitere.Text = "Weitere ..."
        Me.cmdTerminWeitere.Size = New System.Drawing.Size(120, 23)
        Me.cmdVorgangWeitere.Name = "cmdVorgangWeitere"
        Me.cmdVorgangWeitere.Text = "Weitere ..."
        Me.cmdVorgangWeitere.Size = New System.Drawing.Size(120, 23)
        Me.cmdAdresseWeiter.Name = "cmdAdresseWeiter"
        Me.cmdAdresseWeiter.Text = "Weitere ..."
        Me.cmdAdresseWeiter.Size = New System.Drawing.Size(120, 23)
        Me.cmdVorgang.Name = "cmdVorgang"
        Me.cmdVorgang.Text = "Vorgänge"
        Me.cmdVorgang.Size = New System.Drawing.Size(120, 23)
        Me.cmdTermin.Name = "cmdTermin"
        Me.cmdTermin.Text = "Termine"
        Me.cmdTermin.Size = New System.Drawing.Size(120, 23)
        Me.cmdAdresse.Name = "cmdAdresse"
        Me.cmdAdresse.Text = "Adressen"
        Me.cmdAdresse.Size = New System.Drawing.Size(120, 23)
        Me.cmdRoot.Name = "cmdRoot"
        Me.cmdRoot.Text = "Stammordner"
        Me.cmdRoot.Size = New System.Drawing.Size(120, 23)
        Me.AddPublicFoldersToFavoritesCheckEdit.Name = "AddPublicFoldersToFavoritesCheckEdit"
        Me.AddPublicFoldersToFavoritesCheckEdit.Text = "Öffentliche Ordner zu den Favoriten hinzufügen"
        Me.AddPublicFoldersToFavoritesCheckEdit.Size = New System.Drawing.Size(300, 22)
        Me.txtVorgang.Name = "txtVorgang"
        Me.txtVorgang.Size = New System.Drawing.Size(400, 20)
        Me.txtTermin.Name = "txtTermin"
        Me.txtTermin.Size = New System.Drawing.Size(400, 20)
        Me.txtAdresse.Name = "txtAdresse"
        Me.txtAdresse.Size = New System.Drawing.Size(400, 20)
        Me.gpPathDS.Name = "gpPathDS"
        Me.gpPathDS.Text = "Stammdaten, Dokumente und Vorlagen"
        Me.VorgangArrayDataGridView.Name = "VorgangArrayDataGridView"
        Me.VorgangArrayDataGridView.Size = New System.Drawing.Size(700, 160)
        Me.cmdDokumenteWeitere.Name = "cmdDokumenteWeitere"
        Me.cmdDokumenteWeitere.Text = "Dokumentenpfad der Vorgangsordner ..."
        Me.cmdDokumenteWeitere.Size = New System.Drawing.Size(260, 23)
        Me.txtVorlagen.Name = "txtVorlagen"
        Me.txtVorlagen.Size = New System.Drawing.Size(500, 20)
        Me.cmdVorlagen.Name = "cmdVorlagen"
        Me.cmdVorlagen.Text = "Vorlagen ..."
        Me.cmdVorlagen.Size = New System.Drawing.Size(170, 23)
        Me.txtDokumente.Name = "txtDokumente"
        Me.txtDokumente.Size = New System.Drawing.Size(500, 20)
        Me.cmdDokumente.Name = "cmdDokumente"
        Me.cmdDokumente.Text = "Dokumente ..."
        Me.cmdDokumente.Size = New System.Drawing.Size(170, 23)
        Me.txtStammdaten.Name = "txtStammdaten"
        Me.txtStammdaten.Size = New System.Drawing.Size(500, 20)
        Me.cmdStammdaten.Name = "cmdStammdaten"
        Me.cmdStammdaten.Text = "Stammdaten ..."
        Me.cmdStammdaten.Size = New System.Drawing.Size(170, 23)
        Me.TabCtrl.Name = "TabCtrl"
        Me.SpinEdit1.Name = "SpinEdit1"
        Me.SpinEdit1.Size = New System.Drawing.Size(260, 20)
        Me.IntervallAutoUpdateComboBoxEdit.Name = "IntervallAutoUpdateComboBoxEdit"
        Me.IntervallAutoUpdateComboBoxEdit.Size = New System.Drawing.Size(200, 20)
        Me.lblUserPage.Name = "lblUserPage"
        Me.lblUserPage.Text = "Benutzerdefinierte Felder"
        Me.lblUserPage.Size = New System.Drawing.Size(170, 20)
        Me.gbUPs.Name = "gbUPs"
        Me.gbUPs.Text = "Felder"
        Me.RadioGroupUPRefreshOptions.Name = "RadioGroupUPRefreshOptions"
        Me.RadioGroupUPRefreshOptions.Size = New System.Drawing.Size(300, 70)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Text = "Beschriftung"
        Me.lblCaption.Size = New System.Drawing.Size(170, 20)
        Me.txtUPCaption.Name = "txtUPCaption"
        Me.txtUPCaption.Size = New System.Drawing.Size(260, 20)
        Me.txtUP.Name = "txtUP"
        Me.txtUP.Size = New System.Drawing.Size(260, 20)
        Me.cmdVorschau.Name = "cmdVorschau"
        Me.cmdVorschau.Text = "Vorschau"
        Me.cmdVorschau.Size = New System.Drawing.Size(170, 23)
        Me.lblTyp.Name = "lblTyp"
        Me.lblTyp.Text = "Typ"
        Me.lblTyp.Size = New System.Drawing.Size(170, 20)
        Me.cboTyp.Name = "cboTyp"
        Me.cboTyp.Size = New System.Drawing.Size(200, 21)
        Me.chkMultiline.Name = "chkMultiline"
        Me.chkMultiline.Text = "Mehrzeilig"
        Me.chkMultiline.Size = New System.Drawing.Size(300, 22)
        Me.lblName.Name = "lblName"
        Me.lblName.Text = "Name"
        Me.lblName.Size = New System.Drawing.Size(170, 20)
        Me.cmdUp.Name = "cmdUp"
        Me.cmdUp.Text = "Nach oben"
        Me.cmdUp.Size = New System.Drawing.Size(170, 23)
        Me.lstUP.Name = "lstUP"
        Me.lstUP.Size = New System.Drawing.Size(600, 160)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Text = "Entfernen"
        Me.cmdRemove.Size = New System.Drawing.Size(170, 23)
        Me.cmdDown.Name = "cmdDown"
        Me.cmdDown.Text = "Nach unten"
        Me.cmdDown.Size = New System.Drawing.Size(170, 23)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Text = "Hinzufügen"
        Me.cmdAdd.Size = New System.Drawing.Size(170, 23)
        Me.lblUPBeschreibung.Name = "lblUPBeschreibung"
        Me.lblUPBeschreibung.Text = "lblUPBeschreibung"
        Me.lblUPBeschreibung.Size = New System.Drawing.Size(900, 48)
        Me.CheckBoxCopyContactCategoriesToActivity.Name = "CheckBoxCopyContactCategoriesToActivity"
        Me.CheckBoxCopyContactCategoriesToActivity.Text = "Kategorien des Kontakts in den Vorgang übernehmen"
        Me.CheckBoxCopyContactCategoriesToActivity.Size = New System.Drawing.Size(300, 22)
        Me.DisableSubjectAndIndexControlsAfterFirstEditingCheckBox.Name = "DisableSubjectAndIndexControlsAfterFirstEditingCheckBox"
        Me.DisableSubjectAndIndexControlsAfterFirstEditingCheckBox.Text = "Betreff und Index nach der ersten Bearbeitung sperren"
        Me.DisableSubjectAndIndexControlsAfterFirstEditingCheckBox.Size = New System.Drawing.Size(300, 22)
        Me.CategoriesSplitterTextBox.Name = "CategoriesSplitterTextBox"
        Me.CategoriesSplitterTextBox.Size = New System.Drawing.Size(260, 20)
        Me.chkAddFormMailToTask.Name = "chkAddFormMailToTask"
        Me.chkAddFormMailToTask.Text = "Formular-E-Mail an den Vorgang anhängen"
        Me.chkAddFormMailToTask.Size = New System.Drawing.Size(300, 22)
        Me.GroupControlLicence.Name = "GroupControlLicence"
        Me.GroupControlLicence.Text = "Lizenz"
        Me.LicenceInfoControl1.Name = "LicenceInfoControl1"
        Me.LicenceInfoControl1.Size = New System.Drawing.Size(600, 200)
        Me.CheckEdit1.Name = "CheckEdit1"
        Me.CheckEdit1.Text = "Indexer automatisch starten"
        Me.CheckEdit1.Size = New System.Drawing.Size(300, 22)
        Me.IndexerAutoStartIntervalTrackBarControl.Name = "IndexerAutoStartIntervalTrackBarControl"
        Me.IndexerAutoStartIntervalTrackBarControl.Size = New System.Drawing.Size(200, 20)
        Me.chkUseOLDialingHelp.Name = "chkUseOLDialingHelp"
        Me.chkUseOLDialingHelp.Text = "Outlook-Wählhilfe verwenden"
        Me.chkUseOLDialingHelp.Size = New System.Drawing.Size(300, 22)
        Me.chkDeactivateNumberformating.Name = "chkDeactivateNumberformating"
        Me.chkDeactivateNumberformating.Text = "Nummernformatierung deaktivieren"
        Me.chkDeactivateNumberformating.Size = New System.Drawing.Size(300, 22)
        Me.UseConversationTopicFilterCheckBox.Name = "UseConversationTopicFilterCheckBox"
        Me.UseConversationTopicFilterCheckBox.Text = "Nach Unterhaltungsthema filtern"
        Me.UseConversationTopicFilterCheckBox.Size = New System.Drawing.Size(300, 22)
        Me.raSearchDeactivate.Name = "raSearchDeactivate"
        Me.raSearchDeactivate.Text = "Suche deaktivieren"
        Me.raSearchDeactivate.Size = New System.Drawing.Size(280, 22)
        Me.CheckBoxDisableUPTab.Name = "CheckBoxDisableUPTab"
        Me.CheckBoxDisableUPTab.Text = "Benutzerfelder-Reiter ausblenden"
        Me.CheckBoxDisableUPTab.Size = New System.Drawing.Size(300, 22)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Text = "Optionen"
        Me.CheckBoxIgnoreUserNameInUserConfig.Name = "CheckBoxIgnoreUserNameInUserConfig"
        Me.CheckBoxIgnoreUserNameInUserConfig.Text = "Benutzername in der Benutzerkonfiguration ignorieren"
        Me.CheckBoxIgnoreUserNameInUserConfig.Size = New System.Drawing.Size(300, 22)
        Me.FolderPathTextEdit.Name = "FolderPathTextEdit"
        Me.FolderPathTextEdit.Size = New System.Drawing.Size(400, 20)
        Me.txtFolderPathZN.Name = "txtFolderPathZN"
        Me.txtFolderPathZN.Size = New System.Drawing.Size(300, 20)
        Me.DokumentenpfadÄndernToolStripMenuItem.Name = "DokumentenpfadÄndernToolStripMenuItem"
        Me.DokumentenpfadÄndernToolStripMenuItem.Text = "Dokumentenpfad ändern"
        Me.SpinEditNumbersLengthToSkipSignalized.Name = "SpinEditNumbersLengthToSkipSignalized"
        Me.SpinEditNumbersLengthToSkipSignalized.Size = New System.Drawing.Size(80, 20)
        Me.txtLizenzNameIP.Name = "txtLizenzNameIP"
        Me.txtLizenzNameIP.Size = New System.Drawing.Size(260, 20)
        Me.txtLizenzCodeIP.Name = "txtLizenzCodeIP"
        Me.txtLizenzCodeIP.Size = New System.Drawing.Size(260, 20)
        Me.CheckBoxZNInPerFolder.Name = "CheckBoxZNInPerFolder"
        Me.CheckBoxZNInPerFolder.Text = "Im persönlichen Kalender"
        Me.CheckBoxZNInPerFolder.Size = New System.Drawing.Size(300, 22)
        Me.CheckEdit5.Name = "CheckEdit5"
        Me.CheckEdit5.Text = "Benutzer darf TK-Einstellungen nicht ändern"
        Me.CheckEdit5.Size = New System.Drawing.Size(300, 22)
        Me.CheckEditIPContactIndexTyp.Name = "CheckEditIPContactIndexTyp"
        Me.CheckEditIPContactIndexTyp.Size = New System.Drawing.Size(200, 20)
        Me.CheckEditCreateJournal.Name = "CheckEditCreateJournal"
        Me.CheckEditCreateJournal.Text = "Journal anlegen"
        Me.CheckEditCreateJournal.Size = New System.Drawing.Size(300, 22)
        Me.TKNameTextEdit.Name = "TKNameTextEdit"
        Me.TKNameTextEdit.Size = New System.Drawing.Size(200, 20)
        Me.RecordingFolderButtonEdit.Name = "RecordingFolderButtonEdit"
        Me.RecordingFolderButtonEdit.Size = New System.Drawing.Size(300, 20)
        Me.CheckEdit2.Name = "CheckEdit2"
        Me.CheckEdit2.Text = "Aufnahme nicht stoppen"
        Me.CheckEdit2.Size = New System.Drawing.Size(300, 22)
        Me.SpinEdit2.Name = "SpinEdit2"
        Me.SpinEdit2.Size = New System.Drawing.Size(80, 20)
        Me.SpinEdit3.Name = "SpinEdit3"
        Me.SpinEdit3.Size = New System.Drawing.Size(80, 20)
        Me.CheckEdit4.Name = "CheckEdit4"
        Me.CheckEdit4.Text = "Automatisches Wählen deaktivieren"
        Me.CheckEdit4.Size = New System.Drawing.Size(300, 22)
        Me.AdditionalSignalizingTextEdit.Name = "AdditionalSignalizingTextEdit"
        Me.AdditionalSignalizingTextEdit.Size = New System.Drawing.Size(260, 20)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Text = "Termine indizieren"
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(60, 20)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "Monate"
        Me.Label17.Size = New System.Drawing.Size(170, 20)
        Me.TextEditNumberToAddDialing.Name = "TextEditNumberToAddDialing"
        Me.TextEditNumberToAddDialing.Size = New System.Drawing.Size(260, 20)
        Me.SpinEditInternNumberLength.Name = "SpinEditInternNumberLength"
        Me.SpinEditInternNumberLength.Size = New System.Drawing.Size(80, 20)
        Me.CheckBoxDisableExport.Name = "CheckBoxDisableExport"
        Me.CheckBoxDisableExport.Text = "Datenexport deaktivieren"
        Me.CheckBoxDisableExport.Size = New System.Drawing.Size(300, 22)
        Me.CheckBoxDeactivateMap.Name = "CheckBoxDeactivateMap"
        Me.CheckBoxDeactivateMap.Text = "Kartenansicht deaktivieren"
        Me.CheckBoxDeactivateMap.Size = New System.Drawing.Size(300, 22)
        Me.CheckEditIgnoreSharedAppointmentFolders.Name = "CheckEditIgnoreSharedAppointmentFolders"
        Me.CheckEditIgnoreSharedAppointmentFolders.Text = "Freigegebene Kalender ignorieren"
        Me.CheckEditIgnoreSharedAppointmentFolders.Size = New System.Drawing.Size(300, 22)
        Me.CheckEditDisableCallList.Name = "CheckEditDisableCallList"
        Me.CheckEditDisableCallList.Text = "Anrufliste deaktivieren"
        Me.CheckEditDisableCallList.Size = New System.Drawing.Size(300, 22)
        Me.CheckEditDisableRecordingDeviceCheck.Name = "CheckEditDisableRecordingDeviceCheck"
        Me.CheckEditDisableRecordingDeviceCheck.Text = "Prüfung des Aufnahmegeräts deaktivieren"
        Me.CheckEditDisableRecordingDeviceCheck.Size = New System.Drawing.Size(300, 22)
        Me.CheckBoxDocLenAutoCut.Name = "CheckBoxDocLenAutoCut"
        Me.CheckBoxDocLenAutoCut.Text = "Dokumentnamen automatisch kürzen"
        Me.CheckBoxDocLenAutoCut.Size = New System.Drawing.Size(300, 22)
        Me.LabelSharepoint.Name = "LabelSharepoint"
        Me.LabelSharepoint.Text = "Sharepoint-Bibliotheken: Ordner und Sharepoint-Pfade"
        Me.LabelSharepoint.Size = New System.Drawing.Size(600, 20)
        Me.DataGridViewSharepointConfigs.Name = "DataGridViewSharepointConfigs"
        Me.DataGridViewSharepointConfigs.Size = New System.Drawing.Size(900, 200)
        Me.CheckBoxDisableDeadlineDuedateBinding.Name = "CheckBoxDisableDeadlineDuedateBinding"
        Me.CheckBoxDisableDeadlineDuedateBinding.Text = "Frist und Fälligkeit nicht koppeln"
        Me.CheckBoxDisableDeadlineDuedateBinding.Size = New System.Drawing.Size(300, 22)
        Me.CheckBoxAutoRefreshActivityContact.Name = "CheckBoxAutoRefreshActivityContact"
        Me.CheckBoxAutoRefreshActivityContact.Text = "Kontakt des Vorgangs automatisch aktualisieren"
        Me.CheckBoxAutoRefreshActivityContact.Size = New System.Drawing.Size(300, 22)
        Me.CheckBoxDisableIndexValuesForFolgeVorgang.Name = "CheckBoxDisableIndexValuesForFolgeVorgang"
        Me.CheckBoxDisableIndexValuesForFolgeVorgang.Text = "Keine Indexwerte für Folgevorgänge"
        Me.CheckBoxDisableIndexValuesForFolgeVorgang.Size = New System.Drawing.Size(300, 22)
        Me.CheckBoxDisableSubjectForFolgeVorgang.Name = "CheckBoxDisableSubjectForFolgeVorgang"
        Me.CheckBoxDisableSubjectForFolgeVorgang.Text = "Kein Betreff für Folgevorgänge"
        Me.CheckBoxDisableSubjectForFolgeVorgang.Size = New System.Drawing.Size(300, 22)
        Me.CheckEditDisableSubjectForMail.Name = "CheckEditDisableSubjectForMail"
        Me.CheckEditDisableSubjectForMail.Text = "Kein Betreff für E-Mails"
        Me.CheckEditDisableSubjectForMail.Size = New System.Drawing.Size(300, 22)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Text = "Datei"
        Me.BeendenToolStripMenuItem.Name = "BeendenToolStripMenuItem"
        Me.BeendenToolStripMenuItem.Text = "Beenden"
        Me.AufrufStammdatenToolStripMenuItem.Name = "AufrufStammdatenToolStripMenuItem"
        Me.AufrufStammdatenToolStripMenuItem.Text = "Stammdaten"
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Text = "Extras"
        Me.FormulareEntwerfenToolStripMenuItem.Name = "FormulareEntwerfenToolStripMenuItem"
        Me.FormulareEntwerfenToolStripMenuItem.Text = "Formulare entwerfen"
        Me.KontaktToolStripMenuItem.Name = "KontaktToolStripMenuItem"
        Me.KontaktToolStripMenuItem.Text = "Kontakt"
        Me.VorgangToolStripMenuItem.Name = "VorgangToolStripMenuItem"
        Me.VorgangToolStripMenuItem.Text = "Vorgang"
        Me.SpeichernToolStripMenuItem.Name = "SpeichernToolStripMenuItem"
        Me.SpeichernToolStripMenuItem.Text = "Speichern"
        Me.ReportdateienErsetzenToolStripMenuItem.Name = "ReportdateienErsetzenToolStripMenuItem"
        Me.ReportdateienErsetzenToolStripMenuItem.Text = "Reportdateien ersetzen"
        Me.VorgangsZuständigkeitEinesUsersÄndernToolStripMenuItem.Name = "VorgangsZuständigkeitEinesUsersÄndernToolStripMenuItem"
        Me.VorgangsZuständigkeitEinesUsersÄndernToolStripMenuItem.Text = "Vorgangszuständigkeit eines Users ändern"
        Me.AufUpdatesPrüfenToolStripMenuItem.Name = "AufUpdatesPrüfenToolStripMenuItem"
        Me.AufUpdatesPrüfenToolStripMenuItem.Text = "Auf Updates prüfen"
        Me.pLizenz.Name = "pLizenz"
        Me.pLizenz.Text = "Lizenz"
        Me.lblTradeMark.Name = "lblTradeMark"
        Me.lblTradeMark.Text = "Outlook AlroNex"
        Me.lblTradeMark.Size = New System.Drawing.Size(170, 20)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.txtLizenzcode.Name = "txtLizenzcode"
        Me.txtLizenzcode.Size = New System.Drawing.Size(260, 20)
        Me.lblLizenzcode.Name = "lblLizenzcode"
        Me.lblLizenzcode.Text = "Lizenzcode"
        Me.lblLizenzcode.Size = New System.Drawing.Size(170, 20)
        Me.txtLizenzname.Name = "txtLizenzname"
        Me.txtLizenzname.Size = New System.Drawing.Size(260, 20)
        Me.lblLizenzname.Name = "lblLizenzname"
        Me.lblLizenzname.Text = "Lizenzname"
        Me.lblLizenzname.Size = New System.Drawing.Size(170, 20)
        Me.pElledexImport.Name = "pElledexImport"
        Me.pElledexImport.Text = "Elledex Import"
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(900, 300)
        Me.CheckBoxStartprotokoll.Name = "CheckBoxStartprotokoll"
        Me.CheckBoxStartprotokoll.Text = "Startprotokoll schreiben"
        Me.CheckBoxStartprotokoll.Size = New System.Drawing.Size(300, 22)
        Me.CheckBoxOIContactIDisPath.Name = "CheckBoxOIContactIDisPath"
        Me.CheckBoxOIContactIDisPath.Text = "Kontakt-ID im Pfad (Position)"
        Me.CheckBoxOIContactIDisPath.Size = New System.Drawing.Size(300, 22)
        Me.NumericUpDownOIContactIDisPath.Name = "NumericUpDownOIContactIDisPath"
        Me.NumericUpDownOIContactIDisPath.Size = New System.Drawing.Size(60, 20)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Text = "Änderungen an Kontakten senden"
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Text = "Nur Adressänderungen senden"
        Me.CheckBox1.Size = New System.Drawing.Size(300, 22)
        Me.cboSendOptionsContact.Name = "cboSendOptionsContact"
        Me.cboSendOptionsContact.Size = New System.Drawing.Size(200, 21)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Senden"
        Me.Label10.Size = New System.Drawing.Size(170, 20)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(60, 20)
        Me.CheckBoxSpellChecker.Name = "CheckBoxSpellChecker"
        Me.CheckBoxSpellChecker.Text = "Rechtschreibprüfung"
        Me.CheckBoxSpellChecker.Size = New System.Drawing.Size(300, 22)
        Me.CheckBoxDisableEmailFlagStatus.Name = "CheckBoxDisableEmailFlagStatus"
        Me.CheckBoxDisableEmailFlagStatus.Text = "Kennzeichnung von E-Mails deaktivieren"
        Me.CheckBoxDisableEmailFlagStatus.Size = New System.Drawing.Size(300, 22)
        Me.CheckBoxDisableUpdateBtns.Name = "CheckBoxDisableUpdateBtns"
        Me.CheckBoxDisableUpdateBtns.Text = "Update-Schaltflächen ausblenden"
        Me.CheckBoxDisableUpdateBtns.Size = New System.Drawing.Size(300, 22)
        Me.CheckBoxShowMainWindowMinimizedOverride.Name = "CheckBoxShowMainWindowMinimizedOverride"
        Me.CheckBoxShowMainWindowMinimizedOverride.Text = "Hauptfenster minimiert starten"
        Me.CheckBoxShowMainWindowMinimizedOverride.Size = New System.Drawing.Size(300, 22)
        Me.CheckBoxDeactivateActivityLock.Name = "CheckBoxDeactivateActivityLock"
        Me.CheckBoxDeactivateActivityLock.Text = "Sperre von Vorgängen deaktivieren"
        Me.CheckBoxDeactivateActivityLock.Size = New System.Drawing.Size(300, 22)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Kategorien-Trenner"
        Me.Label11.Size = New System.Drawing.Size(170, 20)
        Me.txtUPCBOValues.Name = "txtUPCBOValues"
        Me.txtUPCBOValues.Size = New System.Drawing.Size(260, 20)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "PDF"
        Me.Label12.Size = New System.Drawing.Size(170, 20)
        Me.cboPdfConvertDocType.Name = "cboPdfConvertDocType"
        Me.cboPdfConvertDocType.Size = New System.Drawing.Size(200, 21)
        Me.lblPdfConvertDocType.Name = "lblPdfConvertDocType"
        Me.lblPdfConvertDocType.Text = "PDF-Konvertierung"
        Me.lblPdfConvertDocType.Size = New System.Drawing.Size(170, 20)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Hinweis"
        Me.Label13.Size = New System.Drawing.Size(170, 20)
        Me.TextEdit1.Name = "TextEdit1"
        Me.TextEdit1.Size = New System.Drawing.Size(260, 20)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Text = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(300, 22)
        Me.pPhone.Name = "pPhone"
        Me.pPhone.Text = "Elledex Phone"
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Text = "Telefonie"
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Text = "Elledex Phone"
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "Einstellungen für Elledex Phone"
        Me.Label15.Size = New System.Drawing.Size(170, 20)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(48, 48)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = ""
        Me.Label16.Size = New System.Drawing.Size(170, 20)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.OpenContactImageComboBoxEdit.Name = "OpenContactImageComboBoxEdit"
        Me.OpenContactImageComboBoxEdit.Size = New System.Drawing.Size(200, 20)
        Me.OpenJournalImageComboBoxEdit.Name = "OpenJournalImageComboBoxEdit"
        Me.OpenJournalImageComboBoxEdit.Size = New System.Drawing.Size(200, 20)
        Me.IPPabxTextEdit.Name = "IPPabxTextEdit"
        Me.IPPabxTextEdit.Size = New System.Drawing.Size(260, 20)
        Me.NebenstelleTextEdit.Name = "NebenstelleTextEdit"
        Me.NebenstelleTextEdit.Size = New System.Drawing.Size(260, 20)
        Me.SearchNumberToRemoveTextEdit.Name = "SearchNumberToRemoveTextEdit"
        Me.SearchNumberToRemoveTextEdit.Size = New System.Drawing.Size(260, 20)
        Me.ShowMonitorImageComboBoxEdit.Name = "ShowMonitorImageComboBoxEdit"
        Me.ShowMonitorImageComboBoxEdit.Size = New System.Drawing.Size(200, 20)
        Me.OpenEmailImageComboBoxEdit.Name = "OpenEmailImageComboBoxEdit"
        Me.OpenEmailImageComboBoxEdit.Size = New System.Drawing.Size(200, 20)
        Me.OpenOLTaskImageComboBoxEdit.Name = "OpenOLTaskImageComboBoxEdit"
        Me.OpenOLTaskImageComboBoxEdit.Size = New System.Drawing.Size(200, 20)
        Me.OpenOIActivityImageComboBoxEdit.Name = "OpenOIActivityImageComboBoxEdit"
        Me.OpenOIActivityImageComboBoxEdit.Size = New System.Drawing.Size(200, 20)
        Me.TextEdit2.Name = "TextEdit2"
        Me.TextEdit2.Size = New System.Drawing.Size(260, 20)
        Me.TextEdit3.Name = "TextEdit3"
        Me.TextEdit3.Size = New System.Drawing.Size(260, 20)
        Me.DisableLyncStatesCheckEdit.Name = "DisableLyncStatesCheckEdit"
        Me.DisableLyncStatesCheckEdit.Text = "Lync-Status deaktivieren"
        Me.DisableLyncStatesCheckEdit.Size = New System.Drawing.Size(300, 22)
        Me.JournalFolderFolderPathButtonEdit.Name = "JournalFolderFolderPathButtonEdit"
        Me.JournalFolderFolderPathButtonEdit.Size = New System.Drawing.Size(300, 20)
        Me.JournalCategorieInTextEdit.Name = "JournalCategorieInTextEdit"
        Me.JournalCategorieInTextEdit.Size = New System.Drawing.Size(260, 20)
        Me.JournalCategorieOutTextEdit.Name = "JournalCategorieOutTextEdit"
        Me.JournalCategorieOutTextEdit.Size = New System.Drawing.Size(260, 20)
        Me.GlobalesKonfigurationsverzeichnisÖffnenToolStripMenuItem.Name = "GlobalesKonfigurationsverzeichnisÖffnenToolStripMenuItem"
        Me.GlobalesKonfigurationsverzeichnisÖffnenToolStripMenuItem.Text = "Globales Konfigurationsverzeichnis öffnen"
        Me.CheckBoxCopyActivityCategoriesToAppontment.Name = "CheckBoxCopyActivityCategoriesToAppontment"
        Me.CheckBoxCopyActivityCategoriesToAppontment.Text = "Kategorien des Vorgangs in den Termin übernehmen"
        Me.CheckBoxCopyActivityCategoriesToAppontment.Size = New System.Drawing.Size(300, 22)
        Me.CheckEditDisableCallList1.Name = "CheckEditDisableCallList1"
        Me.CheckEditDisableCallList1.Text = "Schließen von Elledex Phone nicht erlauben"
        Me.CheckEditDisableCallList1.Size = New System.Drawing.Size(300, 22)
        Me.NumericUpDownOITaskIDisPath.Name = "NumericUpDownOITaskIDisPath"
        Me.NumericUpDownOITaskIDisPath.Size = New System.Drawing.Size(60, 20)
        Me.CheckBoxOITaskIDisPath.Name = "CheckBoxOITaskIDisPath"
        Me.CheckBoxOITaskIDisPath.Text = "Vorgangs-ID im Pfad (Position)"
        Me.CheckBoxOITaskIDisPath.Size = New System.Drawing.Size(300, 22)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "Pfadlänge"
        Me.Label14.Size = New System.Drawing.Size(170, 20)
        Me.CheckBoxEnableSetUPsInSendFolder.Name = "CheckBoxEnableSetUPsInSendFolder"
        Me.CheckBoxEnableSetUPsInSendFolder.Text = "Benutzerfelder im Gesendet-Ordner setzen"
        Me.CheckBoxEnableSetUPsInSendFolder.Size = New System.Drawing.Size(300, 22)
        Me.pSharepoint.Name = "pSharepoint"
        Me.pSharepoint.Text = "Sharepoint"
        Me.SharePoint.Name = "SharePoint"
        Me.SharePoint.Text = "Sharepoint Online"
        Me.TextBoxSharepointClientID.Name = "TextBoxSharepointClientID"
        Me.TextBoxSharepointClientID.Size = New System.Drawing.Size(260, 20)
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "Client-ID"
        Me.Label18.Size = New System.Drawing.Size(170, 20)
        Me.SimpleButtonShowSharepointHelp.Name = "SimpleButtonShowSharepointHelp"
        Me.SimpleButtonShowSharepointHelp.Text = "Anleitung"
        Me.SimpleButtonShowSharepointHelp.Size = New System.Drawing.Size(120, 23)
        Me.CheckBoxEnableMSRoamingSignatures.Name = "CheckBoxEnableMSRoamingSignatures"
        Me.CheckBoxEnableMSRoamingSignatures.Text = "Roaming-Signaturen von Microsoft"
        Me.CheckBoxEnableMSRoamingSignatures.Size = New System.Drawing.Size(300, 22)
        Me.LabelAutoScript2.Name = "LabelAutoScript2"
        Me.LabelAutoScript2.Text = "Intervall (Min.)"
        Me.LabelAutoScript2.Size = New System.Drawing.Size(170, 20)
        Me.LabelAutoScript1.Name = "LabelAutoScript1"
        Me.LabelAutoScript1.Text = "Skript"
        Me.LabelAutoScript1.Size = New System.Drawing.Size(170, 20)
        Me.TextBoxSkriptFileName.Name = "TextBoxSkriptFileName"
        Me.TextBoxSkriptFileName.Size = New System.Drawing.Size(260, 20)
        Me.NumericUpDownSkriptIntervall.Name = "NumericUpDownSkriptIntervall"
        Me.NumericUpDownSkriptIntervall.Size = New System.Drawing.Size(60, 20)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Text = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(300, 22)
        Me.CheckBoxStatusMailWithNoIcons.Name = "CheckBoxStatusMailWithNoIcons"
        Me.CheckBoxStatusMailWithNoIcons.Text = "Statusmail ohne Symbole"
        Me.CheckBoxStatusMailWithNoIcons.Size = New System.Drawing.Size(300, 22)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Text = "Importordner (mit ; getrennt)"
        Me.TextEditFileImportFolders.Name = "TextEditFileImportFolders"
        Me.TextEditFileImportFolders.Size = New System.Drawing.Size(600, 20)
        Me.SimpleButtonShowSharepointOnlineSettings.Name = "SimpleButtonShowSharepointOnlineSettings"
        Me.SimpleButtonShowSharepointOnlineSettings.Text = "App-Registrierung öffnen"
        Me.SimpleButtonShowSharepointOnlineSettings.Size = New System.Drawing.Size(200, 23)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(120, 20)
        Me.Label20.Name = "Label20"
        Me.Label20.Text = "Bundesland"
        Me.Label20.Size = New System.Drawing.Size(80, 20)
        Me.NumericUpDown4.Name = "NumericUpDown4"
        Me.NumericUpDown4.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDown3.Name = "NumericUpDown3"
        Me.NumericUpDown3.Size = New System.Drawing.Size(60, 20)
        Me.Label21.Name = "Label21"
        Me.Label21.Text = "Grün / Gelb (Tage)"
        Me.Label21.Size = New System.Drawing.Size(130, 20)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Text = "Abwesenheiten sperren"
        Me.CheckBox9.Size = New System.Drawing.Size(300, 22)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Text = "Feiertage sperren"
        Me.CheckBox8.Size = New System.Drawing.Size(300, 22)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Text = "Urlaubstage sperren"
        Me.CheckBox7.Size = New System.Drawing.Size(300, 22)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Text = "Krankheitstage sperren"
        Me.CheckBox6.Size = New System.Drawing.Size(300, 22)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Text = "Sonntage sperren"
        Me.CheckBox5.Size = New System.Drawing.Size(300, 22)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Text = "Samstage sperren"
        Me.CheckBox4.Size = New System.Drawing.Size(300, 22)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Text = "Ausgebuchte Tage sperren"
        Me.CheckBox12.Size = New System.Drawing.Size(300, 22)
        Me.GroupBoxActiivtyDueDate.Name = "GroupBoxActiivtyDueDate"
        Me.GroupBoxActiivtyDueDate.Text = "Fälligkeit von Vorgängen"
        Me.SimpleButtonAddAutoResponse.Name = "SimpleButtonAddAutoResponse"
        Me.SimpleButtonAddAutoResponse.Text = "Automatische Antwort ..."
        Me.SimpleButtonAddAutoResponse.Size = New System.Drawing.Size(200, 23)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Text = "Prozentual berechnen"
        Me.CheckBox10.Size = New System.Drawing.Size(300, 22)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Text = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(300, 22)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Text = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(300, 22)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Text = "CheckBox14"
        Me.CheckBox14.Size = New System.Drawing.Size(300, 22)
        Me.TextBoxSigniusLizenz.Name = "TextBoxSigniusLizenz"
        Me.TextBoxSigniusLizenz.Size = New System.Drawing.Size(200, 20)
        Me.Label22.Name = "Label22"
        Me.Label22.Text = "API-Schlüssel"
        Me.Label22.Size = New System.Drawing.Size(170, 20)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Text = "Signius"
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Text = "https://docs.example/manuals/Signius.pdf"
        Me.LinkLabel2.Size = New System.Drawing.Size(400, 20)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Text = "https://manuals.example/Signius.pdf"
        Me.LinkLabel1.Size = New System.Drawing.Size(400, 20)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Text = "Demo-Server verwenden"
        Me.CheckBox15.Size = New System.Drawing.Size(300, 22)
        Me.cboSendOptions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSendOptions.Items.AddRange(New Object() {"Nie", "Immer", "Nachfragen"})
        Me.cboSendOptionsContact.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSendOptionsContact.Items.AddRange(New Object() {"Nie", "Immer", "Nachfragen"})
        Me.cboIndexIs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndexIs.Items.AddRange(New Object() {"Firma", "Speichern unter"})
        Me.cboTyp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTyp.Items.AddRange(New Object() {"Text", "Ja/Nein", "Datum", "Zeit", "Währung", "Zahl", "Ganzzahl"})
        Me.CboDecryptedEMailSaveOptions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboDecryptedEMailSaveOptions.Items.AddRange(New Object() {"Verschlüsselt", "Entschlüsselt", "Nachfragen"})
        Me.cboPdfConvertDocType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPdfConvertDocType.Items.AddRange(New Object() {"Standard", "Office", "PDFCreator"})
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Items.AddRange(New Object() {"yyyyMMdd", "yyyy-MM-dd", "dd.MM.yyyy"})
        Me.IntervallAutoUpdateComboBoxEdit.Properties.Items.AddRange(New Object() {Elledex.Core.Configuration.Config.AutoUpdateIntervall.Täglich, Elledex.Core.Configuration.Config.AutoUpdateIntervall.Wöchentlich, Elledex.Core.Configuration.Config.AutoUpdateIntervall.Monatlich})
        Me.IndexerAutoStartIntervalTrackBarControl.Properties.Items.AddRange(New Object() {0, 15, 30, 60, 120})
        Me.cboSeperator.Properties.Items.AddRange(New Object() {":", "=", ";"})
        Me.TKNameTextEdit.Properties.Items.AddRange(New Object() {"FRITZ!Box", "3cxIP", "AGFEO"})
        Me.CheckEditIPContactIndexTyp.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Outlook Elledex"), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Outlook Elledex & Persönliche Kontakte Ordner"), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Outlook Elledex & Alle Kontakte Ordner")})
        ' Grids and lists
        Me.colProperty.FieldName = "ItemProperty"
        Me.colProperty.Caption = "Outlook-Feld"
        Me.colProperty.Visible = True
        Me.colField.FieldName = "FieldName"
        Me.colField.Caption = "Feld der Formular-E-Mail"
        Me.colField.ColumnEdit = Me.RepositoryItemComboBox1
        Me.colField.Visible = True
        Me.colStandardValue.FieldName = "StandardValue"
        Me.colStandardValue.Caption = "Standardwert"
        Me.colStandardValue.ColumnEdit = Me.RepositoryItemComboBox2
        Me.colStandardValue.Visible = True
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colProperty, Me.colField, Me.colStandardValue})
        Me.colValue.FieldName = "Value"
        Me.colValue.Visible = True
        Me.GridView2.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colValue})
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemComboBox1, Me.RepositoryItemComboBox2})
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1, Me.GridView2})
        Me.lstUP.View = System.Windows.Forms.View.Details
        Me.lstUP.FullRowSelect = True
        Me.lstUP.HideSelection = False
        Me.lstUP.MultiSelect = False
        Me.lstUP.ShowItemToolTips = True
        Me.ColumnHeaderName.Text = "Name"
        Me.ColumnHeaderName.Width = 150
        Me.ColumnHeaderType.Text = "Typ"
        Me.ColumnHeaderType.Width = 100
        Me.ColumnHeaderMultiline.Text = "Mehrzeilig"
        Me.ColumnHeaderMultiline.Width = 80
        Me.ColumnHeaderCaption.Text = "Beschriftung"
        Me.ColumnHeaderCaption.Width = 200
        Me.lstUP.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderName, Me.ColumnHeaderType, Me.ColumnHeaderMultiline, Me.ColumnHeaderCaption})
        Me.VorgangArrayDataGridView.AutoGenerateColumns = False
        Me.VorgangArrayDataGridView.AllowUserToAddRows = False
        Me.VorgangArrayDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.FolderPathDataGridViewTextBoxColumn1.DataPropertyName = "FolderPath"
        Me.FolderPathDataGridViewTextBoxColumn1.HeaderText = "Vorgangsordner"
        Me.FolderPathDataGridViewTextBoxColumn1.ReadOnly = True
        Me.FolderPathDataGridViewTextBoxColumn1.Width = 320
        Me.DocPathDataGridViewTextBoxColumn1.DataPropertyName = "DocPath"
        Me.DocPathDataGridViewTextBoxColumn1.HeaderText = "Dokumentenpfad"
        Me.DocPathDataGridViewTextBoxColumn1.ReadOnly = False
        Me.DocPathDataGridViewTextBoxColumn1.Width = 320
        Me.VorgangArrayDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FolderPathDataGridViewTextBoxColumn1, Me.DocPathDataGridViewTextBoxColumn1})
        Me.VorgangArrayDataGridView.DataSource = Me.VorgangArrayBindingSource
        Me.DataGridViewSharepointConfigs.AutoGenerateColumns = False
        Me.RootDataGridViewTextBoxColumn.Name = "RootDataGridViewTextBoxColumn"
        Me.RootDataGridViewTextBoxColumn.DataPropertyName = "Root"
        Me.RootDataGridViewTextBoxColumn.HeaderText = "Ordner"
        Me.RootDataGridViewTextBoxColumn.Width = 280
        Me.SharepointRootDataGridViewTextBoxColumn.Name = "SharepointRootDataGridViewTextBoxColumn"
        Me.SharepointRootDataGridViewTextBoxColumn.DataPropertyName = "SharepointRoot"
        Me.SharepointRootDataGridViewTextBoxColumn.HeaderText = "Sharepoint-Pfad"
        Me.SharepointRootDataGridViewTextBoxColumn.Width = 280
        Me.SharepointSufffixDataGridViewTextBoxColumn.Name = "SharepointSufffixDataGridViewTextBoxColumn"
        Me.SharepointSufffixDataGridViewTextBoxColumn.DataPropertyName = "SharepointSufffix"
        Me.SharepointSufffixDataGridViewTextBoxColumn.HeaderText = "Sharepoint-Suffix"
        Me.SharepointSufffixDataGridViewTextBoxColumn.Width = 280
        Me.DataGridViewSharepointConfigs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.RootDataGridViewTextBoxColumn, Me.SharepointRootDataGridViewTextBoxColumn, Me.SharepointSufffixDataGridViewTextBoxColumn})
        Me.DataGridViewSharepointConfigs.DataSource = Me.SharePointConfigsBindingSource
        Me.RadioGroupAskRefreshContact.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(True, "Nachfragen"), New DevExpress.XtraEditors.Controls.RadioGroupItem(False, "Ohne Nachfrage")})
        Me.RadioButtonRoamingFolder.Checked = True
        Me.raSearchDeactivate.Checked = True
        Me.raSignature.Checked = True
        Me.RadioButtonFirstEMailAdress.Checked = True
        Me.RaTerminZentral.Checked = True
        ' Unused slots start disabled, as the load leaves an unchecked field (an enabled empty text box blocks the save)
        Me.txtIndex1.Enabled = False
        Me.chkIndex1Check.Enabled = False
        Me.chkIndex1IsNotBlank.Enabled = False
        Me.txtIndex2.Enabled = False
        Me.chkIndex2Check.Enabled = False
        Me.chkIndex2IsNotBlank.Enabled = False
        Me.txtIndex3.Enabled = False
        Me.chkIndex3Check.Enabled = False
        Me.chkIndex3IsNotBlank.Enabled = False
        Me.txtIndex4.Enabled = False
        Me.chkIndex4Check.Enabled = False
        Me.chkIndex4IsNotBlank.Enabled = False
        Me.txtIndex5.Enabled = False
        Me.chkIndex5Check.Enabled = False
        Me.chkIndex5IsNotBlank.Enabled = False
        Me.txtIndex6.Enabled = False
        Me.chkIndex6Check.Enabled = False
        Me.chkIndex6IsNotBlank.Enabled = False
        Me.txtAdrFeld1.Enabled = False
        Me.chkAdrFeld1Check.Enabled = False
        Me.txtAdrFeld2.Enabled = False
        Me.chkAdrFeld2Check.Enabled = False
        Me.txtAdrFeld3.Enabled = False
        Me.chkAdrFeld3Check.Enabled = False
        Me.txtAdrFeld4.Enabled = False
        Me.chkAdrFeld4Check.Enabled = False
        Me.txtAdrFeld5.Enabled = False
        Me.chkAdrFeld5Check.Enabled = False
        Me.txtAdrFeld6.Enabled = False
        Me.chkAdrFeld6Check.Enabled = False
        Me.txtAdrFeld7.Enabled = False
        Me.chkAdrFeld7Check.Enabled = False
        Me.txtAdrFeld8.Enabled = False
        Me.chkAdrFeld8Check.Enabled = False
        Me.txtAdrUser1.Enabled = False
        Me.txtAdrUser2.Enabled = False
        Me.txtAdrUser3.Enabled = False
        Me.txtAdrUser4.Enabled = False
        Me.numUDBetreffIsPath.Enabled = False
        Me.numUDIndexIstFirma.Enabled = False
        Me.cboIndexIs.Enabled = False
        Me.NumericUpDownOIContactIDisPath.Enabled = False
        Me.NumericUpDownOITaskIDisPath.Enabled = False
        Me.cmdAdd.Enabled = False
        Me.cmdRemove.Enabled = False
        Me.cmdUp.Enabled = False
        Me.cmdDown.Enabled = False
        Me.cmdVorschau.Enabled = False
        Me.LabelAutoScript1.Visible = False
        Me.LabelAutoScript2.Visible = False
        Me.NumericUpDownSkriptIntervall.Visible = False
        Me.TextBoxSkriptFileName.Visible = False
        Me.numUDBetreffIsPath.Maximum = 1000
        Me.numUDIndexIstFirma.Maximum = 1000
        Me.NumericUpDownOIContactIDisPath.Maximum = 1000
        Me.NumericUpDownOITaskIDisPath.Maximum = 1000
        Me.NumericUpDownDocNameSubjectMaxLen.Maximum = 1000
        Me.numUDDeferredDeliveryTime.Maximum = 1000
        Me.NumericUpDownSkriptIntervall.Maximum = 1000
        Me.NumericUpDown3.Maximum = 1000
        Me.NumericUpDown4.Maximum = 1000
        Me.NumericUpDown2.Maximum = 1000
        Me.TextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Enabled", Me.CheckBox8, "Checked", True))
        Me.lblUPBeschreibung.AutoSize = False
        Me.OpenFileDialog1.FileName = "MasterData.xml"
        ' Bindings (the sources carry the type of their data until Settings.Load and the tabs set the objects)
        Me.ConfigBindingSource.DataSource = GetType(Elledex.Core.Configuration.Config)
        Me.ElledexPhoneConfigBindingSource.DataSource = GetType(Elledex.Core.ElledexPhone.Config)
        Me.SharepointConfigBindingSource.DataSource = GetType(Elledex.API.MSGraph.ConfigMSGraph)
        Me.RadioButtonLocalFolder.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "UseLocalFolder", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckEditAutoUpdate.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "EnableAutoUpdate", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.IntervallAutoUpdateComboBoxEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ConfigBindingSource, "IntervallAutoUpdate", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.SpinEdit1.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ConfigBindingSource, "DaysBeforCriticalAutoupdate", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.SQLServerNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ConfigBindingSource, "SQLServerName", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.SQLConnectionStringTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ConfigBindingSource, "SQLConnectionString", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DisableCheckDeletedOutlookItemsCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "DisableCheckDeletedOutlookItems", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.raSearchAutoIndexDocFolders.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "SearchAutoIndexDocFolders", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.raSearchRemote.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "SearchRemote", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.SearchRemotePathTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ConfigBindingSource, "SearchRemotePath", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.IndexerAutoStartIntervalTrackBarControl.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ConfigBindingSource, "IndexerAutoStartInterval", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.NumericUpDown2.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.ConfigBindingSource, "AppointmentMonthsToIndex", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtEMailSupport.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ConfigBindingSource, "SupportMailAdresse", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        BindConfigMember(Me.txtVorwahlLand, "Text", "Telefon.VorwahlLand", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        BindConfigMember(Me.txtVorwahl, "Text", "Telefon.Vorwahl", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        BindConfigMember(Me.chkVorwahlKlammern, "Checked", "Telefon.Klammern", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        Me.chkUseOLDialingHelp.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "UseOutlookDialingHelp", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        BindConfigMember(Me.chkDeactivateNumberformating, "Checked", "Telefon.DeactivateNumberformating", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        Me.CheckBoxIgnoreUserNameInUserConfig.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "IgnoreUserNameInUserConfig", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxDisableUPTab.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "DisableUPTab", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.UseConversationTopicFilterCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "UseConversationTopicFilter", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxStartprotokoll.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "StartProtocol", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxSpellChecker.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "EnableSpellChecker", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxDisableEmailFlagStatus.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "DisableSetFlagStatusMail", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxDisableUpdateBtns.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "DisableUpdateButtons", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxShowMainWindowMinimizedOverride.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "ShowMainWindowMinimizedOverride", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxDeactivateActivityLock.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "DisableActivityLock", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxDisableExport.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "DisableDataExport", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxDeactivateMap.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "DisableMapControl", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxEnableMSRoamingSignatures.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "EnableMSRoamingSignatures", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxStatusMailWithNoIcons.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "StatusMailWithNoIcons", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextBoxSkriptFileName.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ConfigBindingSource, "AutoRunScriptFileName", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.NumericUpDownSkriptIntervall.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.ConfigBindingSource, "AutoRunScriptTimeMin", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.NumericUpDown3.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.ConfigBindingSource, "ActivityDueDateGreen", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.NumericUpDown4.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.ConfigBindingSource, "ActivityDueDateYellow", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBox4.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "ActivityDueDateBlockSaturdays", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBox5.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "ActivityDueDateBlockSundays", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBox6.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "ActivityDueDateBlockSickDays", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBox7.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "ActivityDueDateBlockHolidays", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBox8.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "ActivityDueDateBlockPublicHolidays", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBox9.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "ActivityDueDateBlockDaysOfAbsence", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBox12.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "ActivityDueDateBlockFullyBookedDays", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBox10.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "ActivityDueDateUsePercentage", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ConfigBindingSource, "Bundesland", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextBoxSigniusLizenz.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ConfigBindingSource, "SigniusAPIKey", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBox15.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "SigniusAPIUseDemoServer", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.AddPublicFoldersToFavoritesCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "AddPublicFoldersToFavorites", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtStammdaten.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ConfigBindingSource, "MasterDataPath", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        BindConfigMember(Me.txtDokumente, "Text", "Documents.RootPath", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        BindConfigMember(Me.txtVorlagen, "Text", "Documents.TemplatePath", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        BindConfigMember(Me.txtBetreff, "Text", "Documents.Betreff", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        BindConfigMember(Me.numUDBetreffIsPath, "Value", "Documents.SubjectIsPath", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        BindConfigMember(Me.numUDIndexIstFirma, "Value", "Documents.IndexIsFirma", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        BindConfigMember(Me.chkRefreshIndex, "Checked", "Documents.RefreshIndex", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        BindConfigMember(Me.chkLinux, "Checked", "Documents.Linux", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        BindConfigMember(Me.NumericUpDownOIContactIDisPath, "Value", "Documents.OIContactIDIsPath", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        BindConfigMember(Me.NumericUpDownOITaskIDisPath, "Value", "Documents.OITaskIDIsPath", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        BindConfigMember(Me.SharePointReplaceUndCheckBox1, "Checked", "Documents.SharePointReplaceUnd", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        BindConfigMember(Me.AllowSpaceInDocPathCheckBox, "Checked", "Documents.AllowSpaceInDocPath", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        BindConfigMember(Me.CheckBoxDocLenAutoCut, "Checked", "Documents.DocLenAutoCut", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        BindConfigMember(Me.ComboBox1, "Text", "Documents.DatumFormat", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        BindConfigMember(Me.MailSubjectStartWithSubjectCheckEdit, "Checked", "Documents.MailSubjectStartWithSubject", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        BindConfigMember(Me.MailSubjectIndexSplitterTextBox, "Text", "Documents.MailSubjectIndexSplitter", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        BindConfigMember(Me.DocSubjectShowDialogCheckEdit, "Checked", "Documents.DocSubjectShowDialog", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        BindConfigMember(Me.DocIndexShowDialogCheckEdit, "Checked", "Documents.DocIndexShowDialog", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        BindConfigMember(Me.DocNameShowDialogCheckEdit, "Checked", "Documents.DocNameShowDialog", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        Me.HideHistoryCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "HideHistory", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CanDeleteHistoryCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "CanDeleteHistory", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        BindConfigMember(Me.numUDDeferredDeliveryTime, "Value", "SendOptions.DeferredDeliveryTime", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        Me.DeleteMailCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "DeleteMail", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        BindConfigMember(Me.DeleteAfterSubmitCheckBox, "Checked", "SendOptions.DeleteAfterSubmit", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        Me.CheckBoxModifyEntryAllUsers.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "ModifyEntryAllUsers", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxSetInternViaDomain.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "SetInternViaDomain", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxCopyContactCategoriesToActivity.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "CopyContactCategoriesToActivity", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DisableSubjectAndIndexControlsAfterFirstEditingCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "DisableSubjectAndIndexControlsAfterFirstEditing", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CategoriesSplitterTextBox.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ConfigBindingSource, "CategoriesSplitter", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxDisableDeadlineDuedateBinding.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "DisableDeadlineDuedateBinding", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxAutoRefreshActivityContact.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "AutoRefreshActivityContact", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxDisableIndexValuesForFolgeVorgang.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "DisableIndexValuesForFolgeVorgang", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxDisableSubjectForFolgeVorgang.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "DisableSubjectForFolgeVorgang", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckEditDisableSubjectForMail.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "DisableSubjectForMail", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxEnableSetUPsInSendFolder.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "EnableSetUPsInSendFolder", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        BindConfigMember(Me.CheckBox1, "Checked", "SendOptions.SendOnlyContactADRChanges", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        BindConfigMember(Me.chkTerminVerteilerIntern, "Checked", "Termin.AddVerteilerIntern", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        BindConfigMember(Me.chkTerminVerteilerExtern, "Checked", "Termin.AddVerteilerExtern", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        BindConfigMember(Me.chkTerminEMailAP, "Checked", "Termin.AddEMail", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        BindConfigMember(Me.CheckBoxCopyActivityCategoriesToAppontment, "Checked", "Termin.CopyActivityCategoriesToAppontment", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        Me.CheckEditIgnoreSharedAppointmentFolders.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ConfigBindingSource, "IgnoreSharedAppointmentFolders", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        BindConfigMember(Me.chkTimerAuto, "Checked", "ElledexTime.TimerAuto", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        BindConfigMember(Me.CheckBoxZNInPerFolder, "Checked", "ElledexTime.UsePrivateCalender", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        BindConfigMember(Me.txtTerminImport, "Text", "Termin.TerminImportKategorie", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        Me.cboMailTemplates.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ConfigBindingSource, "Signature", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        BindConfigMember(Me.SalutionCeckBox, "Checked", "AdrFeld.SalutionCheck", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        BindConfigMember(Me.JobTitleCheckBox, "Checked", "AdrFeld.JobTitleCheck", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        BindConfigMember(Me.ProfessionCheckBox, "Checked", "AdrFeld.ProfessionCheck", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        BindConfigMember(Me.TitlePredicateCheckBox, "Checked", "AdrFeld.TitlePredicateCheck", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        BindConfigMember(Me.TitleAcademicCheckBox, "Checked", "AdrFeld.TitleAcademicCheck", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        BindConfigMember(Me.SuffixCheckBox, "Checked", "AdrFeld.SuffixCheck", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        BindConfigMember(Me.RadioGroupUPRefreshOptions, "EditValue", "UserPage.RefreshOption", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        Me.txtLizenzname.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ConfigBindingSource, "LizenzName", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtLizenzcode.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ConfigBindingSource, "LizenzCodeV13", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        BindConfigMember(Me.txtAdresse, "EditValue", "Outlook.Adresse.FolderPath", System.Windows.Forms.DataSourceUpdateMode.Never)
        BindConfigMember(Me.txtVorgang, "EditValue", "Outlook.Vorgang.FolderPath", System.Windows.Forms.DataSourceUpdateMode.Never)
        BindConfigMember(Me.txtTermin, "EditValue", "Outlook.Termin.FolderPath", System.Windows.Forms.DataSourceUpdateMode.Never)
        BindConfigMember(Me.FolderPathTextEdit, "EditValue", "Outlook.Root.FolderPath", System.Windows.Forms.DataSourceUpdateMode.Never)
        BindConfigMember(Me.txtFolderPathZN, "EditValue", "Outlook.TerminZN.FolderPath", System.Windows.Forms.DataSourceUpdateMode.Never)
        Me.OpenContactImageComboBoxEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ElledexPhoneConfigBindingSource, "OpenContact", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.OpenJournalImageComboBoxEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ElledexPhoneConfigBindingSource, "OpenJournal", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.ShowMonitorImageComboBoxEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ElledexPhoneConfigBindingSource, "ShowMonitor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.OpenEmailImageComboBoxEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ElledexPhoneConfigBindingSource, "OpenEmail", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.OpenOLTaskImageComboBoxEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ElledexPhoneConfigBindingSource, "OpenOLTask", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.OpenOIActivityImageComboBoxEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ElledexPhoneConfigBindingSource, "OpenOIActivity", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.IPPabxTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ElledexPhoneConfigBindingSource, "IPPabx", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.NebenstelleTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ElledexPhoneConfigBindingSource, "Nebenstelle", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.SearchNumberToRemoveTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ElledexPhoneConfigBindingSource, "SearchNumberToRemove", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextEdit2.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ElledexPhoneConfigBindingSource, "SQLServerName", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextEdit3.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ElledexPhoneConfigBindingSource, "SQLConnectionString", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DisableLyncStatesCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ElledexPhoneConfigBindingSource, "DisableLyncStates", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.JournalCategorieInTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ElledexPhoneConfigBindingSource, "JournalCategorieIn", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.JournalCategorieOutTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ElledexPhoneConfigBindingSource, "JournalCategorieOut", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckEditCreateJournal.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ElledexPhoneConfigBindingSource, "JournalCreate", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TKNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ElledexPhoneConfigBindingSource, "TKName", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.RecordingFolderButtonEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ElledexPhoneConfigBindingSource, "RecordingFolderPath", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckEdit2.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ElledexPhoneConfigBindingSource, "DisableRecordingStop", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.SpinEdit2.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ElledexPhoneConfigBindingSource, "DeleteRecordingsAfterXWeeks", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.SpinEdit3.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ElledexPhoneConfigBindingSource, "RecordingMonitorPegel", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.SpinEditNumbersLengthToSkipSignalized.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ElledexPhoneConfigBindingSource, "NumbersLengthToSkipSignalized", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckEdit4.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ElledexPhoneConfigBindingSource, "DisableAutoDialing", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckEdit5.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ElledexPhoneConfigBindingSource, "UserCanNOTEditTKSettings", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.AdditionalSignalizingTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ElledexPhoneConfigBindingSource, "TKNameSignalizing", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextEditNumberToAddDialing.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ElledexPhoneConfigBindingSource, "NumberToAddDialing", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.SpinEditInternNumberLength.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ElledexPhoneConfigBindingSource, "InternNumberLength", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckEditDisableCallList.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ElledexPhoneConfigBindingSource, "DisableCallList", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckEditDisableRecordingDeviceCheck.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ElledexPhoneConfigBindingSource, "DisableRecordingDeviceCheck", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckEditDisableCallList1.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ElledexPhoneConfigBindingSource, "DisableUserCanCloseIP", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtLizenzNameIP.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ElledexPhoneConfigBindingSource, "LizenzName", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtLizenzCodeIP.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ElledexPhoneConfigBindingSource, "LizenzCodeV7", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.JournalFolderFolderPathButtonEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ElledexPhoneConfigBindingSource, "JournalFolder", True, System.Windows.Forms.DataSourceUpdateMode.Never))
        Me.TextBoxSharepointClientID.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.SharepointConfigBindingSource, "ClientId", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        ' Elledex Phone: the editors in DataLayoutControl1 and their layout items
        Me.ItemForOpenContact.Control = Me.OpenContactImageComboBoxEdit
        Me.ItemForOpenContact.Text = "Kontakt öffnen"
        Me.ItemForShowMonitor.Control = Me.ShowMonitorImageComboBoxEdit
        Me.ItemForShowMonitor.Text = "Monitor anzeigen"
        Me.ItemForOpenEmail.Control = Me.OpenEmailImageComboBoxEdit
        Me.ItemForOpenEmail.Text = "E-Mail öffnen"
        Me.ItemForOpenOIActivity.Control = Me.OpenOIActivityImageComboBoxEdit
        Me.ItemForOpenOIActivity.Text = "Vorgang öffnen"
        Me.ItemForOpenOLTask.Control = Me.OpenOLTaskImageComboBoxEdit
        Me.ItemForOpenOLTask.Text = "Aufgabe öffnen"
        Me.ItemForOpenJournal.Control = Me.OpenJournalImageComboBoxEdit
        Me.ItemForOpenJournal.Text = "Journal öffnen"
        Me.TKNameLayoutControlItem.Control = Me.TKNameTextEdit
        Me.TKNameLayoutControlItem.Text = "Telefonanlage"
        Me.ItemForIPPabx.Control = Me.IPPabxTextEdit
        Me.ItemForIPPabx.Text = "IP der Telefonanlage"
        Me.ItemForNebenstelle.Control = Me.NebenstelleTextEdit
        Me.ItemForNebenstelle.Text = "Nebenstelle"
        Me.TKNameLayoutControlItem1.Control = Me.AdditionalSignalizingTextEdit
        Me.TKNameLayoutControlItem1.Text = "Zusätzliche Signalisierung"
        Me.ItemForSearchNumberToRemove.Control = Me.SearchNumberToRemoveTextEdit
        Me.ItemForSearchNumberToRemove.Text = "Zu entfernende Nummer"
        Me.ItemForSearchNumberToAddDialing.Control = Me.TextEditNumberToAddDialing
        Me.ItemForSearchNumberToAddDialing.Text = "Amtsholung"
        Me.ItemForNumbersLengthToSkipSignalized.Control = Me.SpinEditNumbersLengthToSkipSignalized
        Me.ItemForNumbersLengthToSkipSignalized.Text = "Länge zu überspringender Nummern"
        Me.ItemForInternNumberLength.Control = Me.SpinEditInternNumberLength
        Me.ItemForInternNumberLength.Text = "Länge interner Nummern"
        Me.ItemUserCanEdit1.Control = Me.CheckEdit5
        Me.ItemUserCanEdit1.Text = ""
        Me.ItemForJournalFolderFolderPath.Control = Me.JournalFolderFolderPathButtonEdit
        Me.ItemForJournalFolderFolderPath.Text = "Journalordner"
        Me.ItemCreateJournal.Control = Me.CheckEditCreateJournal
        Me.ItemCreateJournal.Text = ""
        Me.LayoutControlItem2.Control = Me.JournalCategorieInTextEdit
        Me.LayoutControlItem2.Text = "Kategorie eingehend"
        Me.LayoutControlItem3.Control = Me.JournalCategorieOutTextEdit
        Me.LayoutControlItem3.Text = "Kategorie ausgehend"
        Me.ItemForSQLServerName.Control = Me.TextEdit2
        Me.ItemForSQLServerName.Text = "SQL-Server"
        Me.ItemForSQLConnectionString.Control = Me.TextEdit3
        Me.ItemForSQLConnectionString.Text = "Verbindungszeichenfolge"
        Me.ItemForJournalFolderFolderPath1.Control = Me.RecordingFolderButtonEdit
        Me.ItemForJournalFolderFolderPath1.Text = "Aufnahmeordner"
        Me.ItemRecordingStop.Control = Me.CheckEdit2
        Me.ItemRecordingStop.Text = ""
        Me.ItemForNumbersLengthToSkipSignalized1.Control = Me.SpinEdit2
        Me.ItemForNumbersLengthToSkipSignalized1.Text = "Aufnahmen löschen nach (Wochen)"
        Me.ItemForNumbersLengthToSkipSignalized2.Control = Me.SpinEdit3
        Me.ItemForNumbersLengthToSkipSignalized2.Text = "Aufnahmepegel"
        Me.LayoutControlItemDisableRecordingDeviceCheck.Control = Me.CheckEditDisableRecordingDeviceCheck
        Me.LayoutControlItemDisableRecordingDeviceCheck.Text = ""
        Me.ItemForDisableLyncStates.Control = Me.DisableLyncStatesCheckEdit
        Me.ItemForDisableLyncStates.Text = ""
        Me.ItemForDisableLyncStates1.Control = Me.CheckEdit4
        Me.ItemForDisableLyncStates1.Text = ""
        Me.LayoutControlItemDisableCallList.Control = Me.CheckEditDisableCallList
        Me.LayoutControlItemDisableCallList.Text = ""
        Me.LayoutControlItemDisableCallList1.Control = Me.CheckEditDisableCallList1
        Me.LayoutControlItemDisableCallList1.Text = ""
        Me.LayoutControlItem1.Control = Me.CheckEditIPContactIndexTyp
        Me.LayoutControlItem1.Text = "Kontakte suchen in"
        Me.LayoutControlGroup1.Text = ""
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2, Me.LayoutControlGroup3, Me.LayoutControlGroup4, Me.LayoutControlGroup5, Me.LayoutControlGroup6, Me.LayoutControlGroup7, Me.LayoutControlGroup8})
        Me.LayoutControlGroup2.Text = "Anzeige bei Anrufen"
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForOpenContact, Me.ItemForShowMonitor, Me.ItemForOpenEmail, Me.ItemForOpenOIActivity, Me.ItemForOpenOLTask, Me.ItemForOpenJournal, Me.LayoutControlItem1})
        Me.LayoutControlGroup3.Text = "Telefonanlage"
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.TKNameLayoutControlItem, Me.ItemForIPPabx, Me.ItemForNebenstelle, Me.TKNameLayoutControlItem1, Me.LayoutControlGroup9})
        Me.LayoutControlGroup9.Text = "Nummern"
        Me.LayoutControlGroup9.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForSearchNumberToRemove, Me.ItemForSearchNumberToAddDialing, Me.ItemForNumbersLengthToSkipSignalized, Me.ItemForInternNumberLength, Me.ItemUserCanEdit1})
        Me.LayoutControlGroup4.Text = "Journal"
        Me.LayoutControlGroup4.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.autoGroupForJournal1, Me.ItemCreateJournal})
        Me.autoGroupForJournal1.Text = ""
        Me.autoGroupForJournal1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForJournalFolderFolderPath, Me.LayoutControlItem2, Me.LayoutControlItem3})
        Me.LayoutControlGroup5.Text = "SQL"
        Me.LayoutControlGroup5.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForSQLServerName, Me.ItemForSQLConnectionString})
        Me.LayoutControlGroup6.Text = "Aufnahme"
        Me.LayoutControlGroup6.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForJournalFolderFolderPath1, Me.ItemRecordingStop, Me.ItemForNumbersLengthToSkipSignalized1, Me.ItemForNumbersLengthToSkipSignalized2, Me.LayoutControlItemDisableRecordingDeviceCheck})
        Me.LayoutControlGroup7.Text = "Optionen"
        Me.LayoutControlGroup7.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForDisableLyncStates, Me.ItemForDisableLyncStates1, Me.LayoutControlItemDisableCallList, Me.LayoutControlItemDisableCallList1})
        Me.LayoutControlGroup8.Text = ""
        Me.LayoutControlGroup8.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem1, Me.EmptySpaceItem2, Me.EmptySpaceItem3})
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.TabCtrlElledexImort.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.pElledexImportContact, Me.pElledexImportTask, Me.pElledexImportSeminar})
        Me.TabCtrlElledexImort.Size = New System.Drawing.Size(900, 170)
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelControl1.Controls.Add(Me.GridControl1)
        Me.PanelControl1.Size = New System.Drawing.Size(900, 300)
        ' Places
        AddRows(Me.GroupBox8, {Me.RadioButtonRoamingFolder, Me.RadioButtonLocalFolder})
        AddRows(Me.GroupBox7, {Me.CheckEditAutoUpdate}, {Me.LabelControl7, Me.IntervallAutoUpdateComboBoxEdit}, {Me.Label8, Me.SpinEdit1})
        AddRows(Me.GroupBox1, {Me.LabelControl6, Me.SQLServerNameTextEdit}, {Me.SQLConnectionStringTextEdit, Me.SimpleButtonCheckConnection})
        AddRows(Me.GroupBoxOutlookEvents, {Me.DisableCheckDeletedOutlookItemsCheckEdit}, {Me.DisableAutoRefreshCheckEdit})
        AddRows(Me.GroupBox11, {Me.NumericUpDown2, Me.Label17})
        AddRows(Me.GroupBox5, {Me.raSearchAutoIndexDocFolders}, {Me.raSearchRemote}, {Me.raSearchDeactivate}, {Me.SearchRemotePathLabel, Me.SearchRemotePathTextEdit}, {Me.CheckEdit1, Me.IndexerAutoStartIntervalTrackBarControl}, {Me.GroupBox11})
        AddRows(Me.GroupBox4, {Me.lblEMailSupport, Me.txtEMailSupport})
        AddRows(Me.gpTelefon, {Me.lblLandVorwahl, Me.txtVorwahlLand}, {Me.lblVorwahl, Me.txtVorwahl}, {Me.chkVorwahlKlammern}, {Me.chkUseOLDialingHelp}, {Me.chkDeactivateNumberformating})
        AddRows(Me.gpSignature, {Me.raSignature}, {Me.raSignatureDelete}, {Me.cmdSignatureUpload})
        AddRows(Me.GroupBox2, {Me.CheckBoxIgnoreUserNameInUserConfig, Me.CheckBoxDisableUPTab}, {Me.UseConversationTopicFilterCheckBox, Me.CheckBoxStartprotokoll}, {Me.CheckBoxSpellChecker, Me.CheckBoxDisableEmailFlagStatus}, {Me.CheckBoxDisableUpdateBtns, Me.CheckBoxShowMainWindowMinimizedOverride}, {Me.CheckBoxDeactivateActivityLock, Me.CheckBoxDisableExport}, {Me.CheckBoxDeactivateMap, Me.CheckBoxEnableMSRoamingSignatures}, {Me.CheckBoxStatusMailWithNoIcons}, {Me.LabelAutoScript1, Me.TextBoxSkriptFileName, Me.LabelAutoScript2, Me.NumericUpDownSkriptIntervall})
        AddRows(Me.GroupBox12, {Me.TextEditFileImportFolders})
        AddRows(Me.GroupBoxActiivtyDueDate, {Me.Label21, Me.NumericUpDown3, Me.NumericUpDown4, Me.CheckBox10}, {Me.CheckBox4, Me.CheckBox5}, {Me.CheckBox6, Me.CheckBox7}, {Me.CheckBox9, Me.CheckBox12}, {Me.CheckBox8, Me.Label20, Me.TextBox1})
        AddRows(Me.GroupBox13, {Me.Label22, Me.TextBoxSigniusLizenz, Me.CheckBox15}, {Me.LinkLabel1}, {Me.LinkLabel2})
        AddRows(Me.pAllgemein, {Me.GroupBox8, Me.GroupBox7, Me.GroupBox4}, {Me.GroupBox1, Me.GroupBoxOutlookEvents}, {Me.GroupBox5, Me.gpTelefon, Me.gpSignature}, {Me.GroupBox2}, {Me.GroupBox12, Me.GroupBox13}, {Me.GroupBoxActiivtyDueDate})
        AddRows(Me.GroupBox3, {Me.cmdRoot, Me.FolderPathTextEdit}, {Me.cmdAdresse, Me.txtAdresse, Me.cmdAdresseWeiter}, {Me.cmdVorgang, Me.txtVorgang, Me.cmdVorgangWeitere}, {Me.cmdTermin, Me.txtTermin, Me.cmdTerminWeitere})
        AddRows(Me.gbPathOL, {Me.GroupBox3}, {Me.AddPublicFoldersToFavoritesCheckEdit})
        AddRows(Me.gpPathDS, {Me.cmdStammdaten, Me.txtStammdaten}, {Me.cmdDokumente, Me.txtDokumente}, {Me.cmdVorlagen, Me.txtVorlagen}, {Me.VorgangArrayDataGridView}, {Me.cmdDokumenteWeitere})
        AddRows(Me.pPath, {Me.lblPath}, {Me.gbPathOL}, {Me.gpPathDS})
        AddRows(Me.gpVorgangIndex, {Me.chkIndex1, Me.txtIndex1, Me.chkIndex1Check, Me.chkIndex1IsNotBlank}, {Me.chkIndex2, Me.txtIndex2, Me.chkIndex2Check, Me.chkIndex2IsNotBlank}, {Me.chkIndex3, Me.txtIndex3, Me.chkIndex3Check, Me.chkIndex3IsNotBlank}, {Me.chkIndex4, Me.txtIndex4, Me.chkIndex4Check, Me.chkIndex4IsNotBlank}, {Me.chkIndex5, Me.txtIndex5, Me.chkIndex5Check, Me.chkIndex5IsNotBlank}, {Me.chkIndex6, Me.txtIndex6, Me.chkIndex6Check, Me.chkIndex6IsNotBlank}, {Me.lblBetreff, Me.txtBetreff}, {Me.chkBetreffIsPath, Me.numUDBetreffIsPath}, {Me.chkIndexIstFirma, Me.numUDIndexIstFirma, Me.cboIndexIs}, {Me.chkIndexIstKategorie, Me.chkRefreshIndex, Me.chkLinux}, {Me.lblDocPath, Me.CheckBoxOIContactIDisPath, Me.NumericUpDownOIContactIDisPath}, {Me.Label14, Me.CheckBoxOITaskIDisPath, Me.NumericUpDownOITaskIDisPath}, {Me.SharePointReplaceUndCheckBox1, Me.AllowSpaceInDocPathCheckBox}, {Me.CheckBoxDocLenAutoCut, Me.LabelDocNameSubjectMaxLen, Me.NumericUpDownDocNameSubjectMaxLen})
        AddRows(Me.GroupControlFileName, {Me.CheckedListBoxControlFileParts, Me.SimpleButtonFilePartUp, Me.SimpleButtonFilePartDown}, {Me.LabelControl5, Me.ComboBox1})
        AddRows(Me.GroupControlMailSubjectIndex, {Me.CheckedListBoxControlMailSubjectIndex}, {Me.MailSubjectStartWithSubjectCheckEdit, Me.MailSubjectIndexSplitterTextBox})
        AddRows(Me.GroupControlDocumentCreationDialog, {Me.DocSubjectShowDialogCheckEdit}, {Me.DocIndexShowDialogCheckEdit}, {Me.DocNameShowDialogCheckEdit})
        AddRows(Me.GroupControlHistory, {Me.HideHistoryCheckEdit}, {Me.CanDeleteHistoryCheckEdit})
        AddRows(Me.GroupBox10, {Me.Label10, Me.cboSendOptionsContact}, {Me.CheckBox1, Me.NumericUpDown1})
        AddRows(Me.gpVorgangControl, {Me.chkVorgangZustaendig, Me.chkErledigtNotiz}, {Me.chkEMailAnrede, Me.cboSendOptions}, {Me.lblDeferredDeliveryTime, Me.numUDDeferredDeliveryTime}, {Me.DeleteMailCheckBox, Me.DeleteAfterSubmitCheckBox}, {Me.CheckBoxModifyEntryAllUsers, Me.CheckBoxSetInternViaDomain}, {Me.CheckBoxCopyContactCategoriesToActivity, Me.DisableSubjectAndIndexControlsAfterFirstEditingCheckBox}, {Me.Label11, Me.CategoriesSplitterTextBox}, {Me.CheckBoxDisableDeadlineDuedateBinding, Me.CheckBoxAutoRefreshActivityContact}, {Me.CheckBoxDisableIndexValuesForFolgeVorgang, Me.CheckBoxDisableSubjectForFolgeVorgang}, {Me.CheckEditDisableSubjectForMail, Me.CheckBoxEnableSetUPsInSendFolder}, {Me.Label13, Me.TextEdit1, Me.CheckBox2}, {Me.GroupBox10})
        AddRows(Me.pVorgang, {Me.lblVorgang}, {Me.gpVorgangIndex, Me.gpVorgangControl}, {Me.GroupControlFileName, Me.GroupControlMailSubjectIndex}, {Me.GroupControlDocumentCreationDialog, Me.GroupControlHistory}, {Me.LabelEMailSaveFormat, Me.CboDecryptedEMailSaveOptions}, {Me.lblPdfConvertDocType, Me.cboPdfConvertDocType, Me.Label12})
        AddRows(Me.gpTermin, {Me.RaTerminZentral, Me.raTerminLokal})
        AddRows(Me.gpTerminVerteiler, {Me.chkTerminVerteilerIntern}, {Me.chkTerminVerteilerExtern}, {Me.chkTerminEMailAP})
        AddRows(Me.GroupBoxZNs, {Me.cmdTerminZN, Me.txtFolderPathZN}, {Me.CheckBoxZNInPerFolder})
        AddRows(Me.gpModZeitnachweis, {Me.lblElledexTimeStandard, Me.cboElledexTimeStandard}, {Me.chkTimerAuto}, {Me.GroupBoxZNs})
        AddRows(Me.gpTerminImport, {Me.Label1, Me.txtTerminImport})
        AddRows(Me.pTermin, {Me.lblTermin}, {Me.gpTermin, Me.gpTerminVerteiler}, {Me.CheckBoxCopyActivityCategoriesToAppontment}, {Me.CheckEditIgnoreSharedAppointmentFolders}, {Me.gpModZeitnachweis, Me.gpTerminImport})
        AddRows(Me.gpAdresse, {Me.chkAdrFeld1, Me.txtAdrFeld1, Me.chkAdrFeld1Check}, {Me.chkAdrFeld2, Me.txtAdrFeld2, Me.chkAdrFeld2Check}, {Me.chkAdrFeld3, Me.txtAdrFeld3, Me.chkAdrFeld3Check}, {Me.chkAdrFeld4, Me.txtAdrFeld4, Me.chkAdrFeld4Check}, {Me.chkAdrFeld5, Me.txtAdrFeld5, Me.chkAdrFeld5Check}, {Me.chkAdrFeld6, Me.txtAdrFeld6, Me.chkAdrFeld6Check}, {Me.chkAdrFeld7, Me.txtAdrFeld7, Me.chkAdrFeld7Check}, {Me.chkAdrFeld8, Me.txtAdrFeld8, Me.chkAdrFeld8Check}, {Me.chkAdrUser1, Me.txtAdrUser1}, {Me.chkAdrUser2, Me.txtAdrUser2}, {Me.chkAdrUser3, Me.txtAdrUser3}, {Me.chkAdrUser4, Me.txtAdrUser4})
        AddRows(Me.GroupBox6, {Me.Label2, Me.SalutionCeckBox}, {Me.Label3, Me.JobTitleCheckBox}, {Me.Label4, Me.ProfessionCheckBox}, {Me.Label5, Me.TitlePredicateCheckBox}, {Me.Label6, Me.TitleAcademicCheckBox}, {Me.Label7, Me.SuffixCheckBox})
        AddRows(Me.GroupBox9, {Me.RadioButtonFirstEMailAdress}, {Me.RadioButtonAllEMailAdresses})
        AddRows(Me.pAdresse, {Me.lblAdresse}, {Me.lblSignature, Me.cboMailTemplates}, {Me.gpAdresse, Me.GroupBox6, Me.GroupBox9})
        AddRows(Me.gbUPs, {Me.lblName, Me.txtUP}, {Me.lblTyp, Me.cboTyp, Me.chkMultiline}, {Me.lblCaption, Me.txtUPCaption}, {Me.txtUPCBOValues}, {Me.cmdAdd, Me.cmdRemove, Me.cmdUp, Me.cmdDown, Me.cmdVorschau}, {Me.lstUP}, {Me.RadioGroupUPRefreshOptions})
        AddRows(Me.pUserPage, {Me.lblUserPage}, {Me.lblUPBeschreibung}, {Me.gbUPs})
        AddRows(Me.gpcProfileOption, {Me.lblProfile, Me.cboProfile, Me.cmdNewProfile, Me.cmdCopyProfile, Me.cmdSaveSpeichern, Me.cmdDeleteProfile}, {Me.SimpleButtonAddAutoResponse})
        AddRows(Me.gpcFormMailOption, {Me.lblSeperator, Me.cboSeperator, Me.lblBetreffFormMail, Me.txtSubjectFormMail, Me.cmdReadFormMail}, {Me.LabelControl4, Me.txtDeletedItemsFolderPath, Me.cmdDeletedItemsFolderPath}, {Me.LabelControlRunAutom, Me.RunAutomaticUserCheckedComboBoxEdit, Me.cmdRefreshOLProperties})
        AddRows(Me.pElledexImportContact, {Me.chkCreateContact}, {Me.lblOLFolderContact, Me.cboOLFolderContact}, {Me.LabelControl1, Me.RadioGroupAskRefreshContact})
        AddRows(Me.pElledexImportTask, {Me.chkCreateTask, Me.chkAddFormMailToTask}, {Me.lblOLFolderTask, Me.cboOLFolderTask}, {Me.LabelControl3, Me.cboSubjectImport}, {Me.LabelControl2})
        AddRows(Me.pElledexImportSeminar, {Me.chkCreateTaskSeminar}, {Me.lblElledexImportSubjectSeminar, Me.txtElledexImportSubjectSeminar})
        AddRows(Me.pElledexImport, {Me.gpcProfileOption}, {Me.gpcFormMailOption}, {Me.TabCtrlElledexImort}, {Me.PanelControl1})
        AddRows(Me.DataLayoutControl1, {Me.TKNameTextEdit, Me.IPPabxTextEdit, Me.NebenstelleTextEdit, Me.AdditionalSignalizingTextEdit}, {Me.SearchNumberToRemoveTextEdit, Me.TextEditNumberToAddDialing, Me.SpinEditNumbersLengthToSkipSignalized, Me.SpinEditInternNumberLength}, {Me.OpenContactImageComboBoxEdit, Me.ShowMonitorImageComboBoxEdit, Me.OpenEmailImageComboBoxEdit}, {Me.OpenOIActivityImageComboBoxEdit, Me.OpenOLTaskImageComboBoxEdit, Me.OpenJournalImageComboBoxEdit}, {Me.CheckEditIPContactIndexTyp, Me.CheckEdit5}, {Me.JournalFolderFolderPathButtonEdit, Me.JournalCategorieInTextEdit, Me.JournalCategorieOutTextEdit, Me.CheckEditCreateJournal}, {Me.TextEdit2, Me.TextEdit3}, {Me.RecordingFolderButtonEdit, Me.SpinEdit2, Me.SpinEdit3, Me.CheckEdit2}, {Me.DisableLyncStatesCheckEdit, Me.CheckEdit4, Me.CheckEditDisableCallList}, {Me.CheckEditDisableRecordingDeviceCheck, Me.CheckEditDisableCallList1})
        AddRows(Me.GroupControl2, {Me.DataLayoutControl1})
        AddRows(Me.GroupControl1, {Me.PictureBox2, Me.Label15, Me.Label16}, {Me.txtLizenzNameIP, Me.txtLizenzCodeIP})
        AddRows(Me.pPhone, {Me.GroupControl1}, {Me.GroupControl2})
        AddRows(Me.SharePoint, {Me.Label18, Me.TextBoxSharepointClientID}, {Me.SimpleButtonShowSharepointHelp, Me.SimpleButtonShowSharepointOnlineSettings})
        AddRows(Me.pSharepoint, {Me.LabelSharepoint}, {Me.DataGridViewSharepointConfigs}, {Me.SharePoint})
        AddRows(Me.GroupControlLicence, {Me.LicenceInfoControl1})
        AddRows(Me.pLizenz, {Me.PictureBox1, Me.lblTradeMark}, {Me.lblLizenzname, Me.txtLizenzname}, {Me.lblLizenzcode, Me.txtLizenzcode}, {Me.GroupControlLicence})
        Me.pAllgemein.AutoScroll = True
        Me.pPath.AutoScroll = True
        Me.pVorgang.AutoScroll = True
        Me.pTermin.AutoScroll = True
        Me.pAdresse.AutoScroll = True
        Me.pUserPage.AutoScroll = True
        Me.pElledexImport.AutoScroll = True
        Me.pPhone.AutoScroll = True
        Me.pSharepoint.AutoScroll = True
        Me.pLizenz.AutoScroll = True
        Me.TabCtrl.TabPages.AddRange(New System.Windows.Forms.TabPage() {Me.pAllgemein, Me.pPath, Me.pVorgang, Me.pTermin, Me.pAdresse, Me.pUserPage, Me.pElledexImport, Me.pPhone, Me.pSharepoint, Me.pLizenz})
        Me.TabCtrl.Dock = System.Windows.Forms.DockStyle.Fill
        ' Menu
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SpeichernToolStripMenuItem, Me.ToolStripSeparator1, Me.AufrufStammdatenToolStripMenuItem, Me.GlobalesKonfigurationsverzeichnisÖffnenToolStripMenuItem, Me.ToolStripSeparator2, Me.BeendenToolStripMenuItem})
        Me.FormulareEntwerfenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KontaktToolStripMenuItem, Me.VorgangToolStripMenuItem})
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FormulareEntwerfenToolStripMenuItem, Me.ReportdateienErsetzenToolStripMenuItem, Me.VorgangsZuständigkeitEinesUsersÄndernToolStripMenuItem, Me.DokumentenpfadÄndernToolStripMenuItem, Me.ToolStripSeparator3, Me.AufUpdatesPrüfenToolStripMenuItem, Me.ToolStripSeparator4})
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.ToolsToolStripMenuItem})
        Me.MenuStrip1.Name = "MenuStrip1"
        ' Form
        Me.Controls.Add(Me.TabCtrl)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.ClientSize = New System.Drawing.Size(1000, 720)
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Outlook AlroNex"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    ''' <summary>
    ''' Places the controls of each row side by side and the rows one below the other, and sizes a
    ''' group to hold them.
    ''' </summary>
    Private Shared Sub AddRows(parent As Control, ParamArray rows As Control()())
        Dim y As Integer = If(TypeOf parent Is GroupBox OrElse TypeOf parent Is DevExpress.XtraEditors.GroupControl, 22, 8)
        Dim width As Integer = 0
        For Each row In rows
            Dim x As Integer = 8, height As Integer = 0
            For Each c In row
                c.Location = New Point(x, y)
                parent.Controls.Add(c)
                x += c.Width + 6
                height = Math.Max(height, c.Height)
            Next
            width = Math.Max(width, x)
            y += height + 6
        Next
        If Not TypeOf parent Is TabPage AndAlso Not TypeOf parent Is DevExpress.XtraTab.XtraTabPage Then parent.Size = New Size(width + 4, y + 4)
    End Sub

End Class
