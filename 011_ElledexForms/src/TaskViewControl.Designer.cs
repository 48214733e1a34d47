namespace Elledex.Forms
{
public partial class TaskViewControl : DevExpress.XtraEditors.XtraUserControl
{
    [System.Diagnostics.DebuggerStepThrough()]
    private void InitializeComponent()
    {
        this.components = new System.ComponentModel.Container();
        this.TaskGridControl = new DevExpress.XtraGrid.GridControl();
        this.EmptyTaskXpCollection = new DevExpress.Xpo.XPCollection(this.components);
        this.UnitOfWork1 = new DevExpress.Xpo.UnitOfWork(this.components);
        this.TaskGridView = new DevExpress.XtraGrid.Views.Grid.GridView();
        this.colOid = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colAdrFeld1 = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colAdrFeld2 = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colAdrFeld3 = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colAdrFeld4 = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colAdrFeld5 = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colAdrFeld6 = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colAdrFeld7 = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colAdrFeld8 = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colIndex1 = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colIndex2 = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colIndex3 = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colIndex4 = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colIndex5 = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colIndex6 = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colEntryID = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colOICompanyID = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colOIContactID = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colOIContactIDs = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colFolderName = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colFolderPath = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colCustomerID = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colOICreator = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colOIChangedBy = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colBirthday = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colCreationTime = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colLastModificationTime = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colOICreationTime = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colOIChangedTime = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colTitle = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colTitleAcademic = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colTitlePredicate = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colFirstName = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colLastName = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colCompanyName = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colFullName = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colNickname = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colSelectedMailingAddress = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colMailingAddressCity = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colMailingAddressCountry = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colMailingAddressPostalCode = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colMailingAddressPostOfficeBox = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colMailingAddressState = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colMailingAddressStreet = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colCompanyNameTotal = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colCompanyNameTotal2 = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colCompanyNameTotal3 = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colLetterTitle = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colLetterTitle2 = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colLetterTitle3 = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colLetterClose = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colLetterClose2 = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colLetterClose3 = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colEmail1Address = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colEmail2Address = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colEmail3Address = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colBusiness2TelephoneNumber = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colBusinessFaxNumber = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colBusinessTelephoneNumber = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colHomeTelephoneNumber = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colMobileTelephoneNumber = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colUser1 = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colUser2 = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colUser3 = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colUser4 = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colCategories = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colConversationTopic = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colDepartment = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colFileAs = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colJobTitle = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colOfficeLocation = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colVorgangZustaendig = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colWebPage = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colHobby = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colOITaskID = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colVorgangID = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colEventID = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colEventOid = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colDueDate = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colStartDate = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colReminderTime = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colDateCompleted = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colLastDateAppointment = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colLastDateDocument = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colLastDatePhoneCall = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colDeadline = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colVerteilerInternString = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colVerteilerCategories = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colVerteilerCompanyNames = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colVerteilerNames = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colVerteilerContactIDs = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colVerteilerEmailAddresses = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colVerteilerFileAs = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colImportance = new DevExpress.XtraGrid.Columns.GridColumn();
        this.RepositoryItemImageComboBoxImportance = new DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox();
        this.SvgImageCollectionImportanceAndStatus = new DevExpress.Utils.SvgImageCollection(this.components);
        this.colStatus = new DevExpress.XtraGrid.Columns.GridColumn();
        this.RepositoryItemImageComboBoxOutlookStatus = new DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox();
        this.colOIStatus = new DevExpress.XtraGrid.Columns.GridColumn();
        this.RepositoryItemImageComboBoxStatus = new DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox();
        this.colSubject = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colIsConferenceMaster = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colSeminarBeginn = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colSeminarBezahlt = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colSeminarDatum = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colSeminarDauer = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colSeminarEnde = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colSeminarGebuehr = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colSeminarKurzBeschr = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colSeminarName = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colSeminarNotiz = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colSeminarNr = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colSeminarOrt = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colSeminarRechnungBezahltAm = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colSeminarRechnungFaellig = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colSeminarRechnungsdatum = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colSeminarStornoBis = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colSeminarStornoGebuehr = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colSeminarTeilgenommen = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colSeminarTeilnehmerliste = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colSeminarTrainer = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colSeminarZugesagt = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colSeminarZugesagtAm = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colMailMergeType = new DevExpress.XtraGrid.Columns.GridColumn();
        this.TaskXpInstantFeedbackSource = new DevExpress.Xpo.XPInstantFeedbackSource(this.components);
        this.ContainerFixComponent1 = new Elledex.VisualStudioHelper.ContainerFixComponent(this.components);
        this.IndexerConnector1 = new IndexerConnector(this.components);
        this.RxGridViewHelperComponent1 = new RxGridViewHelperComponent(this.components);
        ((System.ComponentModel.ISupportInitialize)this.TaskGridControl).BeginInit();
        ((System.ComponentModel.ISupportInitialize)this.EmptyTaskXpCollection).BeginInit();
        ((System.ComponentModel.ISupportInitialize)this.UnitOfWork1).BeginInit();
        ((System.ComponentModel.ISupportInitialize)this.TaskGridView).BeginInit();
        ((System.ComponentModel.ISupportInitialize)this.RepositoryItemImageComboBoxImportance).BeginInit();
        ((System.ComponentModel.ISupportInitialize)this.SvgImageCollectionImportanceAndStatus).BeginInit();
        ((System.ComponentModel.ISupportInitialize)this.RepositoryItemImageComboBoxOutlookStatus).BeginInit();
        ((System.ComponentModel.ISupportInitialize)this.RepositoryItemImageComboBoxStatus).BeginInit();
        this.SuspendLayout();
        // 
        // TaskGridControl
        // 
        {
            this.TaskGridControl.DataSource = this.EmptyTaskXpCollection;
            this.TaskGridControl.Dock = System.Windows.Forms.DockStyle.Fill;
            // 
            // TaskGridControl.EmbeddedNavigator
            // 
            this.TaskGridControl.EmbeddedNavigator.Margin = new System.Windows.Forms.Padding(2);
            this.TaskGridControl.Location = new System.Drawing.Point(0, 0);
            this.TaskGridControl.MainView = this.TaskGridView;
            this.TaskGridControl.Margin = new System.Windows.Forms.Padding(2);
            this.TaskGridControl.Name = "TaskGridControl";
            this.TaskGridControl.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
                this.RepositoryItemImageComboBoxStatus,
                this.RepositoryItemImageComboBoxOutlookStatus,
                this.RepositoryItemImageComboBoxImportance
            });
            this.TaskGridControl.Size = new System.Drawing.Size(665, 352);
            this.TaskGridControl.TabIndex = 0;
            this.TaskGridControl.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] { this.TaskGridView });
        }
        // 
        // EmptyTaskXpCollection
        // 
        this.EmptyTaskXpCollection.CriteriaString = "[Oid] = 0";
        this.EmptyTaskXpCollection.LoadingEnabled = false;
        this.EmptyTaskXpCollection.ObjectType = typeof(Core.Items.XPOActivity);
        this.EmptyTaskXpCollection.Session = this.UnitOfWork1;
        // 
        // TaskGridView
        // 
        {
            this.TaskGridView.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
                this.colOid,
                this.colAdrFeld1,
                this.colAdrFeld2,
                this.colAdrFeld3,
                this.colAdrFeld4,
                this.colAdrFeld5,
                this.colAdrFeld6,
                this.colAdrFeld7,
                this.colAdrFeld8,
                this.colIndex1,
                this.colIndex2,
                this.colIndex3,
                this.colIndex4,
                this.colIndex5,
                this.colIndex6,
                this.colEntryID,
                this.colOICompanyID,
                this.colOIContactID,
                this.colOIContactIDs,
                this.colFolderName,
                this.colFolderPath,
                this.colCustomerID,
                this.colOICreator,
                this.colOIChangedBy,
                this.colBirthday,
                this.colCreationTime,
                this.colLastModificationTime,
                this.colOICreationTime,
                this.colOIChangedTime,
                this.colTitle,
                this.colTitleAcademic,
                this.colTitlePredicate,
                this.colFirstName,
                this.colLastName,
                this.colCompanyName,
                this.colFullName,
                this.colNickname,
                this.colSelectedMailingAddress,
                this.colMailingAddressCity,
                this.colMailingAddressCountry,
                this.colMailingAddressPostalCode,
                this.colMailingAddressPostOfficeBox,
                this.colMailingAddressState,
                this.colMailingAddressStreet,
                this.colCompanyNameTotal,
                this.colCompanyNameTotal2,
                this.colCompanyNameTotal3,
                this.colLetterTitle,
                this.colLetterTitle2,
                this.colLetterTitle3,
                this.colLetterClose,
                this.colLetterClose2,
                this.colLetterClose3,
                this.colEmail1Address,
                this.colEmail2Address,
                this.colEmail3Address,
                this.colBusiness2TelephoneNumber,
                this.colBusinessFaxNumber,
                this.colBusinessTelephoneNumber,
                this.colHomeTelephoneNumber,
                this.colMobileTelephoneNumber,
                this.colUser1,
                this.colUser2,
                this.colUser3,
                this.colUser4,
                this.colCategories,
                this.colConversationTopic,
                this.colDepartment,
                this.colFileAs,
                this.colJobTitle,
                this.colOfficeLocation,
                this.colVorgangZustaendig,
                this.colWebPage,
                this.colHobby,
                this.colOITaskID,
                this.colVorgangID,
                this.colEventID,
                this.colEventOid,
                this.colDueDate,
                this.colStartDate,
                this.colReminderTime,
                this.colDateCompleted,
                this.colLastDateAppointment,
                this.colLastDateDocument,
                this.colLastDatePhoneCall,
                this.colDeadline,
                this.colVerteilerInternString,
                this.colVerteilerCategories,
                this.colVerteilerCompanyNames,
                this.colVerteilerNames,
                this.colVerteilerContactIDs,
                this.colVerteilerEmailAddresses,
                this.colVerteilerFileAs,
                this.colImportance,
                this.colStatus,
                this.colOIStatus,
                this.colSubject,
                this.colIsConferenceMaster,
                this.colSeminarBeginn,
                this.colSeminarBezahlt,
                this.colSeminarDatum,
                this.colSeminarDauer,
                this.colSeminarEnde,
                this.colSeminarGebuehr,
                this.colSeminarKurzBeschr,
                this.colSeminarName,
                this.colSeminarNotiz,
                this.colSeminarNr,
                this.colSeminarOrt,
                this.colSeminarRechnungBezahltAm,
                this.colSeminarRechnungFaellig,
                this.colSeminarRechnungsdatum,
                this.colSeminarStornoBis,
                this.colSeminarStornoGebuehr,
                this.colSeminarTeilgenommen,
                this.colSeminarTeilnehmerliste,
                this.colSeminarTrainer,
                this.colSeminarZugesagt,
                this.colSeminarZugesagtAm,
                this.colMailMergeType
            });
            this.TaskGridView.GridControl = this.TaskGridControl;
            this.TaskGridView.Images = this.SvgImageCollectionImportanceAndStatus;
            this.TaskGridView.Name = "TaskGridView";
            this.TaskGridView.OptionsBehavior.Editable = false;
            this.TaskGridView.OptionsCustomization.CustomizationFormSearchBoxVisible = true;
            this.TaskGridView.OptionsCustomization.CustomizationFormSnapMode = DevExpress.Utils.Controls.SnapMode.All;
            this.TaskGridView.OptionsDetail.EnableMasterViewMode = false;
            this.TaskGridView.OptionsFilter.DefaultFilterEditorView = DevExpress.XtraEditors.FilterEditorViewMode.VisualAndText;
            this.TaskGridView.OptionsFilter.UseNewCustomFilterDialog = true;
            this.TaskGridView.OptionsFind.ShowFindButton = false;
            {
                var optionsView = @TaskGridView.OptionsView;
                optionsView.BestFitMaxRowCount = 10;
                optionsView.ColumnAutoWidth = false;
                optionsView.EnableAppearanceEvenRow = true;
                optionsView.ShowAutoFilterRow = true;
                optionsView.ShowGroupPanel = false;
            }
            this.TaskGridView.SortInfo.AddRange(new DevExpress.XtraGrid.Columns.GridColumnSortInfo[] { new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.colDueDate, DevExpress.Data.ColumnSortOrder.Descending) });
        }
        // 
        // colOid
        // 
        this.colOid.FieldName = "Oid";
        this.colOid.Name = "colOid";
        // 
        // colAdrFeld1
        // 
        this.colAdrFeld1.FieldName = "AdrFeld1";
        this.colAdrFeld1.Name = "colAdrFeld1";
        // 
        // colAdrFeld2
        // 
        this.colAdrFeld2.FieldName = "AdrFeld2";
        this.colAdrFeld2.Name = "colAdrFeld2";
        // 
        // colAdrFeld3
        // 
        this.colAdrFeld3.FieldName = "AdrFeld3";
        this.colAdrFeld3.Name = "colAdrFeld3";
        // 
        // colAdrFeld4
        // 
        this.colAdrFeld4.FieldName = "AdrFeld4";
        this.colAdrFeld4.Name = "colAdrFeld4";
        // 
        // colAdrFeld5
        // 
        this.colAdrFeld5.FieldName = "AdrFeld5";
        this.colAdrFeld5.Name = "colAdrFeld5";
        // 
        // colAdrFeld6
        // 
        this.colAdrFeld6.FieldName = "AdrFeld6";
        this.colAdrFeld6.Name = "colAdrFeld6";
        // 
        // colAdrFeld7
        // 
        this.colAdrFeld7.FieldName = "AdrFeld7";
        this.colAdrFeld7.Name = "colAdrFeld7";
        // 
        // colAdrFeld8
        // 
        this.colAdrFeld8.FieldName = "AdrFeld8";
        this.colAdrFeld8.Name = "colAdrFeld8";
        // 
        // colIndex1
        // 
        this.colIndex1.FieldName = "Index1";
        this.colIndex1.Name = "colIndex1";
        this.colIndex1.Visible = true;
        this.colIndex1.VisibleIndex = 7;
        this.colIndex1.Width = 80;
        // 
        // colIndex2
        // 
        this.colIndex2.FieldName = "Index2";
        this.colIndex2.Name = "colIndex2";
        this.colIndex2.Visible = true;
        this.colIndex2.VisibleIndex = 8;
        this.colIndex2.Width = 80;
        // 
        // colIndex3
        // 
        this.colIndex3.FieldName = "Index3";
        this.colIndex3.Name = "colIndex3";
        this.colIndex3.Visible = true;
        this.colIndex3.VisibleIndex = 9;
        this.colIndex3.Width = 80;
        // 
        // colIndex4
        // 
        this.colIndex4.FieldName = "Index4";
        this.colIndex4.Name = "colIndex4";
        // 
        // colIndex5
        // 
        this.colIndex5.FieldName = "Index5";
        this.colIndex5.Name = "colIndex5";
        // 
        // colIndex6
        // 
        this.colIndex6.FieldName = "Index6";
        this.colIndex6.Name = "colIndex6";
        // 
        // colEntryID
        // 
        this.colEntryID.FieldName = "EntryID";
        this.colEntryID.Name = "colEntryID";
        // 
        // colOICompanyID
        // 
        this.colOICompanyID.FieldName = "OICompanyID";
        this.colOICompanyID.Name = "colOICompanyID";
        // 
        // colOIContactID
        // 
        this.colOIContactID.FieldName = "OIContactID";
        this.colOIContactID.Name = "colOIContactID";
        // 
        // colOIContactIDs
        // 
        this.colOIContactIDs.FieldName = "OIContactIDs";
        this.colOIContactIDs.Name = "colOIContactIDs";
        // 
        // colFolderName
        // 
        this.colFolderName.FieldName = "FolderName";
        this.colFolderName.Name = "colFolderName";
        // 
        // colFolderPath
        // 
        this.colFolderPath.FieldName = "FolderPath";
        this.colFolderPath.Name = "colFolderPath";
        // 
        // colCustomerID
        // 
        this.colCustomerID.FieldName = "CustomerID";
        this.colCustomerID.Name = "colCustomerID";
        // 
        // colOICreator
        // 
        this.colOICreator.FieldName = "OICreator";
        this.colOICreator.Name = "colOICreator";
        // 
        // colOIChangedBy
        // 
        this.colOIChangedBy.FieldName = "OIChangedBy";
        this.colOIChangedBy.Name = "colOIChangedBy";
        // 
        // colBirthday
        // 
        this.colBirthday.FieldName = "Birthday";
        this.colBirthday.Name = "colBirthday";
        // 
        // colCreationTime
        // 
        this.colCreationTime.FieldName = "CreationTime";
        this.colCreationTime.Name = "colCreationTime";
        // 
        // colLastModificationTime
        // 
        this.colLastModificationTime.FieldName = "LastModificationTime";
        this.colLastModificationTime.Name = "colLastModificationTime";
        // 
        // colOICreationTime
        // 
        this.colOICreationTime.FieldName = "OICreationTime";
        this.colOICreationTime.Name = "colOICreationTime";
        // 
        // colOIChangedTime
        // 
        this.colOIChangedTime.FieldName = "OIChangedTime";
        this.colOIChangedTime.Name = "colOIChangedTime";
        // 
        // colTitle
        // 
        this.colTitle.FieldName = "Title";
        this.colTitle.Name = "colTitle";
        // 
        // colTitleAcademic
        // 
        this.colTitleAcademic.FieldName = "TitleAcademic";
        this.colTitleAcademic.Name = "colTitleAcademic";
        // 
        // colTitlePredicate
        // 
        this.colTitlePredicate.FieldName = "TitlePredicate";
        this.colTitlePredicate.Name = "colTitlePredicate";
        // 
        // colFirstName
        // 
        this.colFirstName.FieldName = "FirstName";
        this.colFirstName.Name = "colFirstName";
        // 
        // colLastName
        // 
        this.colLastName.FieldName = "LastName";
        this.colLastName.Name = "colLastName";
        this.colLastName.Visible = true;
        this.colLastName.VisibleIndex = 2;
        this.colLastName.Width = 100;
        // 
        // colCompanyName
        // 
        this.colCompanyName.FieldName = "CompanyName";
        this.colCompanyName.Name = "colCompanyName";
        this.colCompanyName.Visible = true;
        this.colCompanyName.VisibleIndex = 1;
        this.colCompanyName.Width = 125;
        // 
        // colFullName
        // 
        this.colFullName.FieldName = "FullName";
        this.colFullName.Name = "colFullName";
        // 
        // colNickname
        // 
        this.colNickname.FieldName = "Nickname";
        this.colNickname.Name = "colNickname";
        // 
        // colSelectedMailingAddress
        // 
        this.colSelectedMailingAddress.FieldName = "SelectedMailingAddress";
        this.colSelectedMailingAddress.Name = "colSelectedMailingAddress";
        // 
        // colMailingAddressCity
        // 
        this.colMailingAddressCity.FieldName = "MailingAddressCity";
        this.colMailingAddressCity.Name = "colMailingAddressCity";
        // 
        // colMailingAddressCountry
        // 
        this.colMailingAddressCountry.FieldName = "MailingAddressCountry";
        this.colMailingAddressCountry.Name = "colMailingAddressCountry";
        // 
        // colMailingAddressPostalCode
        // 
        this.colMailingAddressPostalCode.FieldName = "MailingAddressPostalCode";
        this.colMailingAddressPostalCode.Name = "colMailingAddressPostalCode";
        // 
        // colMailingAddressPostOfficeBox
        // 
        this.colMailingAddressPostOfficeBox.FieldName = "MailingAddressPostOfficeBox";
        this.colMailingAddressPostOfficeBox.Name = "colMailingAddressPostOfficeBox";
        // 
        // colMailingAddressState
        // 
        this.colMailingAddressState.FieldName = "MailingAddressState";
        this.colMailingAddressState.Name = "colMailingAddressState";
        // 
        // colMailingAddressStreet
        // 
        this.colMailingAddressStreet.FieldName = "MailingAddressStreet";
        this.colMailingAddressStreet.Name = "colMailingAddressStreet";
        // 
        // colCompanyNameTotal
        // 
        this.colCompanyNameTotal.FieldName = "CompanyNameTotal";
        this.colCompanyNameTotal.Name = "colCompanyNameTotal";
        // 
        // colCompanyNameTotal2
        // 
        this.colCompanyNameTotal2.FieldName = "CompanyNameTotal2";
        this.colCompanyNameTotal2.Name = "colCompanyNameTotal2";
        // 
        // colCompanyNameTotal3
        // 
        this.colCompanyNameTotal3.FieldName = "CompanyNameTotal3";
        this.colCompanyNameTotal3.Name = "colCompanyNameTotal3";
        // 
        // colLetterTitle
        // 
        this.colLetterTitle.FieldName = "LetterTitle";
        this.colLetterTitle.Name = "colLetterTitle";
        // 
        // colLetterTitle2
        // 
        this.colLetterTitle2.FieldName = "LetterTitle2";
        this.colLetterTitle2.Name = "colLetterTitle2";
        // 
        // colLetterTitle3
        // 
        this.colLetterTitle3.FieldName = "LetterTitle3";
        this.colLetterTitle3.Name = "colLetterTitle3";
        // 
        // colLetterClose
        // 
        this.colLetterClose.FieldName = "LetterClose";
        this.colLetterClose.Name = "colLetterClose";
        // 
        // colLetterClose2
        // 
        this.colLetterClose2.FieldName = "LetterClose2";
        this.colLetterClose2.Name = "colLetterClose2";
        // 
        // colLetterClose3
        // 
        this.colLetterClose3.FieldName = "LetterClose3";
        this.colLetterClose3.Name = "colLetterClose3";
        // 
        // colEmail1Address
        // 
        this.colEmail1Address.FieldName = "Email1Address";
        this.colEmail1Address.Name = "colEmail1Address";
        // 
        // colEmail2Address
        // 
        this.colEmail2Address.FieldName = "Email2Address";
        this.colEmail2Address.Name = "colEmail2Address";
        // 
        // colEmail3Address
        // 
        this.colEmail3Address.FieldName = "Email3Address";
        this.colEmail3Address.Name = "colEmail3Address";
        // 
        // colBusiness2TelephoneNumber
        // 
        this.colBusiness2TelephoneNumber.FieldName = "Business2TelephoneNumber";
        this.colBusiness2TelephoneNumber.Name = "colBusiness2TelephoneNumber";
        // 
        // colBusinessFaxNumber
        // 
        this.colBusinessFaxNumber.FieldName = "BusinessFaxNumber";
        this.colBusinessFaxNumber.Name = "colBusinessFaxNumber";
        // 
        // colBusinessTelephoneNumber
        // 
        this.colBusinessTelephoneNumber.FieldName = "BusinessTelephoneNumber";
        this.colBusinessTelephoneNumber.Name = "colBusinessTelephoneNumber";
        // 
        // colHomeTelephoneNumber
        // 
        this.colHomeTelephoneNumber.FieldName = "HomeTelephoneNumber";
        this.colHomeTelephoneNumber.Name = "colHomeTelephoneNumber";
        // 
        // colMobileTelephoneNumber
        // 
        this.colMobileTelephoneNumber.FieldName = "MobileTelephoneNumber";
        this.colMobileTelephoneNumber.Name = "colMobileTelephoneNumber";
        // 
        // colUser1
        // 
        this.colUser1.FieldName = "User1";
        this.colUser1.Name = "colUser1";
        // 
        // colUser2
        // 
        this.colUser2.FieldName = "User2";
        this.colUser2.Name = "colUser2";
        // 
        // colUser3
        // 
        this.colUser3.FieldName = "User3";
        this.colUser3.Name = "colUser3";
        // 
        // colUser4
        // 
        this.colUser4.FieldName = "User4";
        this.colUser4.Name = "colUser4";
        // 
        // colCategories
        // 
        this.colCategories.FieldName = "Categories";
        this.colCategories.Name = "colCategories";
        // 
        // colConversationTopic
        // 
        this.colConversationTopic.FieldName = "ConversationTopic";
        this.colConversationTopic.Name = "colConversationTopic";
        // 
        // colDepartment
        // 
        this.colDepartment.FieldName = "Department";
        this.colDepartment.Name = "colDepartment";
        // 
        // colFileAs
        // 
        this.colFileAs.FieldName = "FileAs";
        this.colFileAs.Name = "colFileAs";
        // 
        // colJobTitle
        // 
        this.colJobTitle.FieldName = "JobTitle";
        this.colJobTitle.Name = "colJobTitle";
        // 
        // colOfficeLocation
        // 
        this.colOfficeLocation.FieldName = "OfficeLocation";
        this.colOfficeLocation.Name = "colOfficeLocation";
        // 
        // colVorgangZustaendig
        // 
        this.colVorgangZustaendig.FieldName = "VorgangZustaendig";
        this.colVorgangZustaendig.Name = "colVorgangZustaendig";
        this.colVorgangZustaendig.Visible = true;
        this.colVorgangZustaendig.VisibleIndex = 6;
        this.colVorgangZustaendig.Width = 100;
        // 
        // colWebPage
        // 
        this.colWebPage.FieldName = "WebPage";
        this.colWebPage.Name = "colWebPage";
        // 
        // colHobby
        // 
        this.colHobby.FieldName = "Hobby";
        this.colHobby.Name = "colHobby";
        // 
        // colOITaskID
        // 
        this.colOITaskID.FieldName = "OITaskID";
        this.colOITaskID.Name = "colOITaskID";
        // 
        // colVorgangID
        // 
        this.colVorgangID.FieldName = "VorgangID";
        this.colVorgangID.Name = "colVorgangID";
        // 
        // colEventID
        // 
        this.colEventID.FieldName = "EventID";
        this.colEventID.Name = "colEventID";
        // 
        // colEventOid
        // 
        this.colEventOid.FieldName = "EventOid";
        this.colEventOid.Name = "colEventOid";
        // 
        // colDueDate
        // 
        this.colDueDate.FieldName = "DueDate";
        this.colDueDate.Name = "colDueDate";
        this.colDueDate.Visible = true;
        this.colDueDate.VisibleIndex = 3;
        // 
        // colStartDate
        // 
        this.colStartDate.FieldName = "StartDate";
        this.colStartDate.Name = "colStartDate";
        // 
        // colReminderTime
        // 
        this.colReminderTime.FieldName = "ReminderTime";
        this.colReminderTime.Name = "colReminderTime";
        // 
        // colDateCompleted
        // 
        this.colDateCompleted.FieldName = "DateCompleted";
        this.colDateCompleted.Name = "colDateCompleted";
        // 
        // colLastDateAppointment
        // 
        this.colLastDateAppointment.FieldName = "LastDateAppointment";
        this.colLastDateAppointment.Name = "colLastDateAppointment";
        // 
        // colLastDateDocument
        // 
        this.colLastDateDocument.FieldName = "LastDateDocument";
        this.colLastDateDocument.Name = "colLastDateDocument";
        // 
        // colLastDatePhoneCall
        // 
        this.colLastDatePhoneCall.FieldName = "LastDatePhoneCall";
        this.colLastDatePhoneCall.Name = "colLastDatePhoneCall";
        // 
        // colDeadline
        // 
        this.colDeadline.FieldName = "Deadline";
        this.colDeadline.Name = "colDeadline";
        this.colDeadline.Visible = true;
        this.colDeadline.VisibleIndex = 4;
        // 
        // colVerteilerInternString
        // 
        this.colVerteilerInternString.FieldName = "VerteilerInternString";
        this.colVerteilerInternString.Name = "colVerteilerInternString";
        // 
        // colVerteilerCategories
        // 
        this.colVerteilerCategories.FieldName = "VerteilerCategories";
        this.colVerteilerCategories.Name = "colVerteilerCategories";
        // 
        // colVerteilerCompanyNames
        // 
        this.colVerteilerCompanyNames.FieldName = "VerteilerCompanyNames";
        this.colVerteilerCompanyNames.Name = "colVerteilerCompanyNames";
        // 
        // colVerteilerNames
        // 
        this.colVerteilerNames.FieldName = "VerteilerNames";
        this.colVerteilerNames.Name = "colVerteilerNames";
        // 
        // colVerteilerContactIDs
        // 
        this.colVerteilerContactIDs.FieldName = "VerteilerContactIDs";
        this.colVerteilerContactIDs.Name = "colVerteilerContactIDs";
        // 
        // colVerteilerEmailAddresses
        // 
        this.colVerteilerEmailAddresses.FieldName = "VerteilerEmailAddresses";
        this.colVerteilerEmailAddresses.Name = "colVerteilerEmailAddresses";
        // 
        // colVerteilerFileAs
        // 
        this.colVerteilerFileAs.FieldName = "VerteilerFileAs";
        this.colVerteilerFileAs.Name = "colVerteilerFileAs";
        // 
        // colImportance
        // 
        this.colImportance.ColumnEdit = this.RepositoryItemImageComboBoxImportance;
        this.colImportance.FieldName = "Importance";
        this.colImportance.ImageOptions.ImageIndex = 0;
        this.colImportance.MaxWidth = 40;
        this.colImportance.Name = "colImportance";
        this.colImportance.OptionsColumn.ShowCaption = false;
        this.colImportance.Width = 38;
        // 
        // RepositoryItemImageComboBoxImportance
        // 
        this.RepositoryItemImageComboBoxImportance.AutoHeight = false;
        this.RepositoryItemImageComboBoxImportance.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
        this.RepositoryItemImageComboBoxImportance.GlyphAlignment = DevExpress.Utils.HorzAlignment.Center;
        this.RepositoryItemImageComboBoxImportance.Items.AddRange(new DevExpress.XtraEditors.Controls.ImageComboBoxItem[] {
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Niedrig", 0, 1),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Normal", 1, -1),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Hoch", 2, 0)
        });
        this.RepositoryItemImageComboBoxImportance.Name = "RepositoryItemImageComboBoxImportance";
        this.RepositoryItemImageComboBoxImportance.SmallImages = this.SvgImageCollectionImportanceAndStatus;
        // 
        // SvgImageCollectionImportanceAndStatus
        // 
        this.SvgImageCollectionImportanceAndStatus.Add("highimportance", "image://svgimages/scheduling/highimportance.svg");
        this.SvgImageCollectionImportanceAndStatus.Add("lowimportance", "image://svgimages/scheduling/lowimportance.svg");
        this.SvgImageCollectionImportanceAndStatus.Add("notstarted", "image://svgimages/outlook inspired/notstarted.svg");
        this.SvgImageCollectionImportanceAndStatus.Add("inprogress", "image://svgimages/xaf/State_Task_InProgress.svg");
        this.SvgImageCollectionImportanceAndStatus.Add("markcomplete", "image://svgimages/outlook inspired/markcomplete.svg");
        this.SvgImageCollectionImportanceAndStatus.Add("WaitingForSomeoneElse", "image://svgimages/xaf/State_Task_WaitingForSomeoneElse.svg");
        this.SvgImageCollectionImportanceAndStatus.Add("deferred", "image://svgimages/outlook inspired/deferred.svg");
        // 
        // colStatus
        // 
        this.colStatus.ColumnEdit = this.RepositoryItemImageComboBoxOutlookStatus;
        this.colStatus.FieldName = "Status";
        this.colStatus.Name = "colStatus";
        // 
        // RepositoryItemImageComboBoxOutlookStatus
        // 
        this.RepositoryItemImageComboBoxOutlookStatus.AutoHeight = false;
        this.RepositoryItemImageComboBoxOutlookStatus.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
        this.RepositoryItemImageComboBoxOutlookStatus.Name = "RepositoryItemImageComboBoxOutlookStatus";
        this.RepositoryItemImageComboBoxOutlookStatus.SmallImages = this.SvgImageCollectionImportanceAndStatus;
        // 
        // colOIStatus
        // 
        this.colOIStatus.ColumnEdit = this.RepositoryItemImageComboBoxStatus;
        this.colOIStatus.FieldName = "OIStatus";
        this.colOIStatus.Name = "colOIStatus";
        this.colOIStatus.Visible = true;
        this.colOIStatus.VisibleIndex = 5;
        this.colOIStatus.Width = 80;
        // 
        // RepositoryItemImageComboBoxStatus
        // 
        this.RepositoryItemImageComboBoxStatus.AutoHeight = false;
        this.RepositoryItemImageComboBoxStatus.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
        this.RepositoryItemImageComboBoxStatus.Name = "RepositoryItemImageComboBoxStatus";
        this.RepositoryItemImageComboBoxStatus.SmallImages = this.SvgImageCollectionImportanceAndStatus;
        // 
        // colSubject
        // 
        this.colSubject.FieldName = "Subject";
        this.colSubject.Name = "colSubject";
        this.colSubject.Visible = true;
        this.colSubject.VisibleIndex = 0;
        this.colSubject.Width = 180;
        // 
        // colIsConferenceMaster
        // 
        this.colIsConferenceMaster.FieldName = "IsConferenceMaster";
        this.colIsConferenceMaster.Name = "colIsConferenceMaster";
        // 
        // colSeminarBeginn
        // 
        this.colSeminarBeginn.FieldName = "SeminarBeginn";
        this.colSeminarBeginn.Name = "colSeminarBeginn";
        // 
        // colSeminarBezahlt
        // 
        this.colSeminarBezahlt.FieldName = "SeminarBezahlt";
        this.colSeminarBezahlt.Name = "colSeminarBezahlt";
        // 
        // colSeminarDatum
        // 
        this.colSeminarDatum.FieldName = "SeminarDatum";
        this.colSeminarDatum.Name = "colSeminarDatum";
        // 
        // colSeminarDauer
        // 
        this.colSeminarDauer.FieldName = "SeminarDauer";
        this.colSeminarDauer.Name = "colSeminarDauer";
        // 
        // colSeminarEnde
        // 
        this.colSeminarEnde.FieldName = "SeminarEnde";
        this.colSeminarEnde.Name = "colSeminarEnde";
        // 
        // colSeminarGebuehr
        // 
        this.colSeminarGebuehr.FieldName = "SeminarGebuehr";
        this.colSeminarGebuehr.Name = "colSeminarGebuehr";
        // 
        // colSeminarKurzBeschr
        // 
        this.colSeminarKurzBeschr.FieldName = "SeminarKurzBeschr";
        this.colSeminarKurzBeschr.Name = "colSeminarKurzBeschr";
        // 
        // colSeminarName
        // 
        this.colSeminarName.FieldName = "SeminarName";
        this.colSeminarName.Name = "colSeminarName";
        // 
        // colSeminarNotiz
        // 
        this.colSeminarNotiz.FieldName = "SeminarNotiz";
        this.colSeminarNotiz.Name = "colSeminarNotiz";
        // 
        // colSeminarNr
        // 
        this.colSeminarNr.FieldName = "SeminarNr";
        this.colSeminarNr.Name = "colSeminarNr";
        // 
        // colSeminarOrt
        // 
        this.colSeminarOrt.FieldName = "SeminarOrt";
        this.colSeminarOrt.Name = "colSeminarOrt";
        // 
        // colSeminarRechnungBezahltAm
        // 
        this.colSeminarRechnungBezahltAm.FieldName = "SeminarRechnungBezahltAm";
        this.colSeminarRechnungBezahltAm.Name = "colSeminarRechnungBezahltAm";
        // 
        // colSeminarRechnungFaellig
        // 
        this.colSeminarRechnungFaellig.FieldName = "SeminarRechnungFaellig";
        this.colSeminarRechnungFaellig.Name = "colSeminarRechnungFaellig";
        // 
        // colSeminarRechnungsdatum
        // 
        this.colSeminarRechnungsdatum.FieldName = "SeminarRechnungsdatum";
        this.colSeminarRechnungsdatum.Name = "colSeminarRechnungsdatum";
        // 
        // colSeminarStornoBis
        // 
        this.colSeminarStornoBis.FieldName = "SeminarStornoBis";
        this.colSeminarStornoBis.Name = "colSeminarStornoBis";
        // 
        // colSeminarStornoGebuehr
        // 
        this.colSeminarStornoGebuehr.FieldName = "SeminarStornoGebuehr";
        this.colSeminarStornoGebuehr.Name = "colSeminarStornoGebuehr";
        // 
        // colSeminarTeilgenommen
        // 
        this.colSeminarTeilgenommen.FieldName = "SeminarTeilgenommen";
        this.colSeminarTeilgenommen.Name = "colSeminarTeilgenommen";
        // 
        // colSeminarTeilnehmerliste
        // 
        this.colSeminarTeilnehmerliste.FieldName = "SeminarTeilnehmerliste";
        this.colSeminarTeilnehmerliste.Name = "colSeminarTeilnehmerliste";
        // 
        // colSeminarTrainer
        // 
        this.colSeminarTrainer.FieldName = "SeminarTrainer";
        this.colSeminarTrainer.Name = "colSeminarTrainer";
        // 
        // colSeminarZugesagt
        // 
        this.colSeminarZugesagt.FieldName = "SeminarZugesagt";
        this.colSeminarZugesagt.Name = "colSeminarZugesagt";
        // 
        // colSeminarZugesagtAm
        // 
        this.colSeminarZugesagtAm.FieldName = "SeminarZugesagtAm";
        this.colSeminarZugesagtAm.Name = "colSeminarZugesagtAm";
        // 
        // colMailMergeType
        // 
        this.colMailMergeType.FieldName = "MailMergeType";
        this.colMailMergeType.Name = "colMailMergeType";
        // 
        // TaskXpInstantFeedbackSource
        // 
        this.TaskXpInstantFeedbackSource.ObjectType = typeof(Core.Items.XPOActivity);
        // 
        // IndexerConnector1
        // 
        this.IndexerConnector1.ContainerControl = this;
        this.IndexerConnector1.DashboardViewer = null;
        this.IndexerConnector1.GridViewMain = this.TaskGridView;
        this.IndexerConnector1.IsReloadContactOnly = false;
        this.IndexerConnector1.MessageControl = null;
        this.IndexerConnector1.ProgressControl = null;
        this.IndexerConnector1.RefreshButton = null;
        this.IndexerConnector1.Session = null;
        this.IndexerConnector1.XpCollectionContacts = null;
        this.IndexerConnector1.XpInstantFeedbackSourceTask = this.TaskXpInstantFeedbackSource;
        // 
        // RxGridViewHelperComponent1
        // 
        this.RxGridViewHelperComponent1.ContainerControl = this;
        // 
        // TaskViewControl
        // 
        this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        this.Controls.Add(this.TaskGridControl);
        this.Margin = new System.Windows.Forms.Padding(2);
        this.Name = "TaskViewControl";
        this.Size = new System.Drawing.Size(665, 352);
        ((System.ComponentModel.ISupportInitialize)this.TaskGridControl).EndInit();
        ((System.ComponentModel.ISupportInitialize)this.EmptyTaskXpCollection).EndInit();
        ((System.ComponentModel.ISupportInitialize)this.UnitOfWork1).EndInit();
        ((System.ComponentModel.ISupportInitialize)this.TaskGridView).EndInit();
        ((System.ComponentModel.ISupportInitialize)this.RepositoryItemImageComboBoxImportance).EndInit();
        ((System.ComponentModel.ISupportInitialize)this.SvgImageCollectionImportanceAndStatus).EndInit();
        ((System.ComponentModel.ISupportInitialize)this.RepositoryItemImageComboBoxOutlookStatus).EndInit();
        ((System.ComponentModel.ISupportInitialize)this.RepositoryItemImageComboBoxStatus).EndInit();
        this.ResumeLayout(false);
    }
}
}
