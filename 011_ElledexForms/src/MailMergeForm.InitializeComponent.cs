// The designer layout this class had no copy of: every control it declares, created, captioned and placed
// once (ribbon items in their page group, the options' editors in their own layout items, grid columns in
// their view), and hooked to the handlers the class holds.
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
        /// <summary>
        /// The mail-merge editor fills the form below the ribbon. Its DocumentLoaded, DragDrop,
        /// EmptyDocumentCreated and KeyDown events go to this class's handlers.
        /// </summary>
        internal virtual DevExpress.Snap.SnapControl SnapControl1 { get; set; }
        internal virtual DevExpress.XtraEditors.MRUEdit SubjectMRUEdit { get; set; }
        internal virtual DevExpress.XtraEditors.MRUEdit TestEmailAddressMRUEdit { get; set; }
        /// <summary>The menu of mail-merge templates that LoadTemplates fills.</summary>
        internal virtual DevExpress.XtraBars.BarSubItem MailMergeMenu { get; set; }

        /// <summary>
        /// Builds the form in two passes. First every control is created, then each is placed and
        /// captioned, and only after that are the handlers attached. Assigning
        /// BarButtonItemStartMailMerge and GridView1 goes through their setters, which hook those
        /// items' own handlers. In the options loop, MinSize keeps only heights above 40: the
        /// attachments list keeps 80, the log keeps 120, and every other editor gets 0.
        /// </summary>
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
            MailMergeMenu = new DevExpress.XtraBars.BarSubItem();

            // The contacts of the mailing in a panel at the left; the Snap editor's own field list and report
            // explorer panels (its designer, not rebuilt) stay off the form.
            SnapDockManager1.Form = this;
            DockPanelContacts.Text = "Kontakte";
            DockPanelContacts.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left;
            DockPanelContacts.Width = 300;
            SnapDockManager1.RootPanels.Add(DockPanelContacts);
            DockPanelContacts.Controls.Add(DockPanel1_Container);
            DockPanel1_Container.Controls.Add(GridControl1);
            GridControl1.Dock = System.Windows.Forms.DockStyle.Fill;
            GridControl1.MainView = GridView1;
            GridControl1.ViewCollection.Add(GridView1);
            foreach (var (column, field, caption) in new[] { (colOid, "Oid", "Nr."), (colAdrFeld1, "AdrFeld1", "AdrFeld 1"), (colAdrFeld2, "AdrFeld2", "AdrFeld 2"),
                (colAdrFeld3, "AdrFeld3", "AdrFeld 3"), (colAdrFeld4, "AdrFeld4", "AdrFeld 4"), (colAdrFeld5, "AdrFeld5", "AdrFeld 5"), (colAdrFeld6, "AdrFeld6", "AdrFeld 6"),
                (colAdrFeld7, "AdrFeld7", "AdrFeld 7"), (colAdrFeld8, "AdrFeld8", "AdrFeld 8"), (colIndex1, "Index", "Index") })
            {
                GridView1.Columns.Add(column);
                column.FieldName = field;
                column.Caption = caption;
                column.Visible = true;
            }
            // The form's own buttons in one ribbon page above the editor.
            var mailMergeRibbon = new DevExpress.XtraBars.Ribbon.RibbonControl { Dock = System.Windows.Forms.DockStyle.Top };
            var mailMergePage = new DevExpress.XtraBars.Ribbon.RibbonPage { Text = "Serienbrief" };
            var mailMergeGroup = new DevExpress.XtraBars.Ribbon.RibbonPageGroup("Serienbrief");
            foreach (var (item, caption) in new (DevExpress.XtraBars.BarItem, string)[] { (BarButtonItemStartMailMerge, "Serienmail senden"), (BarButtonItemStartMailMergeDocument, "Seriendokument erstellen"),
                (MailMergeMenu, "Serienvorlagen"), (BarButtonItemInsertDokument, "Dokument einfügen"), (BarButtonItemAddStandardsignatur, "Standardsignatur"),
                (BarButtonItemExportList, "Liste exportieren"), (BarStaticItemCount, "Elemente: 0") })
            {
                item.Caption = caption;
                mailMergeRibbon.Items.Add(item);
                mailMergeGroup.ItemLinks.Add(item);
            }
            mailMergePage.Groups.Add(mailMergeGroup);
            mailMergeRibbon.Pages.Add(mailMergePage);
            Controls.Add(SnapControl1);
            SnapControl1.Dock = System.Windows.Forms.DockStyle.Fill;
            Controls.Add(mailMergeRibbon);
            Ribbon = mailMergeRibbon;
            // The mailing's options, its attachments and the run's log in a panel at the right, each captioned.
            var optionsPanel = SnapDockManager1.AddPanel(DevExpress.XtraBars.Docking.DockingStyle.Right);
            optionsPanel.Name = "DockPanelOptions";
            optionsPanel.Text = "Serienmail";
            optionsPanel.Width = 380;
            var options = new DevExpress.XtraLayout.LayoutControl { Name = "LayoutControlOptions", Dock = System.Windows.Forms.DockStyle.Fill };
            optionsPanel.Controls.Add(options);
            options.BringToFront();
            SimpleButtonAddAttachments.Text = "Anhänge hinzufügen";
            SimpleButtonRemoveAttachment.Text = "Anhang entfernen";
            AttachmentsListBoxControl.Height = 80;
            MemoEdit1.Height = 120;
            foreach (var (caption, control, name) in new (string, System.Windows.Forms.Control, string)[] {
                ("Betreff", SubjectMRUEdit, "SubjectMRUEdit"), ("Konto", AccountComboBoxEdit, "AccountComboBoxEdit"),
                ("Senden im Auftrag von", SentOnBehalfOfNameMRUEdit, "SentOnBehalfOfNameMRUEdit"), ("Test-E-Mail an", TestEmailAddressMRUEdit, "TestEmailAddressMRUEdit"),
                ("Gesendete E-Mails", SaveSentMessageFolderOptionImageComboBoxEdit, "SaveSentMessageFolderOptionImageComboBoxEdit"),
                ("Kontaktkategorie", ContactCategoryMRUEdit, "ContactCategoryMRUEdit"), ("Anhänge", AttachmentsListBoxControl, "AttachmentsListBoxControl"),
                ("", SimpleButtonAddAttachments, "SimpleButtonAddAttachments"), ("", SimpleButtonRemoveAttachment, "SimpleButtonRemoveAttachment"),
                ("Protokoll", MemoEdit1, "MemoEdit1") })
            {
                control.Name = name;
                options.Controls.Add(control);
                // The attachments' list and the log keep their height.
                options.Root.AddItem(new DevExpress.XtraLayout.LayoutControlItem { Name = name + "item", Text = caption, Control = control, MinSize = new System.Drawing.Size(0, control.Height > 40 ? control.Height : 0) });
            }
            BarButtonItemAddStandardsignatur.ItemClick += BarButtonItemAddStandardsignatur_ItemClick;
            BarButtonItemExportList.ItemClick += BarButtonItemExportList_ItemClick;
            BarButtonItemInsertDokument.ItemClick += BarButtonItemInsertDokument_ItemClick;
            BarButtonItemStartMailMergeDocument.ItemClick += BarButtonItemStartMailMergeDocument_ItemClick;
            SentOnBehalfOfNameMRUEdit.ButtonClick += SentOnBehalfOfNameMRUEdit_ButtonClick;
            SimpleButtonAddAttachments.Click += SimpleButtonAddAttachments_Click;
            SimpleButtonRemoveAttachment.Click += SimpleButtonRemoveAttachment_Click;
            SnapControl1.DocumentLoaded += SnapControl1_DocumentLoaded;
            SnapControl1.DragDrop += SnapControl1_DragDrop;
            SnapControl1.EmptyDocumentCreated += SnapControl1_EmptyDocumentCreated;
            SnapControl1.KeyDown += SnapControl1_KeyDown;
            TestEmailAddressMRUEdit.ButtonClick += TestEmailAddressMRUEdit_ButtonClick;

            Name = "MailMergeForm";
            Text = "Serienbrief";
            ClientSize = new System.Drawing.Size(1100, 700);
        }
    }
}
