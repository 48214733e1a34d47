using Elledex.Core;
using PGK.Extensions;
using System.Diagnostics;
using DevExpress.Xpo;
using DevExpress.XtraEditors;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Forms
{
    [DesignerGenerated()]
    public partial class ContactLinkControl : XtraUserControl
    {

        public ContactLinkControl()
        {
            InitializeComponent();
            Load += ContactLinkControl_Load;
        }

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [DebuggerStepThrough()]
    private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            DevExpress.XtraEditors.Controls.EditorButtonImageOptions EditorButtonImageOptions1 = new DevExpress.XtraEditors.Controls.EditorButtonImageOptions();
            DevExpress.Utils.SerializableAppearanceObject SerializableAppearanceObject1 = new DevExpress.Utils.SerializableAppearanceObject();
            DevExpress.Utils.SerializableAppearanceObject SerializableAppearanceObject2 = new DevExpress.Utils.SerializableAppearanceObject();
            DevExpress.Utils.SerializableAppearanceObject SerializableAppearanceObject3 = new DevExpress.Utils.SerializableAppearanceObject();
            DevExpress.Utils.SerializableAppearanceObject SerializableAppearanceObject4 = new DevExpress.Utils.SerializableAppearanceObject();
            UnitOfWork1 = new UnitOfWork(components);
            XpInstantFeedbackSource1 = new XPInstantFeedbackSource(components);
            ContactLinksGridControl = new DevExpress.XtraGrid.GridControl() ;
            ContactLinksGridView = new DevExpress.XtraGrid.Views.Grid.GridView() ;
            GridColumn3 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            GridColumn6 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colRelation = new DevExpress.XtraGrid.Columns.GridColumn() ;
            RepositoryItemMRUEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemMRUEdit() ;
            GridColumn5 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colOIContactID = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colAdrFeld11 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colAdrFeld21 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colAdrFeld31 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colAdrFeld41 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colAdrFeld51 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colAdrFeld61 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colAdrFeld71 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colAdrFeld81 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colBirthday = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colBusiness2TelephoneNumber = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colBusinessFaxNumber = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colBusinessTelephoneNumber = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colCategories = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colCompanyNameTotal = new DevExpress.XtraGrid.Columns.GridColumn() ;
            RepositoryItemMemoExEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemMemoExEdit() ;
            colCompanyNameTotal2 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colCompanyNameTotal3 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colConversationTopic = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colCreationTime = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colCustomerID = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colDepartment1 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colEmail1Address = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colEmail2Address = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colEmail3Address = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colEntryID = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colFileAs1 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colFirstName1 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colFolderName = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colFolderPath = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colHobby = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colHomeTelephoneNumber = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colIndex1 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colIndex2 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colIndex3 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colIndex4 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colIndex5 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colIndex6 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colJobTitle = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colLastModificationTime = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colLastName1 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colLetterClose = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colLetterClose2 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colLetterClose3 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colLetterTitle = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colLetterTitle2 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colLetterTitle3 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colMailingAddressCity = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colMailingAddressCountry = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colMailingAddressPostalCode = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colMailingAddressPostOfficeBox = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colMailingAddressState = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colMailingAddressStreet = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colMobileTelephoneNumber = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colOfficeLocation = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colOIChangedBy = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colOIChangedTime = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colOICreationTime = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colOICreator = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colTitle = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colTitleAcademic = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colTitlePredicate = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colUser1 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colUser2 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colUser3 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colUser4 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colWebPage = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colVorgangZustaendig = new DevExpress.XtraGrid.Columns.GridColumn() ;
            RepositoryItemMemoEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit() ;
            SearchLookUpEdit1 = new DevExpress.XtraEditors.SearchLookUpEdit() ;
            SearchLookUpEdit1View = new DevExpress.XtraGrid.Views.Grid.GridView() ;
            colCompanyName = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colLastName = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colFirstName = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colDepartment = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colFileAs = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colOid = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colAdrFeld1 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colAdrFeld2 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colAdrFeld3 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colAdrFeld4 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colAdrFeld5 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colAdrFeld6 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colAdrFeld7 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            colAdrFeld8 = new DevExpress.XtraGrid.Columns.GridColumn() ;
            BarManager1 = new DevExpress.XtraBars.BarManager(components);
            barDockControlTop = new DevExpress.XtraBars.BarDockControl() ;
            barDockControlBottom = new DevExpress.XtraBars.BarDockControl() ;
            barDockControlLeft = new DevExpress.XtraBars.BarDockControl() ;
            barDockControlRight = new DevExpress.XtraBars.BarDockControl() ;
            BarButtonItemRemove = new DevExpress.XtraBars.BarButtonItem() ;
            BarButtonItemRemoveAll = new DevExpress.XtraBars.BarButtonItem() ;
            BarButtonItemOpen = new DevExpress.XtraBars.BarButtonItem() ;
            PopupMenu1 = new DevExpress.XtraBars.PopupMenu(components);
            ContainerFixComponent1 = new VisualStudioHelper.ContainerFixComponent(components);
            ((System.ComponentModel.ISupportInitialize)UnitOfWork1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)ContactLinksGridControl).BeginInit();
            ((System.ComponentModel.ISupportInitialize)ContactLinksGridView).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemMRUEdit1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemMemoExEdit1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemMemoEdit1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)SearchLookUpEdit1.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)SearchLookUpEdit1View).BeginInit();
            ((System.ComponentModel.ISupportInitialize)BarManager1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)PopupMenu1).BeginInit();
            SuspendLayout();
            // 
            // UnitOfWork1
            // 
            UnitOfWork1.IsObjectModifiedOnNonPersistentPropertyChange = null;
            UnitOfWork1.TrackPropertiesModifications = false;
            // 
            // XpInstantFeedbackSource1
            // 
            XpInstantFeedbackSource1.ObjectType = typeof(Elledex.Core.Items.XPOContact);
            // 
            // ContactLinksGridControl
            // 
            ContactLinksGridControl.Anchor = (System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right);
            ContactLinksGridControl.Cursor = System.Windows.Forms.Cursors.Default;
            ContactLinksGridControl.Location = new System.Drawing.Point(3, 29);
            ContactLinksGridControl.MainView = ContactLinksGridView;
            ContactLinksGridControl.Name = "ContactLinksGridControl";
            ContactLinksGridControl.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] { RepositoryItemMRUEdit1, RepositoryItemMemoEdit1, RepositoryItemMemoExEdit1 });
            ContactLinksGridControl.Size = new System.Drawing.Size(604, 274);
            ContactLinksGridControl.TabIndex = 3;
            ContactLinksGridControl.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] { ContactLinksGridView });
            // 
            // ContactLinksGridView
            // 
            ContactLinksGridView.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] { GridColumn3, GridColumn6, colRelation, GridColumn5, colOIContactID, colAdrFeld11, colAdrFeld21, colAdrFeld31, colAdrFeld41, colAdrFeld51, colAdrFeld61, colAdrFeld71, colAdrFeld81, colBirthday, colBusiness2TelephoneNumber, colBusinessFaxNumber, colBusinessTelephoneNumber, colCategories, colCompanyNameTotal, colCompanyNameTotal2, colCompanyNameTotal3, colConversationTopic, colCreationTime, colCustomerID, colDepartment1, colEmail1Address, colEmail2Address, colEmail3Address, colEntryID, colFileAs1, colFirstName1, colFolderName, colFolderPath, colHobby, colHomeTelephoneNumber, colIndex1, colIndex2, colIndex3, colIndex4, colIndex5, colIndex6, colJobTitle, colLastModificationTime, colLastName1, colLetterClose, colLetterClose2, colLetterClose3, colLetterTitle, colLetterTitle2, colLetterTitle3, colMailingAddressCity, colMailingAddressCountry, colMailingAddressPostalCode, colMailingAddressPostOfficeBox, colMailingAddressState, colMailingAddressStreet, colMobileTelephoneNumber, colOfficeLocation, colOIChangedBy, colOIChangedTime, colOICreationTime, colOICreator, colTitle, colTitleAcademic, colTitlePredicate, colUser1, colUser2, colUser3, colUser4, colWebPage, colVorgangZustaendig });
            ContactLinksGridView.CustomizationFormBounds = new System.Drawing.Rectangle(666, 195, 260, 232);
            ContactLinksGridView.GridControl = ContactLinksGridControl;
            ContactLinksGridView.Name = "ContactLinksGridView";
            ContactLinksGridView.OptionsCustomization.CustomizationFormSearchBoxVisible = true;
            ContactLinksGridView.OptionsView.ColumnAutoWidth = false;
            ContactLinksGridView.OptionsView.ShowGroupPanel = false;
            // 
            // GridColumn3
            // 
            GridColumn3.Caption = "Firma";
            GridColumn3.FieldName = "Contact.CompanyName";
            GridColumn3.Name = "GridColumn3";
            GridColumn3.OptionsColumn.AllowEdit = false;
            GridColumn3.OptionsColumn.ReadOnly = true;
            GridColumn3.OptionsFilter.AllowFilter = false;
            GridColumn3.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            GridColumn3.Visible = true;
            GridColumn3.VisibleIndex = 0;
            GridColumn3.Width = 180;
            // 
            // GridColumn6
            // 
            GridColumn6.Caption = "Name";
            GridColumn6.FieldName = "GridColumn6";
            GridColumn6.Name = "GridColumn6";
            GridColumn6.OptionsColumn.AllowEdit = false;
            GridColumn6.OptionsColumn.ReadOnly = true;
            GridColumn6.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            GridColumn6.UnboundExpression = "Trim([Contact.LastName] + Iif(Not IsNullOrEmpty([Contact.LastName]) And Not IsNullOrEmpty([Contact.FirstName]), ', '  ,'' ) + [Contact.FirstName])";
            GridColumn6.UnboundType = DevExpress.Data.UnboundColumnType.String;
            GridColumn6.Visible = true;
            GridColumn6.VisibleIndex = 1;
            GridColumn6.Width = 140;
            // 
            // colRelation
            // 
            colRelation.Caption = "Beziehung";
            colRelation.ColumnEdit = RepositoryItemMRUEdit1;
            colRelation.FieldName = "Relation";
            colRelation.Name = "colRelation";
            colRelation.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            colRelation.Visible = true;
            colRelation.VisibleIndex = 2;
            colRelation.Width = 109;
            // 
            // RepositoryItemMRUEdit1
            // 
            RepositoryItemMRUEdit1.AllowRemoveMRUItems = false;
            RepositoryItemMRUEdit1.AutoHeight = false;
            RepositoryItemMRUEdit1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.DropDown) });
            RepositoryItemMRUEdit1.DropDownRows = 10;
            RepositoryItemMRUEdit1.Name = "RepositoryItemMRUEdit1";
            RepositoryItemMRUEdit1.PopupFormSize = new System.Drawing.Size(200, 0);
            RepositoryItemMRUEdit1.PopupResizeMode = DevExpress.XtraEditors.Controls.ResizeMode.LiveSize;
            RepositoryItemMRUEdit1.PopupSizeable = true;
            RepositoryItemMRUEdit1.Sorted = true;
            // 
            // GridColumn5
            // 
            GridColumn5.Caption = "An neuen Vorgang übergeben";
            GridColumn5.FieldName = "IsActivityDistListMember";
            GridColumn5.MaxWidth = 156;
            GridColumn5.Name = "GridColumn5";
            GridColumn5.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            GridColumn5.Visible = true;
            GridColumn5.VisibleIndex = 3;
            GridColumn5.Width = 156;
            // 
            // colOIContactID
            // 
            colOIContactID.FieldName = "OIContactID";
            colOIContactID.Name = "colOIContactID";
            colOIContactID.OptionsColumn.AllowEdit = false;
            colOIContactID.OptionsColumn.ReadOnly = true;
            colOIContactID.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            colOIContactID.Width = 76;
            // 
            // colAdrFeld11
            // 
            colAdrFeld11.Caption = "AdrFeld1";
            colAdrFeld11.FieldName = "Contact.AdrFeld1";
            colAdrFeld11.Name = "colAdrFeld11";
            colAdrFeld11.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            colAdrFeld11.Visible = true;
            colAdrFeld11.VisibleIndex = 4;
            // 
            // colAdrFeld21
            // 
            colAdrFeld21.Caption = "AdrFeld2";
            colAdrFeld21.FieldName = "Contact.AdrFeld2";
            colAdrFeld21.Name = "colAdrFeld21";
            colAdrFeld21.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            colAdrFeld21.Visible = true;
            colAdrFeld21.VisibleIndex = 5;
            // 
            // colAdrFeld31
            // 
            colAdrFeld31.Caption = "AdrFeld3";
            colAdrFeld31.FieldName = "Contact.AdrFeld3";
            colAdrFeld31.Name = "colAdrFeld31";
            colAdrFeld31.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            colAdrFeld31.Visible = true;
            colAdrFeld31.VisibleIndex = 6;
            // 
            // colAdrFeld41
            // 
            colAdrFeld41.Caption = "AdrFeld4";
            colAdrFeld41.FieldName = "Contact.AdrFeld4";
            colAdrFeld41.Name = "colAdrFeld41";
            colAdrFeld41.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            colAdrFeld41.Visible = true;
            colAdrFeld41.VisibleIndex = 7;
            // 
            // colAdrFeld51
            // 
            colAdrFeld51.Caption = "AdrFeld5";
            colAdrFeld51.FieldName = "Contact.AdrFeld5";
            colAdrFeld51.Name = "colAdrFeld51";
            colAdrFeld51.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            colAdrFeld51.Visible = true;
            colAdrFeld51.VisibleIndex = 8;
            // 
            // colAdrFeld61
            // 
            colAdrFeld61.Caption = "AdrFeld6";
            colAdrFeld61.FieldName = "Contact.AdrFeld6";
            colAdrFeld61.Name = "colAdrFeld61";
            colAdrFeld61.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            colAdrFeld61.Visible = true;
            colAdrFeld61.VisibleIndex = 9;
            // 
            // colAdrFeld71
            // 
            colAdrFeld71.Caption = "AdrFeld7";
            colAdrFeld71.FieldName = "Contact.AdrFeld7";
            colAdrFeld71.Name = "colAdrFeld71";
            colAdrFeld71.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            colAdrFeld71.Visible = true;
            colAdrFeld71.VisibleIndex = 10;
            // 
            // colAdrFeld81
            // 
            colAdrFeld81.Caption = "AdrFeld8";
            colAdrFeld81.FieldName = "Contact.AdrFeld8";
            colAdrFeld81.Name = "colAdrFeld81";
            colAdrFeld81.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            colAdrFeld81.Visible = true;
            colAdrFeld81.VisibleIndex = 11;
            // 
            // colBirthday
            // 
            colBirthday.Caption = "Geburtstag";
            colBirthday.FieldName = "Contact.Birthday";
            colBirthday.Name = "colBirthday";
            colBirthday.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colBusiness2TelephoneNumber
            // 
            colBusiness2TelephoneNumber.Caption = "Telefon geschäftlich 2";
            colBusiness2TelephoneNumber.FieldName = "Contact.Business2TelephoneNumber";
            colBusiness2TelephoneNumber.Name = "colBusiness2TelephoneNumber";
            colBusiness2TelephoneNumber.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colBusinessFaxNumber
            // 
            colBusinessFaxNumber.Caption = "Fax geschäftl.";
            colBusinessFaxNumber.FieldName = "Contact.BusinessFaxNumber";
            colBusinessFaxNumber.Name = "colBusinessFaxNumber";
            colBusinessFaxNumber.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colBusinessTelephoneNumber
            // 
            colBusinessTelephoneNumber.Caption = "Telefon geschäftlich";
            colBusinessTelephoneNumber.FieldName = "Contact.BusinessTelephoneNumber";
            colBusinessTelephoneNumber.Name = "colBusinessTelephoneNumber";
            colBusinessTelephoneNumber.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colCategories
            // 
            colCategories.Caption = "Kategorien";
            colCategories.FieldName = "Contact.Categories";
            colCategories.Name = "colCategories";
            colCategories.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colCompanyNameTotal
            // 
            colCompanyNameTotal.Caption = "Briefkopf";
            colCompanyNameTotal.ColumnEdit = RepositoryItemMemoExEdit1;
            colCompanyNameTotal.FieldName = "Contact.CompanyNameTotal";
            colCompanyNameTotal.Name = "colCompanyNameTotal";
            colCompanyNameTotal.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // RepositoryItemMemoExEdit1
            // 
            RepositoryItemMemoExEdit1.AutoHeight = false;
            RepositoryItemMemoExEdit1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.DropDown) });
            RepositoryItemMemoExEdit1.Name = "RepositoryItemMemoExEdit1";
            // 
            // colCompanyNameTotal2
            // 
            colCompanyNameTotal2.Caption = "Briefkopf 2";
            colCompanyNameTotal2.ColumnEdit = RepositoryItemMemoExEdit1;
            colCompanyNameTotal2.FieldName = "Contact.CompanyNameTotal2";
            colCompanyNameTotal2.Name = "colCompanyNameTotal2";
            colCompanyNameTotal2.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colCompanyNameTotal3
            // 
            colCompanyNameTotal3.Caption = "Briefkopf 3";
            colCompanyNameTotal3.ColumnEdit = RepositoryItemMemoExEdit1;
            colCompanyNameTotal3.FieldName = "Contact.CompanyNameTotal3";
            colCompanyNameTotal3.Name = "colCompanyNameTotal3";
            colCompanyNameTotal3.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colConversationTopic
            // 
            colConversationTopic.Caption = "Conversation Topic";
            colConversationTopic.FieldName = "Contact.ConversationTopic";
            colConversationTopic.Name = "colConversationTopic";
            colConversationTopic.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colCreationTime
            // 
            colCreationTime.Caption = "CreationTime";
            colCreationTime.FieldName = "Contact.CreationTime";
            colCreationTime.Name = "colCreationTime";
            colCreationTime.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colCustomerID
            // 
            colCustomerID.Caption = "Kundennr.";
            colCustomerID.FieldName = "Contact.CustomerID";
            colCustomerID.Name = "colCustomerID";
            colCustomerID.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            colCustomerID.Visible = true;
            colCustomerID.VisibleIndex = 12;
            // 
            // colDepartment1
            // 
            colDepartment1.Caption = "Abteilung";
            colDepartment1.FieldName = "Contact.Department";
            colDepartment1.Name = "colDepartment1";
            colDepartment1.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colEmail1Address
            // 
            colEmail1Address.Caption = "E-Mail";
            colEmail1Address.FieldName = "Contact.Email1Address";
            colEmail1Address.Name = "colEmail1Address";
            colEmail1Address.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colEmail2Address
            // 
            colEmail2Address.Caption = "E-Mail 2";
            colEmail2Address.FieldName = "Contact.Email2Address";
            colEmail2Address.Name = "colEmail2Address";
            colEmail2Address.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colEmail3Address
            // 
            colEmail3Address.Caption = "E-Mail 3";
            colEmail3Address.FieldName = "Contact.Email3Address";
            colEmail3Address.Name = "colEmail3Address";
            colEmail3Address.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colEntryID
            // 
            colEntryID.Caption = "EntryID";
            colEntryID.FieldName = "Contact.EntryID";
            colEntryID.Name = "colEntryID";
            colEntryID.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colFileAs1
            // 
            colFileAs1.Caption = "Speichern unter";
            colFileAs1.FieldName = "Contact.FileAs";
            colFileAs1.Name = "colFileAs1";
            colFileAs1.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colFirstName1
            // 
            colFirstName1.Caption = "Vorname";
            colFirstName1.FieldName = "Contact.FirstName";
            colFirstName1.Name = "colFirstName1";
            colFirstName1.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colFolderName
            // 
            colFolderName.Caption = "Ordner";
            colFolderName.FieldName = "Contact.FolderName";
            colFolderName.Name = "colFolderName";
            colFolderName.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colFolderPath
            // 
            colFolderPath.Caption = "Ordnerpfad";
            colFolderPath.FieldName = "Contact.FolderPath";
            colFolderPath.Name = "colFolderPath";
            colFolderPath.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colHobby
            // 
            colHobby.Caption = "Hobby";
            colHobby.FieldName = "Contact.Hobby";
            colHobby.Name = "colHobby";
            colHobby.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colHomeTelephoneNumber
            // 
            colHomeTelephoneNumber.Caption = "Telefon privat";
            colHomeTelephoneNumber.FieldName = "Contact.HomeTelephoneNumber";
            colHomeTelephoneNumber.Name = "colHomeTelephoneNumber";
            colHomeTelephoneNumber.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colIndex1
            // 
            colIndex1.Caption = "Index 1";
            colIndex1.FieldName = "Contact.Index1";
            colIndex1.Name = "colIndex1";
            colIndex1.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colIndex2
            // 
            colIndex2.Caption = "Index 2";
            colIndex2.FieldName = "Contact.Index2";
            colIndex2.Name = "colIndex2";
            colIndex2.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colIndex3
            // 
            colIndex3.Caption = "Index 3";
            colIndex3.FieldName = "Contact.Index3";
            colIndex3.Name = "colIndex3";
            colIndex3.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colIndex4
            // 
            colIndex4.Caption = "Index 4";
            colIndex4.FieldName = "Contact.Index4";
            colIndex4.Name = "colIndex4";
            colIndex4.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colIndex5
            // 
            colIndex5.Caption = "Index 5";
            colIndex5.FieldName = "Contact.Index5";
            colIndex5.Name = "colIndex5";
            colIndex5.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colIndex6
            // 
            colIndex6.Caption = "Index 6";
            colIndex6.FieldName = "Contact.Index6";
            colIndex6.Name = "colIndex6";
            colIndex6.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colJobTitle
            // 
            colJobTitle.Caption = "Position";
            colJobTitle.FieldName = "Contact.JobTitle";
            colJobTitle.Name = "colJobTitle";
            colJobTitle.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colLastModificationTime
            // 
            colLastModificationTime.Caption = "LastModificationTime";
            colLastModificationTime.FieldName = "Contact.LastModificationTime";
            colLastModificationTime.Name = "colLastModificationTime";
            colLastModificationTime.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colLastName1
            // 
            colLastName1.Caption = "Nachname";
            colLastName1.FieldName = "Contact.LastName";
            colLastName1.Name = "colLastName1";
            colLastName1.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colLetterClose
            // 
            colLetterClose.Caption = "Schlussformel";
            colLetterClose.FieldName = "Contact.LetterClose";
            colLetterClose.Name = "colLetterClose";
            colLetterClose.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colLetterClose2
            // 
            colLetterClose2.Caption = "Schlussformel 2";
            colLetterClose2.FieldName = "Contact.LetterClose2";
            colLetterClose2.Name = "colLetterClose2";
            colLetterClose2.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colLetterClose3
            // 
            colLetterClose3.Caption = "Schlussformel 3";
            colLetterClose3.FieldName = "Contact.LetterClose3";
            colLetterClose3.Name = "colLetterClose3";
            colLetterClose3.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colLetterTitle
            // 
            colLetterTitle.Caption = "Briefanrede";
            colLetterTitle.FieldName = "Contact.LetterTitle";
            colLetterTitle.Name = "colLetterTitle";
            colLetterTitle.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colLetterTitle2
            // 
            colLetterTitle2.Caption = "Briefanrede 2";
            colLetterTitle2.FieldName = "Contact.LetterTitle2";
            colLetterTitle2.Name = "colLetterTitle2";
            colLetterTitle2.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colLetterTitle3
            // 
            colLetterTitle3.Caption = "Briefanrede 3";
            colLetterTitle3.FieldName = "Contact.LetterTitle3";
            colLetterTitle3.Name = "colLetterTitle3";
            colLetterTitle3.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colMailingAddressCity
            // 
            colMailingAddressCity.Caption = "Ort";
            colMailingAddressCity.FieldName = "Contact.MailingAddressCity";
            colMailingAddressCity.Name = "colMailingAddressCity";
            colMailingAddressCity.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colMailingAddressCountry
            // 
            colMailingAddressCountry.Caption = "Land";
            colMailingAddressCountry.FieldName = "Contact.MailingAddressCountry";
            colMailingAddressCountry.Name = "colMailingAddressCountry";
            colMailingAddressCountry.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colMailingAddressPostalCode
            // 
            colMailingAddressPostalCode.Caption = "PLZ";
            colMailingAddressPostalCode.FieldName = "Contact.MailingAddressPostalCode";
            colMailingAddressPostalCode.Name = "colMailingAddressPostalCode";
            colMailingAddressPostalCode.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colMailingAddressPostOfficeBox
            // 
            colMailingAddressPostOfficeBox.Caption = "Postfach";
            colMailingAddressPostOfficeBox.FieldName = "Contact.MailingAddressPostOfficeBox";
            colMailingAddressPostOfficeBox.Name = "colMailingAddressPostOfficeBox";
            colMailingAddressPostOfficeBox.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colMailingAddressState
            // 
            colMailingAddressState.Caption = "Bundesland";
            colMailingAddressState.FieldName = "Contact.MailingAddressState";
            colMailingAddressState.Name = "colMailingAddressState";
            colMailingAddressState.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colMailingAddressStreet
            // 
            colMailingAddressStreet.Caption = "Straße";
            colMailingAddressStreet.FieldName = "Contact.MailingAddressStreet";
            colMailingAddressStreet.Name = "colMailingAddressStreet";
            colMailingAddressStreet.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colMobileTelephoneNumber
            // 
            colMobileTelephoneNumber.Caption = "Mobiltelefon";
            colMobileTelephoneNumber.FieldName = "Contact.MobileTelephoneNumber";
            colMobileTelephoneNumber.Name = "colMobileTelephoneNumber";
            colMobileTelephoneNumber.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colOfficeLocation
            // 
            colOfficeLocation.Caption = "Büro";
            colOfficeLocation.FieldName = "Contact.OfficeLocation";
            colOfficeLocation.Name = "colOfficeLocation";
            colOfficeLocation.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colOIChangedBy
            // 
            colOIChangedBy.Caption = "Geändert von";
            colOIChangedBy.FieldName = "Contact.OIChangedBy";
            colOIChangedBy.Name = "colOIChangedBy";
            colOIChangedBy.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colOIChangedTime
            // 
            colOIChangedTime.Caption = "Geändert";
            colOIChangedTime.FieldName = "Contact.OIChangedTime";
            colOIChangedTime.Name = "colOIChangedTime";
            colOIChangedTime.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colOICreationTime
            // 
            colOICreationTime.Caption = "Erstellt";
            colOICreationTime.FieldName = "Contact.OICreationTime";
            colOICreationTime.Name = "colOICreationTime";
            colOICreationTime.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colOICreator
            // 
            colOICreator.Caption = "Erstellt von";
            colOICreator.FieldName = "Contact.OICreator";
            colOICreator.Name = "colOICreator";
            colOICreator.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colTitle
            // 
            colTitle.Caption = "Anrede";
            colTitle.FieldName = "Contact.Title";
            colTitle.Name = "colTitle";
            colTitle.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colTitleAcademic
            // 
            colTitleAcademic.Caption = "Akadem. Grad";
            colTitleAcademic.FieldName = "Contact.TitleAcademic";
            colTitleAcademic.Name = "colTitleAcademic";
            colTitleAcademic.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colTitlePredicate
            // 
            colTitlePredicate.Caption = "Prädikat";
            colTitlePredicate.FieldName = "Contact.TitlePredicate";
            colTitlePredicate.Name = "colTitlePredicate";
            colTitlePredicate.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colUser1
            // 
            colUser1.Caption = "Benutzer 1";
            colUser1.FieldName = "Contact.User1";
            colUser1.Name = "colUser1";
            colUser1.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colUser2
            // 
            colUser2.Caption = "Benutzer 2";
            colUser2.FieldName = "Contact.User2";
            colUser2.Name = "colUser2";
            colUser2.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colUser3
            // 
            colUser3.Caption = "Benutzer 3";
            colUser3.FieldName = "Contact.User3";
            colUser3.Name = "colUser3";
            colUser3.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colUser4
            // 
            colUser4.Caption = "Benutzer 4";
            colUser4.FieldName = "Contact.User4";
            colUser4.Name = "colUser4";
            colUser4.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colWebPage
            // 
            colWebPage.Caption = "Webseite";
            colWebPage.FieldName = "Contact.WebPage";
            colWebPage.Name = "colWebPage";
            colWebPage.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colVorgangZustaendig
            // 
            colVorgangZustaendig.Caption = "Zuständig";
            colVorgangZustaendig.FieldName = "Contact.VorgangZustaendig";
            colVorgangZustaendig.Name = "colVorgangZustaendig";
            colVorgangZustaendig.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // RepositoryItemMemoEdit1
            // 
            RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1";
            // 
            // SearchLookUpEdit1
            // 
            SearchLookUpEdit1.EditValue = "";
            SearchLookUpEdit1.Location = new System.Drawing.Point(3, 3);
            SearchLookUpEdit1.Name = "SearchLookUpEdit1";
            SearchLookUpEdit1.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup;
            SearchLookUpEdit1.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "Hinzufügen", -1, true, true, false, EditorButtonImageOptions1, new DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", null, null, DevExpress.Utils.ToolTipAnchor.Default) });
            SearchLookUpEdit1.Properties.DataSource = XpInstantFeedbackSource1;
            SearchLookUpEdit1.Properties.DisplayMember = "CompanyName";
            SearchLookUpEdit1.Properties.NullText = "";
            SearchLookUpEdit1.Properties.PopupFindMode = DevExpress.XtraEditors.FindMode.Always;
            SearchLookUpEdit1.Properties.PopupView = SearchLookUpEdit1View;
            SearchLookUpEdit1.Properties.ShowClearButton = false;
            SearchLookUpEdit1.Properties.ShowFooter = false;
            SearchLookUpEdit1.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor;
            SearchLookUpEdit1.Properties.ValueMember = "OIContactID";
            SearchLookUpEdit1.Size = new System.Drawing.Size(100, 20);
            SearchLookUpEdit1.TabIndex = 4;
            // 
            // SearchLookUpEdit1View
            // 
            SearchLookUpEdit1View.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] { colCompanyName, colLastName, colFirstName, colDepartment, colFileAs, colOid, colAdrFeld1, colAdrFeld2, colAdrFeld3, colAdrFeld4, colAdrFeld5, colAdrFeld6, colAdrFeld7, colAdrFeld8 });
            SearchLookUpEdit1View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            SearchLookUpEdit1View.Name = "SearchLookUpEdit1View";
            SearchLookUpEdit1View.OptionsBehavior.Editable = false;
            SearchLookUpEdit1View.OptionsBehavior.ReadOnly = true;
            SearchLookUpEdit1View.OptionsFind.FindDelay = 600;
            SearchLookUpEdit1View.OptionsFind.FindFilterColumns = "CompanyName;LastName;FirstName;Department;FileAs";
            SearchLookUpEdit1View.OptionsFind.ShowFindButton = false;
            SearchLookUpEdit1View.OptionsSelection.EnableAppearanceFocusedCell = false;
            SearchLookUpEdit1View.OptionsView.ColumnAutoWidth = false;
            SearchLookUpEdit1View.OptionsView.ShowAutoFilterRow = true;
            SearchLookUpEdit1View.OptionsView.ShowGroupPanel = false;
            SearchLookUpEdit1View.OptionsView.WaitAnimationOptions = DevExpress.XtraEditors.WaitAnimationOptions.Indicator;
            SearchLookUpEdit1View.SortInfo.AddRange(new DevExpress.XtraGrid.Columns.GridColumnSortInfo[] { new DevExpress.XtraGrid.Columns.GridColumnSortInfo(colCompanyName, DevExpress.Data.ColumnSortOrder.Ascending), new DevExpress.XtraGrid.Columns.GridColumnSortInfo(colLastName, DevExpress.Data.ColumnSortOrder.Ascending) });
            // 
            // colCompanyName
            // 
            colCompanyName.FieldName = "CompanyName";
            colCompanyName.Name = "colCompanyName";
            colCompanyName.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            colCompanyName.Visible = true;
            colCompanyName.VisibleIndex = 0;
            colCompanyName.Width = 130;
            // 
            // colLastName
            // 
            colLastName.FieldName = "LastName";
            colLastName.Name = "colLastName";
            colLastName.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            colLastName.Visible = true;
            colLastName.VisibleIndex = 1;
            colLastName.Width = 100;
            // 
            // colFirstName
            // 
            colFirstName.FieldName = "FirstName";
            colFirstName.Name = "colFirstName";
            colFirstName.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            colFirstName.Visible = true;
            colFirstName.VisibleIndex = 2;
            colFirstName.Width = 90;
            // 
            // colDepartment
            // 
            colDepartment.FieldName = "Department";
            colDepartment.Name = "colDepartment";
            colDepartment.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            colDepartment.Visible = true;
            colDepartment.VisibleIndex = 3;
            colDepartment.Width = 90;
            // 
            // colFileAs
            // 
            colFileAs.FieldName = "FileAs";
            colFileAs.Name = "colFileAs";
            colFileAs.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            colFileAs.Visible = true;
            colFileAs.VisibleIndex = 4;
            colFileAs.Width = 131;
            // 
            // colOid
            // 
            colOid.FieldName = "Oid";
            colOid.Name = "colOid";
            colOid.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            // 
            // colAdrFeld1
            // 
            colAdrFeld1.FieldName = "AdrFeld1";
            colAdrFeld1.Name = "colAdrFeld1";
            colAdrFeld1.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            colAdrFeld1.Visible = true;
            colAdrFeld1.VisibleIndex = 5;
            colAdrFeld1.Width = 90;
            // 
            // colAdrFeld2
            // 
            colAdrFeld2.FieldName = "AdrFeld2";
            colAdrFeld2.Name = "colAdrFeld2";
            colAdrFeld2.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            colAdrFeld2.Visible = true;
            colAdrFeld2.VisibleIndex = 6;
            colAdrFeld2.Width = 90;
            // 
            // colAdrFeld3
            // 
            colAdrFeld3.FieldName = "AdrFeld3";
            colAdrFeld3.Name = "colAdrFeld3";
            colAdrFeld3.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            colAdrFeld3.Visible = true;
            colAdrFeld3.VisibleIndex = 7;
            colAdrFeld3.Width = 90;
            // 
            // colAdrFeld4
            // 
            colAdrFeld4.FieldName = "AdrFeld4";
            colAdrFeld4.Name = "colAdrFeld4";
            colAdrFeld4.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            colAdrFeld4.Visible = true;
            colAdrFeld4.VisibleIndex = 8;
            colAdrFeld4.Width = 90;
            // 
            // colAdrFeld5
            // 
            colAdrFeld5.FieldName = "AdrFeld5";
            colAdrFeld5.Name = "colAdrFeld5";
            colAdrFeld5.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            colAdrFeld5.Visible = true;
            colAdrFeld5.VisibleIndex = 9;
            colAdrFeld5.Width = 90;
            // 
            // colAdrFeld6
            // 
            colAdrFeld6.FieldName = "AdrFeld6";
            colAdrFeld6.Name = "colAdrFeld6";
            colAdrFeld6.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            colAdrFeld6.Visible = true;
            colAdrFeld6.VisibleIndex = 10;
            colAdrFeld6.Width = 90;
            // 
            // colAdrFeld7
            // 
            colAdrFeld7.FieldName = "AdrFeld7";
            colAdrFeld7.Name = "colAdrFeld7";
            colAdrFeld7.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            colAdrFeld7.Visible = true;
            colAdrFeld7.VisibleIndex = 11;
            colAdrFeld7.Width = 90;
            // 
            // colAdrFeld8
            // 
            colAdrFeld8.FieldName = "AdrFeld8";
            colAdrFeld8.Name = "colAdrFeld8";
            colAdrFeld8.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            colAdrFeld8.Visible = true;
            colAdrFeld8.VisibleIndex = 12;
            colAdrFeld8.Width = 90;
            // 
            // BarManager1
            // 
            BarManager1.DockControls.Add(barDockControlTop);
            BarManager1.DockControls.Add(barDockControlBottom);
            BarManager1.DockControls.Add(barDockControlLeft);
            BarManager1.DockControls.Add(barDockControlRight);
            BarManager1.Form = this;
            BarManager1.Items.AddRange(new DevExpress.XtraBars.BarItem[] { BarButtonItemRemove, BarButtonItemRemoveAll, BarButtonItemOpen });
            BarManager1.MaxItemId = 3;
            // 
            // barDockControlTop
            // 
            barDockControlTop.CausesValidation = false;
            barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top;
            barDockControlTop.Location = new System.Drawing.Point(0, 0);
            barDockControlTop.Manager = BarManager1;
            barDockControlTop.Size = new System.Drawing.Size(610, 0);
            // 
            // barDockControlBottom
            // 
            barDockControlBottom.CausesValidation = false;
            barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom;
            barDockControlBottom.Location = new System.Drawing.Point(0, 306);
            barDockControlBottom.Manager = BarManager1;
            barDockControlBottom.Size = new System.Drawing.Size(610, 0);
            // 
            // barDockControlLeft
            // 
            barDockControlLeft.CausesValidation = false;
            barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left;
            barDockControlLeft.Location = new System.Drawing.Point(0, 0);
            barDockControlLeft.Manager = BarManager1;
            barDockControlLeft.Size = new System.Drawing.Size(0, 306);
            // 
            // barDockControlRight
            // 
            barDockControlRight.CausesValidation = false;
            barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right;
            barDockControlRight.Location = new System.Drawing.Point(610, 0);
            barDockControlRight.Manager = BarManager1;
            barDockControlRight.Size = new System.Drawing.Size(0, 306);
            // 
            // BarButtonItemRemove
            // 
            BarButtonItemRemove.Caption = "Entfernen";
            BarButtonItemRemove.Id = 0;
            BarButtonItemRemove.Name = "BarButtonItemRemove";
            // 
            // BarButtonItemRemoveAll
            // 
            BarButtonItemRemoveAll.Caption = "Alle Entfernen";
            BarButtonItemRemoveAll.Id = 1;
            BarButtonItemRemoveAll.Name = "BarButtonItemRemoveAll";
            // 
            // BarButtonItemOpen
            // 
            BarButtonItemOpen.Caption = "Öffnen";
            BarButtonItemOpen.Id = 2;
            BarButtonItemOpen.Name = "BarButtonItemOpen";
            // 
            // PopupMenu1
            // 
            PopupMenu1.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] { new DevExpress.XtraBars.LinkPersistInfo(BarButtonItemOpen), new DevExpress.XtraBars.LinkPersistInfo(BarButtonItemRemove, true), new DevExpress.XtraBars.LinkPersistInfo(BarButtonItemRemoveAll) });
            PopupMenu1.Manager = BarManager1;
            PopupMenu1.Name = "PopupMenu1";
            // 
            // ContactLinkControl
            // 
            AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            Controls.Add(SearchLookUpEdit1);
            Controls.Add(ContactLinksGridControl);
            Controls.Add(barDockControlLeft);
            Controls.Add(barDockControlRight);
            Controls.Add(barDockControlBottom);
            Controls.Add(barDockControlTop);
            Name = "ContactLinkControl";
            Size = new System.Drawing.Size(610, 306);
            ((System.ComponentModel.ISupportInitialize)UnitOfWork1).EndInit();
            ((System.ComponentModel.ISupportInitialize)ContactLinksGridControl).EndInit();
            ((System.ComponentModel.ISupportInitialize)ContactLinksGridView).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemMRUEdit1).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemMemoExEdit1).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemMemoEdit1).EndInit();
            ((System.ComponentModel.ISupportInitialize)SearchLookUpEdit1.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)SearchLookUpEdit1View).EndInit();
            ((System.ComponentModel.ISupportInitialize)BarManager1).EndInit();
            ((System.ComponentModel.ISupportInitialize)PopupMenu1).EndInit();
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
