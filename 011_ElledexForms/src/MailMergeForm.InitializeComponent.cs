// The designer layout this class had no copy of: every control it declares, created, placed in the
// plainest way (ribbon items in their page groups, layout items around their editors, grid columns in
// their views) and hooked to the handlers the class holds.
namespace Elledex.Forms
{
    public partial class MailMergeForm
    {
        internal virtual DevExpress.XtraEditors.ComboBoxEdit AccountComboBoxEdit { get; set; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemAddStandardsignatur { get; set; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemExportList { get; set; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemInsertDokument { get; set; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemStartMailMergeDocument { get; set; }
        internal virtual DevExpress.XtraBars.BarStaticItem BarStaticItemCount { get; set; }
        internal virtual DevExpress.XtraEditors.ImageComboBoxEdit SaveSentMessageFolderOptionImageComboBoxEdit { get; set; }
        internal virtual DevExpress.XtraEditors.MRUEdit SentOnBehalfOfNameMRUEdit { get; set; }
        internal virtual DevExpress.XtraEditors.SimpleButton SimpleButtonAddAttachments { get; set; }
        internal virtual DevExpress.XtraEditors.SimpleButton SimpleButtonRemoveAttachment { get; set; }
        internal virtual DevExpress.Snap.SnapControl SnapControl1 { get; set; }
        internal virtual DevExpress.XtraEditors.MRUEdit SubjectMRUEdit { get; set; }
        internal virtual DevExpress.XtraEditors.MRUEdit TestEmailAddressMRUEdit { get; set; }
        /// <summary>The menu of mail-merge templates that LoadTemplates fills.</summary>
        internal virtual DevExpress.XtraBars.BarSubItem MailMergeMenu { get; set; }

        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            ChartAppearanceRibbonPageGroup1 = new DevExpress.XtraCharts.UI.ChartAppearanceRibbonPageGroup();
            ChartWizardRibbonPageGroup1 = new DevExpress.XtraCharts.UI.ChartWizardRibbonPageGroup();
            FileRibbonPage1 = new DevExpress.XtraRichEdit.UI.FileRibbonPage();
            CommonRibbonPageGroup1 = new DevExpress.XtraRichEdit.UI.CommonRibbonPageGroup();
            DataRibbonPageGroup1 = new DevExpress.Snap.Extensions.UI.DataRibbonPageGroup();
            HomeRibbonPage1 = new DevExpress.XtraRichEdit.UI.HomeRibbonPage();
            ClipboardRibbonPageGroup1 = new DevExpress.XtraRichEdit.UI.ClipboardRibbonPageGroup();
            FontRibbonPageGroup1 = new DevExpress.XtraRichEdit.UI.FontRibbonPageGroup();
            ParagraphRibbonPageGroup1 = new DevExpress.XtraRichEdit.UI.ParagraphRibbonPageGroup();
            StylesRibbonPageGroup1 = new DevExpress.XtraRichEdit.UI.StylesRibbonPageGroup();
            EditingRibbonPageGroup1 = new DevExpress.XtraRichEdit.UI.EditingRibbonPageGroup();
            InsertRibbonPage1 = new DevExpress.XtraRichEdit.UI.InsertRibbonPage();
            PagesRibbonPageGroup1 = new DevExpress.XtraRichEdit.UI.PagesRibbonPageGroup();
            TablesRibbonPageGroup1 = new DevExpress.XtraRichEdit.UI.TablesRibbonPageGroup();
            IllustrationsRibbonPageGroup1 = new DevExpress.XtraRichEdit.UI.IllustrationsRibbonPageGroup();
            ToolboxRibbonPageGroup1 = new DevExpress.Snap.Extensions.UI.ToolboxRibbonPageGroup();
            LinksRibbonPageGroup1 = new DevExpress.XtraRichEdit.UI.LinksRibbonPageGroup();
            HeaderFooterRibbonPageGroup1 = new DevExpress.XtraRichEdit.UI.HeaderFooterRibbonPageGroup();
            TextRibbonPageGroup1 = new DevExpress.XtraRichEdit.UI.TextRibbonPageGroup();
            SymbolsRibbonPageGroup1 = new DevExpress.XtraRichEdit.UI.SymbolsRibbonPageGroup();
            PageLayoutRibbonPage1 = new DevExpress.XtraRichEdit.UI.PageLayoutRibbonPage();
            PageSetupRibbonPageGroup1 = new DevExpress.XtraRichEdit.UI.PageSetupRibbonPageGroup();
            PageBackgroundRibbonPageGroup1 = new DevExpress.XtraRichEdit.UI.PageBackgroundRibbonPageGroup();
            ViewRibbonPage1 = new DevExpress.XtraRichEdit.UI.ViewRibbonPage();
            DocumentViewsRibbonPageGroup1 = new DevExpress.XtraRichEdit.UI.DocumentViewsRibbonPageGroup();
            ShowRibbonPageGroup1 = new DevExpress.XtraRichEdit.UI.ShowRibbonPageGroup();
            ZoomRibbonPageGroup1 = new DevExpress.XtraRichEdit.UI.ZoomRibbonPageGroup();
            ViewRibbonPageGroup1 = new DevExpress.Snap.Extensions.UI.ViewRibbonPageGroup();
            ViewFieldsRibbonPageGroup1 = new DevExpress.Snap.Extensions.UI.ViewFieldsRibbonPageGroup();
            ReviewRibbonPage1 = new DevExpress.XtraRichEdit.UI.ReviewRibbonPage();
            DocumentProofingRibbonPageGroup1 = new DevExpress.XtraRichEdit.UI.DocumentProofingRibbonPageGroup();
            ReferencesRibbonPage1 = new DevExpress.XtraRichEdit.UI.ReferencesRibbonPage();
            TableOfContentsRibbonPageGroup1 = new DevExpress.XtraRichEdit.UI.TableOfContentsRibbonPageGroup();
            CaptionsRibbonPageGroup1 = new DevExpress.XtraRichEdit.UI.CaptionsRibbonPageGroup();
            SnapDockManager1 = new DevExpress.Snap.Extensions.SnapDockManager();
            FieldListDockPanel1 = new DevExpress.Snap.Extensions.UI.FieldListDockPanel();
            FieldListDockPanel1_Container = new DevExpress.XtraBars.Docking.ControlContainer();
            ReportExplorerDockPanel1 = new DevExpress.Snap.Extensions.UI.ReportExplorerDockPanel();
            ReportExplorerDockPanel1_Container = new DevExpress.XtraBars.Docking.ControlContainer();
            SnapDocumentManager1 = new DevExpress.Snap.Extensions.SnapDocumentManager();
            NoDocumentsView1 = new DevExpress.XtraBars.Docking2010.Views.NoDocuments.NoDocumentsView();
            SnapBarController1 = new DevExpress.Snap.Extensions.SnapBarController();
            BarButtonItemStartMailMerge = new DevExpress.XtraBars.BarButtonItem();
            hideContainerRight = new DevExpress.XtraBars.Docking.AutoHideContainer();
            DockPanelContacts = new DevExpress.XtraBars.Docking.DockPanel();
            DockPanel1_Container = new DevExpress.XtraBars.Docking.ControlContainer();
            GridControl1 = new DevExpress.XtraGrid.GridControl();
            GridView1 = new DevExpress.XtraGrid.Views.Grid.GridView();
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
            RunDesignerChartItem1 = new DevExpress.XtraCharts.UI.RunDesignerChartItem();
            InfoRibbonPageGroup1 = new DevExpress.XtraRichEdit.UI.InfoRibbonPageGroup();
            ChangeHyphenationOptionsItem1 = new DevExpress.XtraRichEdit.UI.ChangeHyphenationOptionsItem();
            SetHyphenateDocumentNoneItem1 = new DevExpress.XtraRichEdit.UI.SetHyphenateDocumentNoneItem();
            SetHyphenateDocumentAutomaticItem1 = new DevExpress.XtraRichEdit.UI.SetHyphenateDocumentAutomaticItem();
            ShowHyphenationOptionsFormItem1 = new DevExpress.XtraRichEdit.UI.ShowHyphenationOptionsFormItem();
            SnapBarToolbarsListItem3 = new DevExpress.Snap.Extensions.UI.SnapBarToolbarsListItem();
            AccountComboBoxEdit = new DevExpress.XtraEditors.ComboBoxEdit();
            BarButtonItemAddStandardsignatur = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemExportList = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemInsertDokument = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemStartMailMergeDocument = new DevExpress.XtraBars.BarButtonItem();
            BarStaticItemCount = new DevExpress.XtraBars.BarStaticItem();
            SaveSentMessageFolderOptionImageComboBoxEdit = new DevExpress.XtraEditors.ImageComboBoxEdit();
            SentOnBehalfOfNameMRUEdit = new DevExpress.XtraEditors.MRUEdit();
            SimpleButtonAddAttachments = new DevExpress.XtraEditors.SimpleButton();
            SimpleButtonRemoveAttachment = new DevExpress.XtraEditors.SimpleButton();
            SnapControl1 = new DevExpress.Snap.SnapControl();
            SubjectMRUEdit = new DevExpress.XtraEditors.MRUEdit();
            TestEmailAddressMRUEdit = new DevExpress.XtraEditors.MRUEdit();
            MailMergeMenu = new DevExpress.XtraBars.BarSubItem { Caption = "Serienvorlagen" };

            SnapDockManager1.Form = this;
            FieldListDockPanel1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left;
            SnapDockManager1.RootPanels.AddRange(new DevExpress.XtraBars.Docking.DockPanel[] { FieldListDockPanel1 });
            ReportExplorerDockPanel1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left;
            SnapDockManager1.RootPanels.AddRange(new DevExpress.XtraBars.Docking.DockPanel[] { ReportExplorerDockPanel1 });
            DockPanelContacts.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left;
            SnapDockManager1.RootPanels.AddRange(new DevExpress.XtraBars.Docking.DockPanel[] { DockPanelContacts });
            FieldListDockPanel1.Controls.Add(FieldListDockPanel1_Container);
            ReportExplorerDockPanel1.Controls.Add(ReportExplorerDockPanel1_Container);
            DockPanelContacts.Controls.Add(DockPanel1_Container);
            GridControl1.MainView = GridView1;
            GridControl1.ViewCollection.Add(GridView1);
            GridView1.Columns.Add(colOid);
            colOid.FieldName = "Oid";
            colOid.Visible = true;
            GridView1.Columns.Add(colAdrFeld1);
            colAdrFeld1.FieldName = "AdrFeld1";
            colAdrFeld1.Visible = true;
            GridView1.Columns.Add(colAdrFeld2);
            colAdrFeld2.FieldName = "AdrFeld2";
            colAdrFeld2.Visible = true;
            GridView1.Columns.Add(colAdrFeld3);
            colAdrFeld3.FieldName = "AdrFeld3";
            colAdrFeld3.Visible = true;
            GridView1.Columns.Add(colAdrFeld4);
            colAdrFeld4.FieldName = "AdrFeld4";
            colAdrFeld4.Visible = true;
            GridView1.Columns.Add(colAdrFeld5);
            colAdrFeld5.FieldName = "AdrFeld5";
            colAdrFeld5.Visible = true;
            GridView1.Columns.Add(colAdrFeld6);
            colAdrFeld6.FieldName = "AdrFeld6";
            colAdrFeld6.Visible = true;
            GridView1.Columns.Add(colAdrFeld7);
            colAdrFeld7.FieldName = "AdrFeld7";
            colAdrFeld7.Visible = true;
            GridView1.Columns.Add(colAdrFeld8);
            colAdrFeld8.FieldName = "AdrFeld8";
            colAdrFeld8.Visible = true;
            GridView1.Columns.Add(colIndex1);
            colIndex1.FieldName = "Index";
            colIndex1.Visible = true;
            // The form's own buttons in one ribbon page above the editor.
            BarButtonItemStartMailMerge.Caption = "Serienmail senden";
            BarButtonItemStartMailMergeDocument.Caption = "Seriendokument erstellen";
            BarButtonItemInsertDokument.Caption = "Dokument einfügen";
            BarButtonItemAddStandardsignatur.Caption = "Standardsignatur";
            BarButtonItemExportList.Caption = "Liste exportieren";
            var mailMergeGroup = new DevExpress.XtraBars.Ribbon.RibbonPageGroup("Serienbrief");
            mailMergeGroup.ItemLinks.AddRange(new DevExpress.XtraBars.BarItem[] { BarButtonItemStartMailMerge, BarButtonItemStartMailMergeDocument, MailMergeMenu, BarButtonItemInsertDokument, BarButtonItemAddStandardsignatur, BarButtonItemExportList, BarStaticItemCount });
            var mailMergePage = new DevExpress.XtraBars.Ribbon.RibbonPage { Text = "Serienbrief" };
            mailMergePage.Groups.Add(mailMergeGroup);
            var mailMergeRibbon = new DevExpress.XtraBars.Ribbon.RibbonControl { Dock = System.Windows.Forms.DockStyle.Top };
            mailMergeRibbon.Pages.Add(mailMergePage);
            Controls.Add(SnapControl1);
            Controls.Add(mailMergeRibbon);
            SnapControl1.Dock = System.Windows.Forms.DockStyle.Fill;
            DockPanel1_Container.Controls.Add(GridControl1);
            GridControl1.Dock = System.Windows.Forms.DockStyle.Fill;
            Controls.Add(AccountComboBoxEdit);
            Controls.Add(SaveSentMessageFolderOptionImageComboBoxEdit);
            Controls.Add(SentOnBehalfOfNameMRUEdit);
            Controls.Add(SimpleButtonAddAttachments);
            Controls.Add(SimpleButtonRemoveAttachment);
            Controls.Add(SubjectMRUEdit);
            Controls.Add(TestEmailAddressMRUEdit);
            BarButtonItemAddStandardsignatur.ItemClick += BarButtonItemAddStandardsignatur_ItemClick;
            BarButtonItemExportList.ItemClick += BarButtonItemExportList_ItemClick;
            BarButtonItemInsertDokument.ItemClick += BarButtonItemInsertDokument_ItemClick;
            SentOnBehalfOfNameMRUEdit.ButtonClick += SentOnBehalfOfNameMRUEdit_ButtonClick;
            SimpleButtonAddAttachments.Click += SimpleButtonAddAttachments_Click;
            SimpleButtonRemoveAttachment.Click += SimpleButtonRemoveAttachment_Click;
            SnapControl1.DocumentLoaded += SnapControl1_DocumentLoaded;
            SnapControl1.DragDrop += SnapControl1_DragDrop;
            SnapControl1.EmptyDocumentCreated += SnapControl1_EmptyDocumentCreated;
            SnapControl1.KeyDown += SnapControl1_KeyDown;
            TestEmailAddressMRUEdit.ButtonClick += TestEmailAddressMRUEdit_ButtonClick;

            Name = "MailMergeForm";
            ClientSize = new System.Drawing.Size(1000, 700);
        }
    }
}
