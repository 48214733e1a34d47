using System;
using System.Diagnostics;
using System.Drawing;
using DevExpress.Utils;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Columns;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Forms;
public partial class VerteilerControl : DevExpress.XtraEditors.XtraUserControl
{
    [System.Diagnostics.DebuggerStepThrough()]
    private void InitializeComponent()
    {
        components = new System.ComponentModel.Container();
        RealTimeSource1 = new DevExpress.Data.RealTimeSource();
        VerteilerGridControl = new DevExpress.XtraGrid.GridControl();
        VerteilerGridView = new DevExpress.XtraGrid.Views.Grid.GridView();
        colOid = new DevExpress.XtraGrid.Columns.GridColumn();
        colAdrFeld1 = new DevExpress.XtraGrid.Columns.GridColumn();
        colAdrFeld2 = new DevExpress.XtraGrid.Columns.GridColumn();
        colAdrFeld3 = new DevExpress.XtraGrid.Columns.GridColumn();
        colAdrFeld4 = new DevExpress.XtraGrid.Columns.GridColumn();
        colAdrFeld5 = new DevExpress.XtraGrid.Columns.GridColumn();
        colAdrFeld6 = new DevExpress.XtraGrid.Columns.GridColumn();
        colAdrFeld7 = new DevExpress.XtraGrid.Columns.GridColumn();
        colAdrFeld8 = new DevExpress.XtraGrid.Columns.GridColumn();
        colIndex1 = new DevExpress.XtraGrid.Columns.GridColumn();
        colIndex2 = new DevExpress.XtraGrid.Columns.GridColumn();
        colIndex3 = new DevExpress.XtraGrid.Columns.GridColumn();
        colIndex4 = new DevExpress.XtraGrid.Columns.GridColumn();
        colIndex5 = new DevExpress.XtraGrid.Columns.GridColumn();
        colIndex6 = new DevExpress.XtraGrid.Columns.GridColumn();
        colEntryID = new DevExpress.XtraGrid.Columns.GridColumn();
        colOIContactID = new DevExpress.XtraGrid.Columns.GridColumn();
        colFolderPath = new DevExpress.XtraGrid.Columns.GridColumn();
        colFolderName = new DevExpress.XtraGrid.Columns.GridColumn();
        colBirthday = new DevExpress.XtraGrid.Columns.GridColumn();
        colCreationTime = new DevExpress.XtraGrid.Columns.GridColumn();
        colLastModificationTime = new DevExpress.XtraGrid.Columns.GridColumn();
        colTitle = new DevExpress.XtraGrid.Columns.GridColumn();
        colTitleAcademic = new DevExpress.XtraGrid.Columns.GridColumn();
        colTitlePredicate = new DevExpress.XtraGrid.Columns.GridColumn();
        colFirstName = new DevExpress.XtraGrid.Columns.GridColumn();
        colLastName = new DevExpress.XtraGrid.Columns.GridColumn();
        colCompanyName = new DevExpress.XtraGrid.Columns.GridColumn();
        colFullName = new DevExpress.XtraGrid.Columns.GridColumn();
        colMailingAddressCity = new DevExpress.XtraGrid.Columns.GridColumn();
        colMailingAddressCountry = new DevExpress.XtraGrid.Columns.GridColumn();
        colMailingAddressPostalCode = new DevExpress.XtraGrid.Columns.GridColumn();
        colMailingAddressPostOfficeBox = new DevExpress.XtraGrid.Columns.GridColumn();
        colMailingAddressState = new DevExpress.XtraGrid.Columns.GridColumn();
        colMailingAddressStreet = new DevExpress.XtraGrid.Columns.GridColumn();
        colEmail1Address = new DevExpress.XtraGrid.Columns.GridColumn();
        colEmail2Address = new DevExpress.XtraGrid.Columns.GridColumn();
        colEmail3Address = new DevExpress.XtraGrid.Columns.GridColumn();
        colBusiness2TelephoneNumber = new DevExpress.XtraGrid.Columns.GridColumn();
        colBusinessFaxNumber = new DevExpress.XtraGrid.Columns.GridColumn();
        colBusinessTelephoneNumber = new DevExpress.XtraGrid.Columns.GridColumn();
        colHomeTelephoneNumber = new DevExpress.XtraGrid.Columns.GridColumn();
        colMobileTelephoneNumber = new DevExpress.XtraGrid.Columns.GridColumn();
        colUser1 = new DevExpress.XtraGrid.Columns.GridColumn();
        colUser2 = new DevExpress.XtraGrid.Columns.GridColumn();
        colUser3 = new DevExpress.XtraGrid.Columns.GridColumn();
        colUser4 = new DevExpress.XtraGrid.Columns.GridColumn();
        colCategories = new DevExpress.XtraGrid.Columns.GridColumn();
        colConversationTopic = new DevExpress.XtraGrid.Columns.GridColumn();
        colDepartment = new DevExpress.XtraGrid.Columns.GridColumn();
        colFileAs = new DevExpress.XtraGrid.Columns.GridColumn();
        colJobTitle = new DevExpress.XtraGrid.Columns.GridColumn();
        colOfficeLocation = new DevExpress.XtraGrid.Columns.GridColumn();
        colVorgangZustaendig = new DevExpress.XtraGrid.Columns.GridColumn();
        colWebPage = new DevExpress.XtraGrid.Columns.GridColumn();
        colVerteilerType = new DevExpress.XtraGrid.Columns.GridColumn();
        RepositoryItemImageComboBox1 = new DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox();
        ContainerFixComponent1 = new Elledex.VisualStudioHelper.ContainerFixComponent(components);
        SvgImageCollection1 = new DevExpress.Utils.SvgImageCollection(components);
        ((System.ComponentModel.ISupportInitialize)VerteilerGridControl).BeginInit();
        ((System.ComponentModel.ISupportInitialize)VerteilerGridView).BeginInit();
        ((System.ComponentModel.ISupportInitialize)RepositoryItemImageComboBox1).BeginInit();
        ((System.ComponentModel.ISupportInitialize)SvgImageCollection1).BeginInit();
        SuspendLayout();
        // 
        // RealTimeSource1
        // 
        RealTimeSource1.DisplayableProperties = (string)null;
        // 
        // VerteilerGridControl
        // 
        VerteilerGridControl.Cursor = System.Windows.Forms.Cursors.Default;
        VerteilerGridControl.DataSource = RealTimeSource1;
        VerteilerGridControl.Dock = System.Windows.Forms.DockStyle.Fill;
        VerteilerGridControl.Location = new Point(0, 0);
        VerteilerGridControl.MainView = VerteilerGridView;
        VerteilerGridControl.Name = "VerteilerGridControl";
        VerteilerGridControl.RepositoryItems.AddRange(new RepositoryItem[] { RepositoryItemImageComboBox1 });
        VerteilerGridControl.Size = new Size(579, 235);
        VerteilerGridControl.TabIndex = 0;
        VerteilerGridControl.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] { VerteilerGridView });
        // 
        // VerteilerGridView
        // 
        VerteilerGridView.Columns.AddRange(new GridColumn[] { colOid, colAdrFeld1, colAdrFeld2, colAdrFeld3, colAdrFeld4, colAdrFeld5, colAdrFeld6, colAdrFeld7, colAdrFeld8, colIndex1, colIndex2, colIndex3, colIndex4, colIndex5, colIndex6, colEntryID, colOIContactID, colFolderPath, colFolderName, colBirthday, colCreationTime, colLastModificationTime, colTitle, colTitleAcademic, colTitlePredicate, colFirstName, colLastName, colCompanyName, colFullName, colMailingAddressCity, colMailingAddressCountry, colMailingAddressPostalCode, colMailingAddressPostOfficeBox, colMailingAddressState, colMailingAddressStreet, colEmail1Address, colEmail2Address, colEmail3Address, colBusiness2TelephoneNumber, colBusinessFaxNumber, colBusinessTelephoneNumber, colHomeTelephoneNumber, colMobileTelephoneNumber, colUser1, colUser2, colUser3, colUser4, colCategories, colConversationTopic, colDepartment, colFileAs, colJobTitle, colOfficeLocation, colVorgangZustaendig, colWebPage, colVerteilerType });
        VerteilerGridView.GridControl = VerteilerGridControl;
        VerteilerGridView.GroupCount = 1;
        VerteilerGridView.GroupSummary.AddRange(new DevExpress.XtraGrid.GridSummaryItem[] { new DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Count, "", null, "({0})") });
        VerteilerGridView.Name = "VerteilerGridView";
        VerteilerGridView.OptionsBehavior.AutoExpandAllGroups = true;
        VerteilerGridView.OptionsBehavior.Editable = false;
        VerteilerGridView.OptionsBehavior.KeepFocusedRowOnUpdate = false;
        VerteilerGridView.OptionsBehavior.ReadOnly = true;
        VerteilerGridView.OptionsCustomization.CustomizationFormSearchBoxVisible = true;
        VerteilerGridView.OptionsDetail.EnableMasterViewMode = false;
        VerteilerGridView.OptionsFilter.UseNewCustomFilterDialog = true;
        VerteilerGridView.OptionsFind.FindDelay = 700;
        VerteilerGridView.OptionsFind.ShowFindButton = false;
        VerteilerGridView.OptionsMenu.ShowGroupSummaryEditorItem = true;
        VerteilerGridView.OptionsSelection.MultiSelect = true;
        VerteilerGridView.OptionsView.ColumnAutoWidth = false;
        VerteilerGridView.OptionsView.ShowAutoFilterRow = true;
        VerteilerGridView.OptionsView.ShowGroupedColumns = true;
        VerteilerGridView.SortInfo.AddRange(new DevExpress.XtraGrid.Columns.GridColumnSortInfo[] {
            new DevExpress.XtraGrid.Columns.GridColumnSortInfo(colVerteilerType, DevExpress.Data.ColumnSortOrder.Ascending),
            new DevExpress.XtraGrid.Columns.GridColumnSortInfo(colLastName, DevExpress.Data.ColumnSortOrder.Ascending)});
        // 
        // colOid
        // 
        colOid.FieldName = "Oid";
        colOid.Name = "colOid";
        colOid.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colOid.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colAdrFeld1
        // 
        colAdrFeld1.FieldName = "AdrFeld1";
        colAdrFeld1.Name = "colAdrFeld1";
        colAdrFeld1.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colAdrFeld1.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colAdrFeld2
        // 
        colAdrFeld2.FieldName = "AdrFeld2";
        colAdrFeld2.Name = "colAdrFeld2";
        colAdrFeld2.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colAdrFeld2.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colAdrFeld3
        // 
        colAdrFeld3.FieldName = "AdrFeld3";
        colAdrFeld3.Name = "colAdrFeld3";
        colAdrFeld3.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colAdrFeld3.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colAdrFeld4
        // 
        colAdrFeld4.FieldName = "AdrFeld4";
        colAdrFeld4.Name = "colAdrFeld4";
        colAdrFeld4.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colAdrFeld4.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colAdrFeld5
        // 
        colAdrFeld5.FieldName = "AdrFeld5";
        colAdrFeld5.Name = "colAdrFeld5";
        colAdrFeld5.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colAdrFeld5.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colAdrFeld6
        // 
        colAdrFeld6.FieldName = "AdrFeld6";
        colAdrFeld6.Name = "colAdrFeld6";
        colAdrFeld6.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colAdrFeld6.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colAdrFeld7
        // 
        colAdrFeld7.FieldName = "AdrFeld7";
        colAdrFeld7.Name = "colAdrFeld7";
        colAdrFeld7.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colAdrFeld7.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colAdrFeld8
        // 
        colAdrFeld8.FieldName = "AdrFeld8";
        colAdrFeld8.Name = "colAdrFeld8";
        colAdrFeld8.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colAdrFeld8.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colIndex1
        // 
        colIndex1.FieldName = "Index1";
        colIndex1.Name = "colIndex1";
        colIndex1.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colIndex1.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colIndex2
        // 
        colIndex2.FieldName = "Index2";
        colIndex2.Name = "colIndex2";
        colIndex2.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colIndex2.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colIndex3
        // 
        colIndex3.FieldName = "Index3";
        colIndex3.Name = "colIndex3";
        colIndex3.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colIndex3.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colIndex4
        // 
        colIndex4.FieldName = "Index4";
        colIndex4.Name = "colIndex4";
        colIndex4.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colIndex4.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colIndex5
        // 
        colIndex5.FieldName = "Index5";
        colIndex5.Name = "colIndex5";
        colIndex5.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colIndex5.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colIndex6
        // 
        colIndex6.FieldName = "Index6";
        colIndex6.Name = "colIndex6";
        colIndex6.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colIndex6.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colEntryID
        // 
        colEntryID.FieldName = "EntryID";
        colEntryID.Name = "colEntryID";
        colEntryID.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colEntryID.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colOIContactID
        // 
        colOIContactID.FieldName = "OIContactID";
        colOIContactID.Name = "colOIContactID";
        colOIContactID.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colOIContactID.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colFolderPath
        // 
        colFolderPath.FieldName = "FolderPath";
        colFolderPath.Name = "colFolderPath";
        colFolderPath.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colFolderPath.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colFolderName
        // 
        colFolderName.FieldName = "FolderName";
        colFolderName.Name = "colFolderName";
        colFolderName.OptionsColumn.ReadOnly = true;
        colFolderName.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colFolderName.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colBirthday
        // 
        colBirthday.FieldName = "Birthday";
        colBirthday.Name = "colBirthday";
        colBirthday.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colBirthday.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colCreationTime
        // 
        colCreationTime.DisplayFormat.FormatString = "dd.MM.yyyy HH:mm";
        colCreationTime.DisplayFormat.FormatType = FormatType.DateTime;
        colCreationTime.FieldName = "CreationTime";
        colCreationTime.Name = "colCreationTime";
        colCreationTime.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colCreationTime.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colLastModificationTime
        // 
        colLastModificationTime.DisplayFormat.FormatString = "dd.MM.yyyy HH:mm";
        colLastModificationTime.DisplayFormat.FormatType = FormatType.DateTime;
        colLastModificationTime.FieldName = "LastModificationTime";
        colLastModificationTime.Name = "colLastModificationTime";
        colLastModificationTime.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colLastModificationTime.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colTitle
        // 
        colTitle.FieldName = "Title";
        colTitle.Name = "colTitle";
        colTitle.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colTitle.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colTitleAcademic
        // 
        colTitleAcademic.FieldName = "TitleAcademic";
        colTitleAcademic.Name = "colTitleAcademic";
        colTitleAcademic.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colTitleAcademic.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colTitlePredicate
        // 
        colTitlePredicate.FieldName = "TitlePredicate";
        colTitlePredicate.Name = "colTitlePredicate";
        colTitlePredicate.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colTitlePredicate.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colFirstName
        // 
        colFirstName.FieldName = "FirstName";
        colFirstName.Name = "colFirstName";
        colFirstName.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colFirstName.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        colFirstName.Visible = true;
        colFirstName.VisibleIndex = 2;
        colFirstName.Width = 110;
        // 
        // colLastName
        // 
        colLastName.FieldName = "LastName";
        colLastName.Name = "colLastName";
        colLastName.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colLastName.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        colLastName.Visible = true;
        colLastName.VisibleIndex = 1;
        colLastName.Width = 110;
        // 
        // colCompanyName
        // 
        colCompanyName.FieldName = "CompanyName";
        colCompanyName.Name = "colCompanyName";
        colCompanyName.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colCompanyName.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        colCompanyName.Visible = true;
        colCompanyName.VisibleIndex = 3;
        colCompanyName.Width = 120;
        // 
        // colFullName
        // 
        colFullName.FieldName = "FullName";
        colFullName.Name = "colFullName";
        colFullName.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colFullName.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colMailingAddressCity
        // 
        colMailingAddressCity.FieldName = "MailingAddressCity";
        colMailingAddressCity.Name = "colMailingAddressCity";
        colMailingAddressCity.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colMailingAddressCity.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colMailingAddressCountry
        // 
        colMailingAddressCountry.FieldName = "MailingAddressCountry";
        colMailingAddressCountry.Name = "colMailingAddressCountry";
        colMailingAddressCountry.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colMailingAddressCountry.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colMailingAddressPostalCode
        // 
        colMailingAddressPostalCode.FieldName = "MailingAddressPostalCode";
        colMailingAddressPostalCode.Name = "colMailingAddressPostalCode";
        colMailingAddressPostalCode.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colMailingAddressPostalCode.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colMailingAddressPostOfficeBox
        // 
        colMailingAddressPostOfficeBox.FieldName = "MailingAddressPostOfficeBox";
        colMailingAddressPostOfficeBox.Name = "colMailingAddressPostOfficeBox";
        colMailingAddressPostOfficeBox.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colMailingAddressPostOfficeBox.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colMailingAddressState
        // 
        colMailingAddressState.FieldName = "MailingAddressState";
        colMailingAddressState.Name = "colMailingAddressState";
        colMailingAddressState.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colMailingAddressState.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colMailingAddressStreet
        // 
        colMailingAddressStreet.FieldName = "MailingAddressStreet";
        colMailingAddressStreet.Name = "colMailingAddressStreet";
        colMailingAddressStreet.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colMailingAddressStreet.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colEmail1Address
        // 
        colEmail1Address.FieldName = "Email1Address";
        colEmail1Address.Name = "colEmail1Address";
        colEmail1Address.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colEmail1Address.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        colEmail1Address.Visible = true;
        colEmail1Address.VisibleIndex = 4;
        colEmail1Address.Width = 110;
        // 
        // colEmail2Address
        // 
        colEmail2Address.FieldName = "Email2Address";
        colEmail2Address.Name = "colEmail2Address";
        colEmail2Address.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colEmail2Address.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        colEmail2Address.Width = 110;
        // 
        // colEmail3Address
        // 
        colEmail3Address.FieldName = "Email3Address";
        colEmail3Address.Name = "colEmail3Address";
        colEmail3Address.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colEmail3Address.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        colEmail3Address.Width = 110;
        // 
        // colBusiness2TelephoneNumber
        // 
        colBusiness2TelephoneNumber.FieldName = "Business2TelephoneNumber";
        colBusiness2TelephoneNumber.Name = "colBusiness2TelephoneNumber";
        colBusiness2TelephoneNumber.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colBusiness2TelephoneNumber.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        colBusiness2TelephoneNumber.Width = 110;
        // 
        // colBusinessFaxNumber
        // 
        colBusinessFaxNumber.FieldName = "BusinessFaxNumber";
        colBusinessFaxNumber.Name = "colBusinessFaxNumber";
        colBusinessFaxNumber.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colBusinessFaxNumber.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        colBusinessFaxNumber.Width = 110;
        // 
        // colBusinessTelephoneNumber
        // 
        colBusinessTelephoneNumber.FieldName = "BusinessTelephoneNumber";
        colBusinessTelephoneNumber.Name = "colBusinessTelephoneNumber";
        colBusinessTelephoneNumber.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colBusinessTelephoneNumber.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        colBusinessTelephoneNumber.Visible = true;
        colBusinessTelephoneNumber.VisibleIndex = 5;
        colBusinessTelephoneNumber.Width = 110;
        // 
        // colHomeTelephoneNumber
        // 
        colHomeTelephoneNumber.FieldName = "HomeTelephoneNumber";
        colHomeTelephoneNumber.Name = "colHomeTelephoneNumber";
        colHomeTelephoneNumber.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colHomeTelephoneNumber.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        colHomeTelephoneNumber.Visible = true;
        colHomeTelephoneNumber.VisibleIndex = 6;
        colHomeTelephoneNumber.Width = 110;
        // 
        // colMobileTelephoneNumber
        // 
        colMobileTelephoneNumber.FieldName = "MobileTelephoneNumber";
        colMobileTelephoneNumber.Name = "colMobileTelephoneNumber";
        colMobileTelephoneNumber.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colMobileTelephoneNumber.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        colMobileTelephoneNumber.Visible = true;
        colMobileTelephoneNumber.VisibleIndex = 7;
        colMobileTelephoneNumber.Width = 110;
        // 
        // colUser1
        // 
        colUser1.FieldName = "User1";
        colUser1.Name = "colUser1";
        colUser1.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colUser1.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colUser2
        // 
        colUser2.FieldName = "User2";
        colUser2.Name = "colUser2";
        colUser2.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colUser2.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colUser3
        // 
        colUser3.FieldName = "User3";
        colUser3.Name = "colUser3";
        colUser3.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colUser3.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colUser4
        // 
        colUser4.FieldName = "User4";
        colUser4.Name = "colUser4";
        colUser4.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colUser4.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colCategories
        // 
        colCategories.FieldName = "Categories";
        colCategories.Name = "colCategories";
        colCategories.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colCategories.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        colCategories.Visible = true;
        colCategories.VisibleIndex = 8;
        colCategories.Width = 120;
        // 
        // colConversationTopic
        // 
        colConversationTopic.FieldName = "ConversationTopic";
        colConversationTopic.Name = "colConversationTopic";
        colConversationTopic.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colConversationTopic.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colDepartment
        // 
        colDepartment.FieldName = "Department";
        colDepartment.Name = "colDepartment";
        colDepartment.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colDepartment.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        colDepartment.Visible = true;
        colDepartment.VisibleIndex = 9;
        colDepartment.Width = 120;
        // 
        // colFileAs
        // 
        colFileAs.FieldName = "FileAs";
        colFileAs.Name = "colFileAs";
        colFileAs.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colFileAs.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        colFileAs.Visible = true;
        colFileAs.VisibleIndex = 10;
        colFileAs.Width = 120;
        // 
        // colJobTitle
        // 
        colJobTitle.FieldName = "JobTitle";
        colJobTitle.Name = "colJobTitle";
        colJobTitle.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colJobTitle.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        colJobTitle.Visible = true;
        colJobTitle.VisibleIndex = 11;
        colJobTitle.Width = 125;
        // 
        // colOfficeLocation
        // 
        colOfficeLocation.FieldName = "OfficeLocation";
        colOfficeLocation.Name = "colOfficeLocation";
        colOfficeLocation.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colOfficeLocation.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colVorgangZustaendig
        // 
        colVorgangZustaendig.FieldName = "VorgangZustaendig";
        colVorgangZustaendig.Name = "colVorgangZustaendig";
        colVorgangZustaendig.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colVorgangZustaendig.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colWebPage
        // 
        colWebPage.FieldName = "WebPage";
        colWebPage.Name = "colWebPage";
        colWebPage.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colWebPage.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        // 
        // colVerteilerType
        // 
        colVerteilerType.Caption = "Typ";
        colVerteilerType.ColumnEdit = RepositoryItemImageComboBox1;
        colVerteilerType.FieldName = "VerteilerType";
        colVerteilerType.Fixed = FixedStyle.Left;
        colVerteilerType.MaxWidth = 50;
        colVerteilerType.MinWidth = 50;
        colVerteilerType.Name = "colVerteilerType";
        colVerteilerType.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.True;
        colVerteilerType.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
        colVerteilerType.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value;
        colVerteilerType.ToolTip = "Verteiler Typ";
        colVerteilerType.Visible = true;
        colVerteilerType.VisibleIndex = 0;
        colVerteilerType.Width = 50;
        // 
        // RepositoryItemImageComboBox1
        // 
        RepositoryItemImageComboBox1.AutoHeight = false;
        RepositoryItemImageComboBox1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
        RepositoryItemImageComboBox1.GlyphAlignment = HorzAlignment.Center;
        RepositoryItemImageComboBox1.Items.AddRange(new DevExpress.XtraEditors.Controls.ImageComboBoxItem[] { new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Kontakt", "Contact", 0), new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Outlook Adressbuch", "OAB", 1), new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Kategorie", "Category", 2) });
        RepositoryItemImageComboBox1.Name = "RepositoryItemImageComboBox1";
        RepositoryItemImageComboBox1.SmallImages = SvgImageCollection1;
        // 
        // SvgImageCollection1
        // 
        SvgImageCollection1.Add("bo_contact", "image://svgimages/business objects/bo_contact.svg");
        SvgImageCollection1.Add("outlookimport", "image://svgimages/scheduling/outlookimport.svg");
        SvgImageCollection1.Add("categorize", "image://svgimages/outlook inspired/categorize.svg");
        // 
        // VerteilerControl
        // 
        AutoScaleDimensions = new SizeF(6f, 13f);
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        Controls.Add(VerteilerGridControl);
        Name = "VerteilerControl";
        Size = new Size(579, 235);
        ((System.ComponentModel.ISupportInitialize)VerteilerGridControl).EndInit();
        ((System.ComponentModel.ISupportInitialize)VerteilerGridView).EndInit();
        ((System.ComponentModel.ISupportInitialize)RepositoryItemImageComboBox1).EndInit();
        ((System.ComponentModel.ISupportInitialize)SvgImageCollection1).EndInit();
        ResumeLayout(false);
    }
}
