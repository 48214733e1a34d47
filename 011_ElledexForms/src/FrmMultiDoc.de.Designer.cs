namespace Elledex.Forms
{
    public partial class MultiDocForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(MultiDocForm));
            RibbonControl = new DevExpress.XtraBars.Ribbon.RibbonControl();
            BarButtonItemCreateDokument = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItem2 = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItem3 = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemMoveUp = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemMoveDown = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemRemove = new DevExpress.XtraBars.BarButtonItem();
            BarEditItemUserSelection = new DevExpress.XtraBars.BarEditItem();
            RepositoryItemComboBoxUser = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            RibbonPage1 = new DevExpress.XtraBars.Ribbon.RibbonPage();
            RibbonPageGroupDoc = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonPageGroupFormat = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonPageGroupUserSelection = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonStatusBar = new DevExpress.XtraBars.Ribbon.RibbonStatusBar();
            LayoutControl1 = new DevExpress.XtraLayout.LayoutControl();
            PreviewControl1 = new PreviewControl();
            TreeListSelection = new DevExpress.XtraTreeList.TreeList();
            colName2 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            TreeListColumn1 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            TreeListInfoDocs = new DevExpress.XtraTreeList.TreeList();
            colName = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            colPath = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            LayoutControlGroup1 = new DevExpress.XtraLayout.LayoutControlGroup();
            LayoutControlItemTemplateSelection = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemPosition = new DevExpress.XtraLayout.LayoutControlItem();
            SplitterItem1 = new DevExpress.XtraLayout.SplitterItem();
            SplitterItem2 = new DevExpress.XtraLayout.SplitterItem();
            LayoutControlItemPreview = new DevExpress.XtraLayout.LayoutControlItem();
            PopupMenu1 = new DevExpress.XtraBars.PopupMenu(components);
            BarButtonItem4 = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItem5 = new DevExpress.XtraBars.BarButtonItem();
            ContainerFixComponent1 = new Elledex.VisualStudioHelper.ContainerFixComponent(components);
            ((System.ComponentModel.ISupportInitialize)RibbonControl).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxUser).BeginInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControl1).BeginInit();
            LayoutControl1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)TreeListSelection).BeginInit();
            ((System.ComponentModel.ISupportInitialize)TreeListInfoDocs).BeginInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlGroup1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemTemplateSelection).BeginInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemPosition).BeginInit();
            ((System.ComponentModel.ISupportInitialize)SplitterItem1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)SplitterItem2).BeginInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemPreview).BeginInit();
            ((System.ComponentModel.ISupportInitialize)PopupMenu1).BeginInit();
            SuspendLayout();
            // 
            // RibbonControl
            // 
            RibbonControl.ExpandCollapseItem.Id = 0;
            RibbonControl.Items.AddRange(new DevExpress.XtraBars.BarItem[] { RibbonControl.ExpandCollapseItem, RibbonControl.SearchEditItem, BarButtonItemCreateDokument, BarButtonItem2, BarButtonItem3, BarButtonItemMoveUp, BarButtonItemMoveDown, BarButtonItemRemove, BarEditItemUserSelection });
            RibbonControl.Location = new System.Drawing.Point(0, 0);
            RibbonControl.MaxItemId = 8;
            RibbonControl.Name = "RibbonControl";
            RibbonControl.Pages.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPage[] { RibbonPage1 });
            RibbonControl.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] { RepositoryItemComboBoxUser });
            RibbonControl.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.False;
            RibbonControl.ShowDisplayOptionsMenuButton = DevExpress.Utils.DefaultBoolean.True;
            RibbonControl.ShowPageHeadersMode = DevExpress.XtraBars.Ribbon.ShowPageHeadersMode.ShowOnMultiplePages;
            RibbonControl.Size = new System.Drawing.Size(1278, 132);
            RibbonControl.StatusBar = RibbonStatusBar;
            // 
            // BarButtonItemCreateDokument
            // 
            BarButtonItemCreateDokument.Caption = "Dokument erstellen";
            BarButtonItemCreateDokument.Enabled = false;
            BarButtonItemCreateDokument.Id = 1;
            BarButtonItemCreateDokument.ImageOptions.ImageUri.Uri = "ExportToPdf";
            BarButtonItemCreateDokument.Name = "BarButtonItemCreateDokument";
            BarButtonItemCreateDokument.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
            // 
            // BarButtonItem2
            // 
            BarButtonItem2.Caption = "Alle erweitern";
            BarButtonItem2.Id = 2;
            BarButtonItem2.Name = "BarButtonItem2";
            // 
            // BarButtonItem3
            // 
            BarButtonItem3.Caption = "Alle reduzieren";
            BarButtonItem3.Id = 3;
            BarButtonItem3.Name = "BarButtonItem3";
            // 
            // BarButtonItemMoveUp
            // 
            BarButtonItemMoveUp.Caption = "Nach oben";
            BarButtonItemMoveUp.Enabled = false;
            BarButtonItemMoveUp.Id = 4;
            BarButtonItemMoveUp.ImageOptions.ImageUri.Uri = "moveup";
            BarButtonItemMoveUp.Name = "BarButtonItemMoveUp";
            // 
            // BarButtonItemMoveDown
            // 
            BarButtonItemMoveDown.Caption = "Nach unten";
            BarButtonItemMoveDown.Enabled = false;
            BarButtonItemMoveDown.Id = 5;
            BarButtonItemMoveDown.ImageOptions.ImageUri.Uri = "movedown";
            BarButtonItemMoveDown.Name = "BarButtonItemMoveDown";
            // 
            // BarButtonItemRemove
            // 
            BarButtonItemRemove.Caption = "Entfernen";
            BarButtonItemRemove.Enabled = false;
            BarButtonItemRemove.Id = 6;
            BarButtonItemRemove.ImageOptions.ImageUri.Uri = "delete";
            BarButtonItemRemove.Name = "BarButtonItemRemove";
            // 
            // BarEditItemUserSelection
            // 
            BarEditItemUserSelection.Edit = RepositoryItemComboBoxUser;
            BarEditItemUserSelection.EditWidth = 150;
            BarEditItemUserSelection.Id = 7;
            BarEditItemUserSelection.ImageOptions.ImageUri.Uri = "actions_user";
            BarEditItemUserSelection.Name = "BarEditItemUserSelection";
            // 
            // RepositoryItemComboBoxUser
            // 
            RepositoryItemComboBoxUser.AutoHeight = false;
            RepositoryItemComboBoxUser.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            RepositoryItemComboBoxUser.DropDownRows = 15;
            RepositoryItemComboBoxUser.Name = "RepositoryItemComboBoxUser";
            // 
            // RibbonPage1
            // 
            RibbonPage1.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] { RibbonPageGroupDoc, RibbonPageGroupFormat, RibbonPageGroupUserSelection });
            RibbonPage1.Name = "RibbonPage1";
            RibbonPage1.Text = "RibbonPage1";
            // 
            // RibbonPageGroupDoc
            // 
            RibbonPageGroupDoc.AllowTextClipping = false;
            RibbonPageGroupDoc.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.False;
            RibbonPageGroupDoc.ItemLinks.Add(BarButtonItemCreateDokument);
            RibbonPageGroupDoc.Name = "RibbonPageGroupDoc";
            RibbonPageGroupDoc.Text = "Dokument";
            // 
            // RibbonPageGroupFormat
            // 
            RibbonPageGroupFormat.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.False;
            RibbonPageGroupFormat.ItemLinks.Add(BarButtonItemMoveUp);
            RibbonPageGroupFormat.ItemLinks.Add(BarButtonItemMoveDown);
            RibbonPageGroupFormat.ItemLinks.Add(BarButtonItemRemove, true);
            RibbonPageGroupFormat.Name = "RibbonPageGroupFormat";
            RibbonPageGroupFormat.Text = "Bearbeiten";
            // 
            // RibbonPageGroupUserSelection
            // 
            RibbonPageGroupUserSelection.ItemLinks.Add(BarEditItemUserSelection);
            RibbonPageGroupUserSelection.Name = "RibbonPageGroupUserSelection";
            RibbonPageGroupUserSelection.Text = "Auswahl Benutzer";
            // 
            // RibbonStatusBar
            // 
            RibbonStatusBar.Location = new System.Drawing.Point(0, 755);
            RibbonStatusBar.Name = "RibbonStatusBar";
            RibbonStatusBar.Ribbon = RibbonControl;
            RibbonStatusBar.Size = new System.Drawing.Size(1278, 24);
            // 
            // LayoutControl1
            // 
            LayoutControl1.Controls.Add(PreviewControl1);
            LayoutControl1.Controls.Add(TreeListSelection);
            LayoutControl1.Controls.Add(TreeListInfoDocs);
            LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill;
            LayoutControl1.Location = new System.Drawing.Point(0, 132);
            LayoutControl1.Name = "LayoutControl1";
            LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = new System.Drawing.Rectangle(622, 279, 250, 350);
            LayoutControl1.Root = LayoutControlGroup1;
            LayoutControl1.Size = new System.Drawing.Size(1278, 623);
            LayoutControl1.TabIndex = 2;
            LayoutControl1.Text = "LayoutControl1";
            // 
            // PreviewControl1
            // 
            PreviewControl1.FilePath = null;
            PreviewControl1.Location = new System.Drawing.Point(785, 28);
            PreviewControl1.Name = "PreviewControl1";
            PreviewControl1.Size = new System.Drawing.Size(481, 583);
            PreviewControl1.TabIndex = 7;
            // 
            // TreeListSelection
            // 
            TreeListSelection.Columns.AddRange(new DevExpress.XtraTreeList.Columns.TreeListColumn[] { colName2, TreeListColumn1 });
            TreeListSelection.Cursor = System.Windows.Forms.Cursors.Default;
            TreeListSelection.Location = new System.Drawing.Point(421, 28);
            TreeListSelection.Name = "TreeListSelection";
            TreeListSelection.OptionsBehavior.AutoChangeParent = false;
            TreeListSelection.OptionsBehavior.Editable = false;
            TreeListSelection.OptionsBehavior.ReadOnly = true;
            TreeListSelection.OptionsDragAndDrop.DragNodesMode = DevExpress.XtraTreeList.DragNodesMode.Single;
            TreeListSelection.OptionsDragAndDrop.ExpandNodeOnDrag = false;
            TreeListSelection.OptionsNavigation.AutoFocusNewNode = true;
            TreeListSelection.Size = new System.Drawing.Size(350, 583);
            TreeListSelection.TabIndex = 5;
            TreeListSelection.TreeLevelWidth = 12;
            // 
            // colName2
            // 
            colName2.FieldName = "Name";
            colName2.Name = "colName2";
            colName2.OptionsFilter.AutoFilterCondition = DevExpress.XtraTreeList.Columns.AutoFilterCondition.Contains;
            colName2.Visible = true;
            colName2.VisibleIndex = 0;
            colName2.Width = 175;
            // 
            // TreeListColumn1
            // 
            TreeListColumn1.Caption = "Pfad";
            TreeListColumn1.FieldName = "Path";
            TreeListColumn1.Name = "TreeListColumn1";
            TreeListColumn1.OptionsFilter.AutoFilterCondition = DevExpress.XtraTreeList.Columns.AutoFilterCondition.Contains;
            TreeListColumn1.Visible = true;
            TreeListColumn1.VisibleIndex = 1;
            TreeListColumn1.Width = 43;
            // 
            // TreeListInfoDocs
            // 
            TreeListInfoDocs.Columns.AddRange(new DevExpress.XtraTreeList.Columns.TreeListColumn[] { colName, colPath });
            TreeListInfoDocs.Cursor = System.Windows.Forms.Cursors.Default;
            TreeListInfoDocs.ImageIndexFieldName = "";
            TreeListInfoDocs.KeyFieldName = "Path";
            TreeListInfoDocs.Location = new System.Drawing.Point(12, 28);
            TreeListInfoDocs.MenuManager = RibbonControl;
            TreeListInfoDocs.Name = "TreeListInfoDocs";
            TreeListInfoDocs.OptionsBehavior.Editable = false;
            TreeListInfoDocs.OptionsBehavior.ReadOnly = true;
            TreeListInfoDocs.OptionsCustomization.CustomizationFormSearchBoxVisible = true;
            TreeListInfoDocs.OptionsFilter.FilterMode = DevExpress.XtraTreeList.FilterMode.Smart;
            TreeListInfoDocs.OptionsFind.AllowIncrementalSearch = true;
            TreeListInfoDocs.OptionsFind.AlwaysVisible = true;
            TreeListInfoDocs.OptionsFind.ExpandNodesOnIncrementalSearch = true;
            TreeListInfoDocs.OptionsFind.FindDelay = 500;
            TreeListInfoDocs.OptionsFind.FindMode = DevExpress.XtraTreeList.FindMode.Always;
            TreeListInfoDocs.OptionsFind.ShowFindButton = false;
            TreeListInfoDocs.OptionsView.CheckBoxStyle = DevExpress.XtraTreeList.DefaultNodeCheckBoxStyle.Check;
            TreeListInfoDocs.OptionsView.EnableAppearanceEvenRow = true;
            TreeListInfoDocs.OptionsView.EnableAppearanceOddRow = true;
            TreeListInfoDocs.ParentFieldName = "Group";
            TreeListInfoDocs.Size = new System.Drawing.Size(395, 583);
            TreeListInfoDocs.TabIndex = 4;
            TreeListInfoDocs.TreeLevelWidth = 12;
            // 
            // colName
            // 
            colName.FieldName = "Name";
            colName.MinWidth = 49;
            colName.Name = "colName";
            colName.OptionsFilter.AutoFilterCondition = DevExpress.XtraTreeList.Columns.AutoFilterCondition.Contains;
            colName.Visible = true;
            colName.VisibleIndex = 0;
            colName.Width = 344;
            // 
            // colPath
            // 
            colPath.Caption = "Pfad";
            colPath.FieldName = "Path";
            colPath.Name = "colPath";
            colPath.OptionsFilter.AutoFilterCondition = DevExpress.XtraTreeList.Columns.AutoFilterCondition.Contains;
            colPath.Width = 36;
            // 
            // LayoutControlGroup1
            // 
            LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.True;
            LayoutControlGroup1.GroupBordersVisible = false;
            LayoutControlGroup1.Items.AddRange(new DevExpress.XtraLayout.BaseLayoutItem[] { LayoutControlItemTemplateSelection, LayoutControlItemPosition, SplitterItem1, SplitterItem2, LayoutControlItemPreview });
            LayoutControlGroup1.Name = "Root";
            LayoutControlGroup1.Size = new System.Drawing.Size(1278, 623);
            LayoutControlGroup1.TextVisible = false;
            // 
            // LayoutControlItemTemplateSelection
            // 
            LayoutControlItemTemplateSelection.Control = TreeListInfoDocs;
            LayoutControlItemTemplateSelection.Location = new System.Drawing.Point(0, 0);
            LayoutControlItemTemplateSelection.Name = "LayoutControlItemTemplateSelection";
            LayoutControlItemTemplateSelection.Size = new System.Drawing.Size(399, 603);
            LayoutControlItemTemplateSelection.Text = "Vorlagen - Auswahl";
            LayoutControlItemTemplateSelection.TextLocation = DevExpress.Utils.Locations.Top;
            LayoutControlItemTemplateSelection.TextSize = new System.Drawing.Size(92, 13);
            // 
            // LayoutControlItemPosition
            // 
            LayoutControlItemPosition.Control = TreeListSelection;
            LayoutControlItemPosition.Location = new System.Drawing.Point(409, 0);
            LayoutControlItemPosition.Name = "LayoutControlItemPosition";
            LayoutControlItemPosition.Size = new System.Drawing.Size(354, 603);
            LayoutControlItemPosition.Text = "Position";
            LayoutControlItemPosition.TextLocation = DevExpress.Utils.Locations.Top;
            LayoutControlItemPosition.TextSize = new System.Drawing.Size(92, 13);
            // 
            // SplitterItem1
            // 
            SplitterItem1.AllowHotTrack = true;
            SplitterItem1.Location = new System.Drawing.Point(399, 0);
            SplitterItem1.Name = "SplitterItem1";
            SplitterItem1.Size = new System.Drawing.Size(10, 603);
            // 
            // SplitterItem2
            // 
            SplitterItem2.AllowHotTrack = true;
            SplitterItem2.Location = new System.Drawing.Point(763, 0);
            SplitterItem2.Name = "SplitterItem2";
            SplitterItem2.Size = new System.Drawing.Size(10, 603);
            // 
            // LayoutControlItemPreview
            // 
            LayoutControlItemPreview.Control = PreviewControl1;
            LayoutControlItemPreview.CustomizationFormText = "LayoutControlItemPreview";
            LayoutControlItemPreview.Location = new System.Drawing.Point(773, 0);
            LayoutControlItemPreview.Name = "LayoutControlItemPreview";
            LayoutControlItemPreview.Size = new System.Drawing.Size(485, 603);
            LayoutControlItemPreview.Text = "Vorschau";
            LayoutControlItemPreview.TextLocation = DevExpress.Utils.Locations.Top;
            LayoutControlItemPreview.TextSize = new System.Drawing.Size(92, 13);
            // 
            // PopupMenu1
            // 
            PopupMenu1.ItemLinks.Add(BarButtonItem2);
            PopupMenu1.ItemLinks.Add(BarButtonItem3);
            PopupMenu1.Name = "PopupMenu1";
            PopupMenu1.Ribbon = RibbonControl;
            // 
            // BarButtonItem4
            // 
            BarButtonItem4.Caption = "Nach oben";
            BarButtonItem4.Id = 4;
            BarButtonItem4.ImageOptions.Image = (System.Drawing.Image)resources.GetObject("BarButtonItem4.ImageOptions.Image");
            BarButtonItem4.ImageOptions.LargeImage = (System.Drawing.Image)resources.GetObject("BarButtonItem4.ImageOptions.LargeImage");
            BarButtonItem4.Name = "BarButtonItem4";
            // 
            // BarButtonItem5
            // 
            BarButtonItem5.Caption = "Nach oben";
            BarButtonItem5.Id = 4;
            BarButtonItem5.ImageOptions.Image = (System.Drawing.Image)resources.GetObject("BarButtonItem5.ImageOptions.Image");
            BarButtonItem5.ImageOptions.LargeImage = (System.Drawing.Image)resources.GetObject("BarButtonItem5.ImageOptions.LargeImage");
            BarButtonItem5.Name = "BarButtonItem5";
            // 
            // MultiDocForm
            // 
            AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            ClientSize = new System.Drawing.Size(1278, 779);
            Controls.Add(LayoutControl1);
            Controls.Add(RibbonStatusBar);
            Controls.Add(RibbonControl);
            IconOptions.ImageUri.Uri = "DocumentPdf";
            Name = "MultiDocForm";
            Ribbon = RibbonControl;
            StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            StatusBar = RibbonStatusBar;
            Text = "Multi Dokument";
            ((System.ComponentModel.ISupportInitialize)RibbonControl).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxUser).EndInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControl1).EndInit();
            LayoutControl1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)TreeListSelection).EndInit();
            ((System.ComponentModel.ISupportInitialize)TreeListInfoDocs).EndInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlGroup1).EndInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemTemplateSelection).EndInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemPosition).EndInit();
            ((System.ComponentModel.ISupportInitialize)SplitterItem1).EndInit();
            ((System.ComponentModel.ISupportInitialize)SplitterItem2).EndInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemPreview).EndInit();
            ((System.ComponentModel.ISupportInitialize)PopupMenu1).EndInit();
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
