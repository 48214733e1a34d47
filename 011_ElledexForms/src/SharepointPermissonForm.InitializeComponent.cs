/*
 * Builds a ribbon form whose grid edits PermissionSharepoint rows and picks each row's contact
 * through a search lookup fed by an XPO instant-feedback source of XPOContact.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using DevExpress.Data;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Filtering;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid;
using Elledex.Core;
using static Elledex.Core.APIOI;
using Elledex.Core.Items;
using Elledex.Enums;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using PGK.Extensions;
using ResourcesOwnCloud = Elledex.Forms.My.Resources.Resources;

namespace Elledex.Forms
{
    public partial class SharepointPermissonForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {

        /// <summary>
        /// A GroupCount of 1 groups rows by the first sort column, Typ, and the format rule shades
        /// a whole row silver wherever ReadOnlyInt is true.
        /// </summary>
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            var GridFormatRule1 = new GridFormatRule();
            var FormatConditionRuleValue1 = new FormatConditionRuleValue();
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(SharepointPermissonForm));
            var SuperToolTip1 = new DevExpress.Utils.SuperToolTip();
            var ToolTipItem1 = new DevExpress.Utils.ToolTipItem();
            var SuperToolTip2 = new DevExpress.Utils.SuperToolTip();
            var ToolTipItem2 = new DevExpress.Utils.ToolTipItem();
            GridControl1 = new GridControl();
            BindingSourcePerMissonsSharepoint = new System.Windows.Forms.BindingSource(components);
            GridViewMain = new GridView();
            colTyp = new GridColumn();
            colCanRead = new GridColumn();
            colCanWrite = new GridColumn();
            colOIContactID = new GridColumn();
            RepositoryItemSearchLookUpEditContact = new RepositoryItemSearchLookUpEdit();
            XpInstantFeedbackSourceContactID = new DevExpress.Xpo.XPInstantFeedbackSource(components);
            RepositoryItemSearchLookUpEditContactView = new GridView();
            colFileAs = new GridColumn();
            colCompanyName = new GridColumn();
            colLastName = new GridColumn();
            colFirstName = new GridColumn();
            colDepartment = new GridColumn();
            colOIContactID1 = new GridColumn();
            colMDBUserName = new GridColumn();
            colEMail = new GridColumn();
            colExperiationDate = new GridColumn();
            RepositoryItemDateEdit1 = new RepositoryItemDateEdit();
            colPermissionID = new GridColumn();
            colReadOnlyInt = new GridColumn();
            RibbonControl1 = new DevExpress.XtraBars.Ribbon.RibbonControl();
            BarButtonItemOK = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemAddNew = new DevExpress.XtraBars.BarButtonItem();
            BarStaticItemFileName = new DevExpress.XtraBars.BarStaticItem();
            BarButtonItemShowOnline = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemDeleteRow = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemResetWindow = new DevExpress.XtraBars.BarButtonItem();
            BarEditItemSigniusTyp = new DevExpress.XtraBars.BarEditItem();
            RepositoryItemImageComboBoxSigniusTyp = new RepositoryItemImageComboBox();
            BarStaticItemSkippedContacts = new DevExpress.XtraBars.BarStaticItem();
            RibbonPage1 = new DevExpress.XtraBars.Ribbon.RibbonPage();
            RibbonPageGroup1 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonPageGroupSignius = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RepositoryItemImageComboBox1 = new RepositoryItemImageComboBox();
            RibbonStatusBar1 = new DevExpress.XtraBars.Ribbon.RibbonStatusBar();
            RibbonPage2 = new DevExpress.XtraBars.Ribbon.RibbonPage();
            ((System.ComponentModel.ISupportInitialize)GridControl1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)BindingSourcePerMissonsSharepoint).BeginInit();
            ((System.ComponentModel.ISupportInitialize)GridViewMain).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemSearchLookUpEditContact).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemSearchLookUpEditContactView).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemDateEdit1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemDateEdit1.CalendarTimeProperties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RibbonControl1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemImageComboBoxSigniusTyp).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemImageComboBox1).BeginInit();
            SuspendLayout();
            // 
            // GridControl1
            // 
            GridControl1.DataSource = BindingSourcePerMissonsSharepoint;
            GridControl1.Dock = System.Windows.Forms.DockStyle.Fill;
            GridControl1.Location = new System.Drawing.Point(0, 158);
            GridControl1.MainView = GridViewMain;
            GridControl1.Name = "GridControl1";
            GridControl1.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] { RepositoryItemDateEdit1, RepositoryItemSearchLookUpEditContact });
            GridControl1.Size = new System.Drawing.Size(790, 383);
            GridControl1.TabIndex = 0;
            GridControl1.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] { GridViewMain });
            // 
            // BindingSourcePerMissonsSharepoint
            // 
            BindingSourcePerMissonsSharepoint.AllowNew = true;
            BindingSourcePerMissonsSharepoint.DataSource = typeof(Core.APIOI.PermissionSharepoint);
            // 
            // GridViewMain
            // 
            GridViewMain.Columns.AddRange(new GridColumn[] { colTyp, colCanRead, colCanWrite, colOIContactID, colMDBUserName, colEMail, colExperiationDate, colPermissionID, colReadOnlyInt });
            GridFormatRule1.ApplyToRow = true;
            GridFormatRule1.Name = "Format0";
            FormatConditionRuleValue1.Appearance.BackColor = System.Drawing.Color.Silver;
            FormatConditionRuleValue1.Appearance.Options.UseBackColor = true;
            FormatConditionRuleValue1.Condition = DevExpress.XtraEditors.FormatCondition.Expression;
            FormatConditionRuleValue1.Expression = "[ReadOnlyInt]";
            GridFormatRule1.Rule = FormatConditionRuleValue1;
            GridViewMain.FormatRules.Add(GridFormatRule1);
            GridViewMain.GridControl = GridControl1;
            GridViewMain.GroupCount = 1;
            GridViewMain.Name = "GridViewMain";
            GridViewMain.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDown;
            GridViewMain.OptionsLayout.LayoutVersion = "2";
            GridViewMain.SortInfo.AddRange(new GridColumnSortInfo[] { new GridColumnSortInfo(colTyp, ColumnSortOrder.Descending), new GridColumnSortInfo(colEMail, ColumnSortOrder.Descending) });
            // 
            // colTyp
            // 
            colTyp.Caption = "Typ";
            colTyp.FieldName = "Typ";
            colTyp.Name = "colTyp";
            colTyp.OptionsColumn.AllowShowHide = false;
            colTyp.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False;
            colTyp.OptionsColumn.ReadOnly = true;
            colTyp.UnboundType = DevExpress.Data.UnboundColumnType.String;
            colTyp.Visible = true;
            colTyp.VisibleIndex = 5;
            // 
            // colCanRead
            // 
            colCanRead.AppearanceHeader.Options.UseTextOptions = true;
            colCanRead.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            colCanRead.Caption = "Lesen";
            colCanRead.FieldName = "CanRead";
            colCanRead.MaxWidth = 60;
            colCanRead.MinWidth = 60;
            colCanRead.Name = "colCanRead";
            colCanRead.OptionsColumn.AllowSize = false;
            colCanRead.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False;
            colCanRead.Visible = true;
            colCanRead.VisibleIndex = 0;
            colCanRead.Width = 60;
            // 
            // colCanWrite
            // 
            colCanWrite.AppearanceHeader.Options.UseTextOptions = true;
            colCanWrite.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            colCanWrite.Caption = "Schreiben";
            colCanWrite.FieldName = "CanWrite";
            colCanWrite.MaxWidth = 60;
            colCanWrite.MinWidth = 60;
            colCanWrite.Name = "colCanWrite";
            colCanWrite.OptionsColumn.AllowSize = false;
            colCanWrite.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False;
            colCanWrite.Visible = true;
            colCanWrite.VisibleIndex = 1;
            colCanWrite.Width = 60;
            // 
            // colOIContactID
            // 
            colOIContactID.Caption = "Kontakt";
            colOIContactID.ColumnEdit = RepositoryItemSearchLookUpEditContact;
            colOIContactID.FieldName = "OIContactID";
            colOIContactID.Name = "colOIContactID";
            colOIContactID.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False;
            colOIContactID.Visible = true;
            colOIContactID.VisibleIndex = 2;
            colOIContactID.Width = 177;
            // 
            // RepositoryItemSearchLookUpEditContact
            // 
            RepositoryItemSearchLookUpEditContact.AutoHeight = false;
            RepositoryItemSearchLookUpEditContact.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            RepositoryItemSearchLookUpEditContact.DataSource = XpInstantFeedbackSourceContactID;
            RepositoryItemSearchLookUpEditContact.DisplayMember = "FileAs";
            RepositoryItemSearchLookUpEditContact.Name = "RepositoryItemSearchLookUpEditContact";
            RepositoryItemSearchLookUpEditContact.PopupView = RepositoryItemSearchLookUpEditContactView;
            RepositoryItemSearchLookUpEditContact.ValidateOnEnterKey = true;
            RepositoryItemSearchLookUpEditContact.ValueMember = "OIContactID";
            // 
            // XpInstantFeedbackSourceContactID
            // 
            XpInstantFeedbackSourceContactID.DisplayableProperties = "Oid;OIContactID;FirstName;LastName;CompanyName;Department;FileAs";
            XpInstantFeedbackSourceContactID.ObjectType = typeof(Core.Items.XPOContact);
            // 
            // RepositoryItemSearchLookUpEditContactView
            // 
            RepositoryItemSearchLookUpEditContactView.Columns.AddRange(new GridColumn[] { colFileAs, colCompanyName, colLastName, colFirstName, colDepartment, colOIContactID1 });
            RepositoryItemSearchLookUpEditContactView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            RepositoryItemSearchLookUpEditContactView.Name = "RepositoryItemSearchLookUpEditContactView";
            RepositoryItemSearchLookUpEditContactView.OptionsFind.FindDelay = 400;
            RepositoryItemSearchLookUpEditContactView.OptionsFind.ShowCloseButton = false;
            RepositoryItemSearchLookUpEditContactView.OptionsFind.ShowFindButton = false;
            RepositoryItemSearchLookUpEditContactView.OptionsSelection.EnableAppearanceFocusedCell = false;
            RepositoryItemSearchLookUpEditContactView.OptionsView.ShowGroupPanel = false;
            RepositoryItemSearchLookUpEditContactView.OptionsView.ShowIndicator = false;
            // 
            // colFileAs
            // 
            colFileAs.FieldName = "FileAs";
            colFileAs.Name = "colFileAs";
            // 
            // colCompanyName
            // 
            colCompanyName.FieldName = "CompanyName";
            colCompanyName.Name = "colCompanyName";
            colCompanyName.Visible = true;
            colCompanyName.VisibleIndex = 0;
            // 
            // colLastName
            // 
            colLastName.FieldName = "LastName";
            colLastName.Name = "colLastName";
            colLastName.Visible = true;
            colLastName.VisibleIndex = 1;
            // 
            // colFirstName
            // 
            colFirstName.FieldName = "FirstName";
            colFirstName.Name = "colFirstName";
            colFirstName.Visible = true;
            colFirstName.VisibleIndex = 2;
            // 
            // colDepartment
            // 
            colDepartment.FieldName = "Department";
            colDepartment.Name = "colDepartment";
            // 
            // colOIContactID1
            // 
            colOIContactID1.FieldName = "OIContactID";
            colOIContactID1.Name = "colOIContactID1";
            // 
            // colMDBUserName
            // 
            colMDBUserName.Caption = "Benutzer";
            colMDBUserName.FieldName = "MDBUserName";
            colMDBUserName.Name = "colMDBUserName";
            colMDBUserName.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False;
            colMDBUserName.Visible = true;
            colMDBUserName.VisibleIndex = 3;
            colMDBUserName.Width = 156;
            // 
            // colEMail
            // 
            colEMail.Caption = "E-Mail";
            colEMail.FieldName = "EMail";
            colEMail.Name = "colEMail";
            colEMail.OptionsColumn.AllowShowHide = false;
            colEMail.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False;
            colEMail.Visible = true;
            colEMail.VisibleIndex = 4;
            colEMail.Width = 157;
            // 
            // colExperiationDate
            // 
            colExperiationDate.Caption = "Ablaufdatum";
            colExperiationDate.ColumnEdit = RepositoryItemDateEdit1;
            colExperiationDate.FieldName = "ExperiationDate";
            colExperiationDate.Name = "colExperiationDate";
            colExperiationDate.OptionsColumn.AllowShowHide = false;
            colExperiationDate.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False;
            colExperiationDate.Width = 155;
            // 
            // RepositoryItemDateEdit1
            // 
            RepositoryItemDateEdit1.AutoHeight = false;
            RepositoryItemDateEdit1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            RepositoryItemDateEdit1.CalendarTimeProperties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            RepositoryItemDateEdit1.Name = "RepositoryItemDateEdit1";
            RepositoryItemDateEdit1.NullText = "Keine Angabe";
            // 
            // colPermissionID
            // 
            colPermissionID.FieldName = "PermissionID";
            colPermissionID.MaxWidth = 1;
            colPermissionID.MinWidth = 10;
            colPermissionID.Name = "colPermissionID";
            colPermissionID.OptionsColumn.AllowShowHide = false;
            colPermissionID.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False;
            colPermissionID.Width = 10;
            // 
            // colReadOnlyInt
            // 
            colReadOnlyInt.Caption = "ReadOnlyInt";
            colReadOnlyInt.FieldName = "ReadOnlyInt";
            colReadOnlyInt.Name = "colReadOnlyInt";
            colReadOnlyInt.OptionsColumn.AllowShowHide = false;
            colReadOnlyInt.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True;
            // 
            // RibbonControl1
            // 
            RibbonControl1.ExpandCollapseItem.Id = 0;
            RibbonControl1.Items.AddRange(new DevExpress.XtraBars.BarItem[] { RibbonControl1.ExpandCollapseItem, RibbonControl1.SearchEditItem, BarButtonItemOK, BarButtonItemAddNew, BarStaticItemFileName, BarButtonItemShowOnline, BarButtonItemDeleteRow, BarButtonItemResetWindow, BarEditItemSigniusTyp, BarStaticItemSkippedContacts });
            RibbonControl1.Location = new System.Drawing.Point(0, 0);
            RibbonControl1.MaxItemId = 13;
            RibbonControl1.Name = "RibbonControl1";
            RibbonControl1.Pages.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPage[] { RibbonPage1 });
            RibbonControl1.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] { RepositoryItemImageComboBox1, RepositoryItemImageComboBoxSigniusTyp });
            RibbonControl1.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.False;
            RibbonControl1.Size = new System.Drawing.Size(790, 158);
            RibbonControl1.StatusBar = RibbonStatusBar1;
            // 
            // BarButtonItemOK
            // 
            BarButtonItemOK.Caption = "Freigaben erstellen";
            BarButtonItemOK.Id = 1;
            BarButtonItemOK.ImageOptions.SvgImage = (DevExpress.Utils.Svg.SvgImage)resources.GetObject("BarButtonItemOK.ImageOptions.SvgImage");
            BarButtonItemOK.Name = "BarButtonItemOK";
            ToolTipItem1.Text = "Alle Neuanlagen übernehmen";
            SuperToolTip1.Items.Add(ToolTipItem1);
            BarButtonItemOK.SuperTip = SuperToolTip1;
            // 
            // BarButtonItemAddNew
            // 
            BarButtonItemAddNew.Caption = "Neu hinzufügen";
            BarButtonItemAddNew.Id = 2;
            BarButtonItemAddNew.ImageOptions.SvgImage = (DevExpress.Utils.Svg.SvgImage)resources.GetObject("BarButtonItemAddNew.ImageOptions.SvgImage");
            BarButtonItemAddNew.Name = "BarButtonItemAddNew";
            ToolTipItem2.Text = "Eine neue Freigabe mit manueller E-Mail-Eingabe hinzufügen";
            SuperToolTip2.Items.Add(ToolTipItem2);
            BarButtonItemAddNew.SuperTip = SuperToolTip2;
            // 
            // BarStaticItemFileName
            // 
            BarStaticItemFileName.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right;
            BarStaticItemFileName.Caption = " ";
            BarStaticItemFileName.Id = 3;
            BarStaticItemFileName.Name = "BarStaticItemFileName";
            // 
            // BarButtonItemShowOnline
            // 
            BarButtonItemShowOnline.Caption = "Online anzeigen";
            BarButtonItemShowOnline.Id = 4;
            BarButtonItemShowOnline.ImageOptions.SvgImage = ResourcesOwnCloud.microsoft_sharepoint;
            BarButtonItemShowOnline.Name = "BarButtonItemShowOnline";
            // 
            // BarButtonItemDeleteRow
            // 
            BarButtonItemDeleteRow.Caption = "Freigabe löschen";
            BarButtonItemDeleteRow.Id = 8;
            BarButtonItemDeleteRow.ImageOptions.SvgImage = (DevExpress.Utils.Svg.SvgImage)resources.GetObject("BarButtonItemDeleteRow.ImageOptions.SvgImage");
            BarButtonItemDeleteRow.Name = "BarButtonItemDeleteRow";
            // 
            // BarButtonItemResetWindow
            // 
            BarButtonItemResetWindow.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right;
            BarButtonItemResetWindow.Caption = "Fenster wiederherstellen";
            BarButtonItemResetWindow.Id = 9;
            BarButtonItemResetWindow.Name = "BarButtonItemResetWindow";
            // 
            // BarEditItemSigniusTyp
            // 
            BarEditItemSigniusTyp.Caption = "Signaturtyp:";
            BarEditItemSigniusTyp.Edit = RepositoryItemImageComboBoxSigniusTyp;
            BarEditItemSigniusTyp.EditValue = (short)2;
            BarEditItemSigniusTyp.EditWidth = 120;
            BarEditItemSigniusTyp.Id = 11;
            BarEditItemSigniusTyp.Name = "BarEditItemSigniusTyp";
            // 
            // RepositoryItemImageComboBoxSigniusTyp
            // 
            RepositoryItemImageComboBoxSigniusTyp.AutoHeight = false;
            RepositoryItemImageComboBoxSigniusTyp.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            RepositoryItemImageComboBoxSigniusTyp.Items.AddRange(new DevExpress.XtraEditors.Controls.ImageComboBoxItem[] { new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Qualifiziert", "0", -1), new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Fortgeschritten", "1", -1), new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Einfach", "2", -1) });
            RepositoryItemImageComboBoxSigniusTyp.Name = "RepositoryItemImageComboBoxSigniusTyp";
            // 
            // BarStaticItemSkippedContacts
            // 
            BarStaticItemSkippedContacts.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right;
            BarStaticItemSkippedContacts.Caption = "Kontakte ohne gültige E-Mailadresse wurden übersprungen";
            BarStaticItemSkippedContacts.Id = 12;
            BarStaticItemSkippedContacts.ImageOptions.SvgImage = (DevExpress.Utils.Svg.SvgImage)resources.GetObject("BarStaticItem1.ImageOptions.SvgImage");
            BarStaticItemSkippedContacts.Name = "BarStaticItemSkippedContacts";
            BarStaticItemSkippedContacts.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;
            // 
            // RibbonPage1
            // 
            RibbonPage1.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] { RibbonPageGroup1, RibbonPageGroupSignius });
            RibbonPage1.Name = "RibbonPage1";
            RibbonPage1.Text = "Start";
            // 
            // RibbonPageGroup1
            // 
            RibbonPageGroup1.ItemLinks.Add(BarButtonItemOK);
            RibbonPageGroup1.ItemLinks.Add(BarButtonItemAddNew, true);
            RibbonPageGroup1.ItemLinks.Add(BarButtonItemDeleteRow);
            RibbonPageGroup1.ItemLinks.Add(BarButtonItemShowOnline, true);
            RibbonPageGroup1.Name = "RibbonPageGroup1";
            RibbonPageGroup1.Text = " ";
            // 
            // RibbonPageGroupSignius
            // 
            RibbonPageGroupSignius.ItemLinks.Add(BarEditItemSigniusTyp);
            RibbonPageGroupSignius.Name = "RibbonPageGroupSignius";
            RibbonPageGroupSignius.Text = "Signius";
            // 
            // RepositoryItemImageComboBox1
            // 
            RepositoryItemImageComboBox1.AutoHeight = false;
            RepositoryItemImageComboBox1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            RepositoryItemImageComboBox1.Name = "RepositoryItemImageComboBox1";
            // 
            // RibbonStatusBar1
            // 
            RibbonStatusBar1.ItemLinks.Add(BarStaticItemFileName);
            RibbonStatusBar1.ItemLinks.Add(BarStaticItemSkippedContacts);
            RibbonStatusBar1.ItemLinks.Add(BarButtonItemResetWindow);
            RibbonStatusBar1.Location = new System.Drawing.Point(0, 541);
            RibbonStatusBar1.Name = "RibbonStatusBar1";
            RibbonStatusBar1.Ribbon = RibbonControl1;
            RibbonStatusBar1.Size = new System.Drawing.Size(790, 24);
            // 
            // RibbonPage2
            // 
            RibbonPage2.Name = "RibbonPage2";
            RibbonPage2.Text = "RibbonPage2";
            // 
            // SharepointPermissonForm
            // 
            AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            ClientSize = new System.Drawing.Size(790, 565);
            Controls.Add(GridControl1);
            Controls.Add(RibbonStatusBar1);
            Controls.Add(RibbonControl1);
            IconOptions.SvgImage = ResourcesOwnCloud.microsoft_sharepoint;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "SharepointPermissonForm";
            Ribbon = RibbonControl1;
            StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            StatusBar = RibbonStatusBar1;
            Text = "Sharepoint Freigaben";
            ((System.ComponentModel.ISupportInitialize)GridControl1).EndInit();
            ((System.ComponentModel.ISupportInitialize)BindingSourcePerMissonsSharepoint).EndInit();
            ((System.ComponentModel.ISupportInitialize)GridViewMain).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemSearchLookUpEditContact).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemSearchLookUpEditContactView).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemDateEdit1.CalendarTimeProperties).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemDateEdit1).EndInit();
            ((System.ComponentModel.ISupportInitialize)RibbonControl1).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemImageComboBoxSigniusTyp).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemImageComboBox1).EndInit();
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
