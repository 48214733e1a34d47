using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using DevExpress.Utils;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraLayout;
using DevExpress.XtraTreeList;
using DevExpress.XtraTreeList.Columns;
using Elledex;
using Elledex.VisualStudioHelper;

namespace Elledex.Forms
{
	public partial class MailCreationForm : RibbonForm
	{
		[DebuggerStepThrough]
		private void InitializeComponent()
		{
			SuperToolTip superToolTip19;
			ToolTipTitleItem toolTipTitleItem38;
			ToolTipItem toolTipItem42;
			SuperToolTip superToolTip20;
			ToolTipTitleItem toolTipTitleItem39;
			ToolTipItem toolTipItem43;
			SuperToolTip superToolTip21;
			ToolTipTitleItem toolTipTitleItem40;
			ToolTipItem toolTipItem44;
			SuperToolTip superToolTip22;
			ToolTipTitleItem toolTipTitleItem41;
			ToolTipItem toolTipItem45;
			SuperToolTip superToolTip23;
			ToolTipTitleItem toolTipTitleItem42;
			ToolTipItem toolTipItem46;
			ComponentResourceManager componentResourceManager;
			SuperToolTip superToolTip24;
			ToolTipItem toolTipItem47;
			SuperToolTip superToolTip25;
			ToolTipItem toolTipItem50;
			GridLevelNode gridLevelNode;
			components = new Container();
			superToolTip19 = new SuperToolTip();
			toolTipTitleItem38 = new ToolTipTitleItem();
			toolTipItem42 = new ToolTipItem();
			superToolTip20 = new SuperToolTip();
			toolTipTitleItem39 = new ToolTipTitleItem();
			toolTipItem43 = new ToolTipItem();
			superToolTip21 = new SuperToolTip();
			toolTipTitleItem40 = new ToolTipTitleItem();
			toolTipItem44 = new ToolTipItem();
			superToolTip22 = new SuperToolTip();
			toolTipTitleItem41 = new ToolTipTitleItem();
			toolTipItem45 = new ToolTipItem();
			superToolTip23 = new SuperToolTip();
			toolTipTitleItem42 = new ToolTipTitleItem();
			toolTipItem46 = new ToolTipItem();
			componentResourceManager = new ComponentResourceManager(typeof(MailCreationForm));
			superToolTip24 = new SuperToolTip();
			toolTipItem47 = new ToolTipItem();
			superToolTip25 = new SuperToolTip();
			toolTipItem50 = new ToolTipItem();
			gridLevelNode = new GridLevelNode();
			RibbonControl = new RibbonControl();
			BarButtonItemCreateNewMail = new BarButtonItem();
			BarButtonItemMailSendCancel = new BarButtonItem();
			BarCheckItemMailSendOptionsVerteilerIntern = new BarCheckItem();
			BarCheckItemMailSendOptionsVerteilerExternBCC = new BarCheckItem();
			BarCheckItemMailSendOptionsVerteilerExtern = new BarCheckItem();
			BarCheckItemMailSendOptionsReadReceiptRequested = new BarCheckItem();
			BarCheckItemMailSendOptionsSendContact = new BarCheckItem();
			BarButtonItemMoveUp = new BarButtonItem();
			BarButtonItemMoveDown = new BarButtonItem();
			BarButtonItemRemove = new BarButtonItem();
			BarCheckItemMailSendOptionsSetLetterTitle = new BarCheckItem();
			BarButtonItemRestoreWindow = new BarButtonItem();
			BarButtonItemAddAttachmentSelectionNormal = new BarButtonItem();
			BarButtonItemAddAttachmentSelectionPDF = new BarButtonItem();
			BarButtonItemAddAttachmentSelectionSharepoint = new BarButtonItem();
			RibbonPageStart = new RibbonPage();
			RibbonPageGroupAction = new RibbonPageGroup();
			RibbonPageGroupAttachments = new RibbonPageGroup();
			RibbonPageGroupRecipients = new RibbonPageGroup();
			RibbonPageGroupOptions = new RibbonPageGroup();
			RibbonPageGroupEdit = new RibbonPageGroup();
			RibbonStatusBar = new RibbonStatusBar();
			LayoutControl1 = new LayoutControl();
			GridControlAttachments = new GridControl();
			GridViewAttachments = new GridView();
			TreeListSelection = new TreeList();
			colName2 = new TreeListColumn();
			TreeListColumn1 = new TreeListColumn();
			PreviewControl1 = new PreviewControl();
			TreeListSignatures = new TreeList();
			TreeListColumnName = new TreeListColumn();
			TreeListColumnPath = new TreeListColumn();
			LayoutControlGroup1 = new LayoutControlGroup();
			LayoutControlItemSignatures = new LayoutControlItem();
			LayoutControlItemPreview = new LayoutControlItem();
			SplitterItem1 = new SplitterItem();
			LayoutControlItemSelection = new LayoutControlItem();
			SplitterItem2 = new SplitterItem();
			LayoutControlItemAttachments = new LayoutControlItem();
			SplitterItem3 = new SplitterItem();
			ButtonCancel = new System.Windows.Forms.Button();
			ContainerFixComponent1 = new ContainerFixComponent(components);
			((System.ComponentModel.ISupportInitialize)RibbonControl).BeginInit();
			((System.ComponentModel.ISupportInitialize)LayoutControl1).BeginInit();
			LayoutControl1.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)GridControlAttachments).BeginInit();
			((System.ComponentModel.ISupportInitialize)GridViewAttachments).BeginInit();
			((System.ComponentModel.ISupportInitialize)TreeListSelection).BeginInit();
			((System.ComponentModel.ISupportInitialize)TreeListSignatures).BeginInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlGroup1).BeginInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlItemSignatures).BeginInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlItemPreview).BeginInit();
			((System.ComponentModel.ISupportInitialize)SplitterItem1).BeginInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlItemSelection).BeginInit();
			((System.ComponentModel.ISupportInitialize)SplitterItem2).BeginInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlItemAttachments).BeginInit();
			((System.ComponentModel.ISupportInitialize)SplitterItem3).BeginInit();
			SuspendLayout();
			RibbonControl.ExpandCollapseItem.Id = 0;
			RibbonControl.Items.AddRange(new BarItem[]
			{
				RibbonControl.ExpandCollapseItem,
				RibbonControl.SearchEditItem,
				BarButtonItemCreateNewMail,
				BarButtonItemMailSendCancel,
				BarCheckItemMailSendOptionsVerteilerIntern,
				BarCheckItemMailSendOptionsVerteilerExternBCC,
				BarCheckItemMailSendOptionsVerteilerExtern,
				BarCheckItemMailSendOptionsReadReceiptRequested,
				BarCheckItemMailSendOptionsSendContact,
				BarButtonItemMoveUp,
				BarButtonItemMoveDown,
				BarButtonItemRemove,
				BarCheckItemMailSendOptionsSetLetterTitle,
				BarButtonItemRestoreWindow,
				BarButtonItemAddAttachmentSelectionNormal,
				BarButtonItemAddAttachmentSelectionPDF,
				BarButtonItemAddAttachmentSelectionSharepoint
			});
			RibbonControl.Location = new Point(0, 0);
			RibbonControl.MaxItemId = 21;
			RibbonControl.Name = "RibbonControl";
			RibbonControl.Pages.AddRange(new RibbonPage[]
			{
				RibbonPageStart
			});
			RibbonControl.RibbonStyle = RibbonControlStyle.Office2013;
			RibbonControl.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.False;
			RibbonControl.ShowPageHeadersMode = ShowPageHeadersMode.Hide;
			RibbonControl.ShowToolbarCustomizeItem = false;
			RibbonControl.Size = new Size(1029, 132);
			RibbonControl.StatusBar = RibbonStatusBar;
			RibbonControl.Toolbar.ShowCustomizeItem = false;
			BarButtonItemCreateNewMail.Caption = "Erstellen";
			BarButtonItemCreateNewMail.Id = 1;
			BarButtonItemCreateNewMail.ImageOptions.ImageUri.Uri = "glyph_mail";
			BarButtonItemCreateNewMail.ItemShortcut = new BarShortcut(System.Windows.Forms.Keys.E | System.Windows.Forms.Keys.Control);
			BarButtonItemCreateNewMail.Name = "BarButtonItemCreateNewMail";
			toolTipTitleItem38.Text = "E-Mail erstellen";
			toolTipItem42.LeftIndent = 6;
			toolTipItem42.Text = "Es wird eine E-Mail mit der aktuellen Auswahl erstellt und öffnet die E-Mail zur weiteren Bearbeitung.";
			superToolTip19.Items.Add(toolTipTitleItem38);
			superToolTip19.Items.Add(toolTipItem42);
			BarButtonItemCreateNewMail.SuperTip = superToolTip19;
			BarButtonItemMailSendCancel.Caption = "Abbrechen";
			BarButtonItemMailSendCancel.Id = 2;
			BarButtonItemMailSendCancel.ImageOptions.ImageUri.Uri = "cancel";
			BarButtonItemMailSendCancel.Name = "BarButtonItemMailSendCancel";
			toolTipTitleItem39.Text = "E-Mail - Erstellung abbrechen";
			toolTipItem43.LeftIndent = 6;
			toolTipItem43.Text = "Bricht die aktuelle E-Mail - Erstellung ab und kehrt zum Vorgang zurück.";
			superToolTip20.Items.Add(toolTipTitleItem39);
			superToolTip20.Items.Add(toolTipItem43);
			BarButtonItemMailSendCancel.SuperTip = superToolTip20;
			BarCheckItemMailSendOptionsVerteilerIntern.Caption = "Verteiler Intern in CC";
			BarCheckItemMailSendOptionsVerteilerIntern.Id = 5;
			BarCheckItemMailSendOptionsVerteilerIntern.Name = "BarCheckItemMailSendOptionsVerteilerIntern";
			toolTipTitleItem40.Text = "Wichtiger Hinweis";
			toolTipItem44.LeftIndent = 6;
			toolTipItem44.Text = "Alle Empfänger können alle E-Mail-Adressen einsehen.";
			superToolTip21.Items.Add(toolTipTitleItem40);
			superToolTip21.Items.Add(toolTipItem44);
			BarCheckItemMailSendOptionsVerteilerIntern.SuperTip = superToolTip21;
			BarCheckItemMailSendOptionsVerteilerExternBCC.Caption = "Verteiler Extern in BCC";
			BarCheckItemMailSendOptionsVerteilerExternBCC.Id = 6;
			BarCheckItemMailSendOptionsVerteilerExternBCC.Name = "BarCheckItemMailSendOptionsVerteilerExternBCC";
			BarCheckItemMailSendOptionsVerteilerExtern.Caption = "Verteiler Extern in CC";
			BarCheckItemMailSendOptionsVerteilerExtern.Id = 7;
			BarCheckItemMailSendOptionsVerteilerExtern.Name = "BarCheckItemMailSendOptionsVerteilerExtern";
			toolTipTitleItem41.Text = "Wichtiger Hinweis";
			toolTipItem45.LeftIndent = 6;
			toolTipItem45.Text = "Alle Empfänger können alle E-Mail-Adressen einsehen.";
			superToolTip22.Items.Add(toolTipTitleItem41);
			superToolTip22.Items.Add(toolTipItem45);
			BarCheckItemMailSendOptionsVerteilerExtern.SuperTip = superToolTip22;
			BarCheckItemMailSendOptionsReadReceiptRequested.Caption = "Lesebestätigung anfordern";
			BarCheckItemMailSendOptionsReadReceiptRequested.Id = 8;
			BarCheckItemMailSendOptionsReadReceiptRequested.Name = "BarCheckItemMailSendOptionsReadReceiptRequested";
			toolTipTitleItem42.Text = "E-Mail - Lesebestätigung anfordern";
			toolTipItem46.LeftIndent = 6;
			toolTipItem46.Text = "Fordert von allen Empfängern der E-Mail eine Lesebestätigung an.";
			superToolTip23.Items.Add(toolTipTitleItem42);
			superToolTip23.Items.Add(toolTipItem46);
			BarCheckItemMailSendOptionsReadReceiptRequested.SuperTip = superToolTip23;
			BarCheckItemMailSendOptionsSendContact.Caption = "Kontaktdaten mitsenden";
			BarCheckItemMailSendOptionsSendContact.Id = 9;
			BarCheckItemMailSendOptionsSendContact.Name = "BarCheckItemMailSendOptionsSendContact";
			BarCheckItemMailSendOptionsSendContact.Visibility = BarItemVisibility.Never;
			BarButtonItemMoveUp.Caption = "Nach oben";
			BarButtonItemMoveUp.Id = 10;
			BarButtonItemMoveUp.ImageOptions.ImageUri.Uri = "moveup";
			BarButtonItemMoveUp.Name = "BarButtonItemMoveUp";
			BarButtonItemMoveDown.Caption = "Nach unten";
			BarButtonItemMoveDown.Id = 11;
			BarButtonItemMoveDown.ImageOptions.ImageUri.Uri = "movedown";
			BarButtonItemMoveDown.Name = "BarButtonItemMoveDown";
			BarButtonItemRemove.Caption = "Entfernen";
			BarButtonItemRemove.Id = 12;
			BarButtonItemRemove.ImageOptions.ImageUri.Uri = "delete";
			BarButtonItemRemove.Name = "BarButtonItemRemove";
			BarCheckItemMailSendOptionsSetLetterTitle.BindableChecked = true;
			BarCheckItemMailSendOptionsSetLetterTitle.Caption = "Anrede einfügen";
			BarCheckItemMailSendOptionsSetLetterTitle.Checked = true;
			BarCheckItemMailSendOptionsSetLetterTitle.Id = 13;
			BarCheckItemMailSendOptionsSetLetterTitle.ImageOptions.ImageUri.Uri = "actions_user";
			BarCheckItemMailSendOptionsSetLetterTitle.Name = "BarCheckItemMailSendOptionsSetLetterTitle";
			BarButtonItemRestoreWindow.Alignment = BarItemLinkAlignment.Right;
			BarButtonItemRestoreWindow.Caption = "Fenster wiederherstellen";
			BarButtonItemRestoreWindow.Id = 14;
			BarButtonItemRestoreWindow.ImageOptions.ImageUri.Uri = "Action_ResetViewSettings";
			BarButtonItemRestoreWindow.Name = "BarButtonItemRestoreWindow";
			BarButtonItemAddAttachmentSelectionNormal.Caption = "Anhänge im Orginalformat";
			BarButtonItemAddAttachmentSelectionNormal.Id = 17;
			BarButtonItemAddAttachmentSelectionNormal.ImageOptions.SvgImage = (DevExpress.Utils.Svg.SvgImage)componentResourceManager.GetObject("BarButtonItemAddAttachmentSelectionNormal.ImageOptions.SvgImage");
			BarButtonItemAddAttachmentSelectionNormal.Name = "BarButtonItemAddAttachmentSelectionNormal";
			BarButtonItemAddAttachmentSelectionPDF.Caption = "Anhänge im PDF-Format";
			BarButtonItemAddAttachmentSelectionPDF.Id = 18;
			BarButtonItemAddAttachmentSelectionPDF.ImageOptions.SvgImage = (DevExpress.Utils.Svg.SvgImage)componentResourceManager.GetObject("BarButtonItemAddAttachmentSelectionPDF.ImageOptions.SvgImage");
			BarButtonItemAddAttachmentSelectionPDF.Name = "BarButtonItemAddAttachmentSelectionPDF";
			toolTipItem47.Text = "Fügt alle gefilterten Anhänge im PDF hinzu (Office-Dokumente)";
			superToolTip24.Items.Add(toolTipItem47);
			BarButtonItemAddAttachmentSelectionPDF.SuperTip = superToolTip24;
			BarButtonItemAddAttachmentSelectionSharepoint.Caption = "Anhänge als Sharepoint-Link ";
			BarButtonItemAddAttachmentSelectionSharepoint.Id = 19;
			BarButtonItemAddAttachmentSelectionSharepoint.ImageOptions.SvgImage = global::Elledex.Forms.My.Resources.Resources.microsoft_sharepoint;
			BarButtonItemAddAttachmentSelectionSharepoint.Name = "BarButtonItemAddAttachmentSelectionSharepoint";
			toolTipItem50.Text = "Fügt alle gefilterten Anhänge als Sharepoint-Link hinzu";
			superToolTip25.Items.Add(toolTipItem50);
			BarButtonItemAddAttachmentSelectionSharepoint.SuperTip = superToolTip25;
			RibbonPageStart.Groups.AddRange(new RibbonPageGroup[]
			{
				RibbonPageGroupAction,
				RibbonPageGroupAttachments,
				RibbonPageGroupRecipients,
				RibbonPageGroupOptions,
				RibbonPageGroupEdit
			});
			RibbonPageStart.Name = "RibbonPageStart";
			RibbonPageStart.Text = "Start";
			RibbonPageGroupAction.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.False;
			RibbonPageGroupAction.ItemLinks.Add(BarButtonItemCreateNewMail);
			RibbonPageGroupAction.ItemLinks.Add(BarButtonItemMailSendCancel);
			RibbonPageGroupAction.Name = "RibbonPageGroupAction";
			RibbonPageGroupAction.Text = "Aktionen";
			RibbonPageGroupAttachments.ItemLinks.Add(BarButtonItemAddAttachmentSelectionNormal);
			RibbonPageGroupAttachments.ItemLinks.Add(BarButtonItemAddAttachmentSelectionPDF);
			RibbonPageGroupAttachments.ItemLinks.Add(BarButtonItemAddAttachmentSelectionSharepoint);
			RibbonPageGroupAttachments.Name = "RibbonPageGroupAttachments";
			RibbonPageGroupAttachments.Text = "Anhänge hinzufügen";
			RibbonPageGroupRecipients.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.False;
			RibbonPageGroupRecipients.ItemLinks.Add(BarCheckItemMailSendOptionsVerteilerIntern);
			RibbonPageGroupRecipients.ItemLinks.Add(BarCheckItemMailSendOptionsVerteilerExternBCC);
			RibbonPageGroupRecipients.ItemLinks.Add(BarCheckItemMailSendOptionsVerteilerExtern);
			RibbonPageGroupRecipients.Name = "RibbonPageGroupRecipients";
			RibbonPageGroupRecipients.Text = "Weitere Empfänger";
			RibbonPageGroupOptions.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.False;
			RibbonPageGroupOptions.ItemLinks.Add(BarCheckItemMailSendOptionsSetLetterTitle);
			RibbonPageGroupOptions.ItemLinks.Add(BarCheckItemMailSendOptionsReadReceiptRequested, true);
			RibbonPageGroupOptions.Name = "RibbonPageGroupOptions";
			RibbonPageGroupOptions.Text = "Optionen";
			RibbonPageGroupEdit.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.False;
			RibbonPageGroupEdit.ItemLinks.Add(BarButtonItemMoveUp);
			RibbonPageGroupEdit.ItemLinks.Add(BarButtonItemMoveDown);
			RibbonPageGroupEdit.ItemLinks.Add(BarButtonItemRemove, true);
			RibbonPageGroupEdit.Name = "RibbonPageGroupEdit";
			RibbonPageGroupEdit.Text = "Reihenfolge E-Mail Vorlagen";
			RibbonStatusBar.ItemLinks.Add(BarButtonItemRestoreWindow);
			RibbonStatusBar.Location = new Point(0, 543);
			RibbonStatusBar.Name = "RibbonStatusBar";
			RibbonStatusBar.Ribbon = RibbonControl;
			RibbonStatusBar.Size = new Size(1029, 24);
			LayoutControl1.Controls.Add(GridControlAttachments);
			LayoutControl1.Controls.Add(TreeListSelection);
			LayoutControl1.Controls.Add(PreviewControl1);
			LayoutControl1.Controls.Add(TreeListSignatures);
			LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill;
			LayoutControl1.Location = new Point(0, 132);
			LayoutControl1.Name = "LayoutControl1";
			LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = new Rectangle(736, 247, 510, 720);
			LayoutControl1.Root = LayoutControlGroup1;
			LayoutControl1.Size = new Size(1029, 411);
			LayoutControl1.TabIndex = 2;
			LayoutControl1.Text = "LayoutControl1";
			gridLevelNode.RelationName = "VersionsID";
			GridControlAttachments.LevelTree.Nodes.AddRange(new GridLevelNode[]
			{
				gridLevelNode
			});
			GridControlAttachments.Location = new Point(12, 28);
			GridControlAttachments.MainView = GridViewAttachments;
			GridControlAttachments.MenuManager = RibbonControl;
			GridControlAttachments.Name = "GridControlAttachments";
			GridControlAttachments.Size = new Size(243, 371);
			GridControlAttachments.TabIndex = 7;
			GridControlAttachments.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[]
			{
				GridViewAttachments
			});
			GridViewAttachments.GridControl = GridControlAttachments;
			GridViewAttachments.Name = "GridViewAttachments";
			GridViewAttachments.OptionsDetail.EnableMasterViewMode = false;
			GridViewAttachments.OptionsView.ShowGroupPanel = false;
			TreeListSelection.Columns.AddRange(new TreeListColumn[]
			{
				colName2,
				TreeListColumn1
			});
			TreeListSelection.Cursor = System.Windows.Forms.Cursors.Default;
			TreeListSelection.Location = new Point(523, 28);
			TreeListSelection.Name = "TreeListSelection";
			TreeListSelection.OptionsBehavior.AutoChangeParent = false;
			TreeListSelection.OptionsBehavior.Editable = false;
			TreeListSelection.OptionsBehavior.ReadOnly = true;
			TreeListSelection.OptionsDragAndDrop.ExpandNodeOnDrag = false;
			TreeListSelection.OptionsNavigation.AutoFocusNewNode = true;
			TreeListSelection.OptionsView.EnableAppearanceEvenRow = true;
			TreeListSelection.OptionsView.EnableAppearanceOddRow = true;
			TreeListSelection.OptionsView.ShowIndicator = false;
			TreeListSelection.Size = new Size(240, 371);
			TreeListSelection.TabIndex = 6;
			TreeListSelection.TreeLevelWidth = 12;
			colName2.FieldName = "Name";
			colName2.Name = "colName2";
			colName2.OptionsColumn.AllowSort = false;
			colName2.OptionsFilter.AllowAutoFilter = false;
			colName2.OptionsFilter.AllowFilter = false;
			colName2.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains;
			colName2.Visible = true;
			colName2.VisibleIndex = 0;
			colName2.Width = 175;
			TreeListColumn1.Caption = "Pfad";
			TreeListColumn1.FieldName = "Path";
			TreeListColumn1.Name = "TreeListColumn1";
			TreeListColumn1.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains;
			TreeListColumn1.Width = 43;
			PreviewControl1.FilePath = null;
			PreviewControl1.Location = new Point(777, 28);
			PreviewControl1.Margin = new System.Windows.Forms.Padding(4);
			PreviewControl1.Name = "PreviewControl1";
			PreviewControl1.Size = new Size(240, 371);
			PreviewControl1.TabIndex = 5;
			TreeListSignatures.Columns.AddRange(new TreeListColumn[]
			{
				TreeListColumnName,
				TreeListColumnPath
			});
			TreeListSignatures.Cursor = System.Windows.Forms.Cursors.Default;
			TreeListSignatures.CustomizationFormBounds = new Rectangle(881, 629, 250, 200);
			TreeListSignatures.KeyFieldName = "Path";
			TreeListSignatures.Location = new Point(269, 28);
			TreeListSignatures.Name = "TreeListSignatures";
			TreeListSignatures.OptionsBehavior.Editable = false;
			TreeListSignatures.OptionsBehavior.ReadOnly = true;
			TreeListSignatures.OptionsCustomization.CustomizationFormSearchBoxVisible = true;
			TreeListSignatures.OptionsFilter.FilterMode = DevExpress.XtraTreeList.FilterMode.EntireBranch;
			TreeListSignatures.OptionsFind.AllowIncrementalSearch = true;
			TreeListSignatures.OptionsFind.AlwaysVisible = true;
			TreeListSignatures.OptionsFind.ExpandNodesOnIncrementalSearch = true;
			TreeListSignatures.OptionsFind.FindDelay = 500;
			TreeListSignatures.OptionsFind.FindMode = DevExpress.XtraTreeList.FindMode.Always;
			TreeListSignatures.OptionsFind.ShowCloseButton = false;
			TreeListSignatures.OptionsFind.ShowFindButton = false;
			TreeListSignatures.OptionsView.CheckBoxStyle = DevExpress.XtraTreeList.DefaultNodeCheckBoxStyle.Check;
			TreeListSignatures.OptionsView.EnableAppearanceEvenRow = true;
			TreeListSignatures.OptionsView.EnableAppearanceOddRow = true;
			TreeListSignatures.OptionsView.ShowIndicator = false;
			TreeListSignatures.ParentFieldName = "Group";
			TreeListSignatures.Size = new Size(240, 371);
			TreeListSignatures.TabIndex = 4;
			TreeListColumnName.Caption = "Name";
			TreeListColumnName.FieldName = "Name";
			TreeListColumnName.MinWidth = 34;
			TreeListColumnName.Name = "TreeListColumnName";
			TreeListColumnName.Visible = true;
			TreeListColumnName.VisibleIndex = 0;
			TreeListColumnName.Width = 213;
			TreeListColumnPath.Caption = "Pfad";
			TreeListColumnPath.FieldName = "Path";
			TreeListColumnPath.MinWidth = 16;
			TreeListColumnPath.Name = "TreeListColumnPath";
			TreeListColumnPath.Width = 49;
			LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.True;
			LayoutControlGroup1.GroupBordersVisible = false;
			LayoutControlGroup1.Items.AddRange(new BaseLayoutItem[]
			{
				LayoutControlItemSignatures,
				LayoutControlItemPreview,
				SplitterItem1,
				LayoutControlItemSelection,
				SplitterItem2,
				LayoutControlItemAttachments,
				SplitterItem3
			});
			LayoutControlGroup1.Name = "Root";
			LayoutControlGroup1.Size = new Size(1029, 411);
			LayoutControlGroup1.TextVisible = false;
			LayoutControlItemSignatures.Control = TreeListSignatures;
			LayoutControlItemSignatures.Location = new Point(257, 0);
			LayoutControlItemSignatures.Name = "LayoutControlItemSignatures";
			LayoutControlItemSignatures.Size = new Size(244, 391);
			LayoutControlItemSignatures.Text = "E-Mail Vorlagen (Doppelklick erstellt die Mail direkt)";
			LayoutControlItemSignatures.TextLocation = DevExpress.Utils.Locations.Top;
			LayoutControlItemSignatures.TextSize = new Size(240, 13);
			LayoutControlItemPreview.Control = PreviewControl1;
			LayoutControlItemPreview.Location = new Point(765, 0);
			LayoutControlItemPreview.Name = "LayoutControlItemPreview";
			LayoutControlItemPreview.Size = new Size(244, 391);
			LayoutControlItemPreview.Text = "Vorschau";
			LayoutControlItemPreview.TextLocation = DevExpress.Utils.Locations.Top;
			LayoutControlItemPreview.TextSize = new Size(240, 13);
			SplitterItem1.AllowHotTrack = true;
			SplitterItem1.Location = new Point(755, 0);
			SplitterItem1.Name = "SplitterItem1";
			SplitterItem1.Size = new Size(10, 391);
			LayoutControlItemSelection.Control = TreeListSelection;
			LayoutControlItemSelection.Location = new Point(511, 0);
			LayoutControlItemSelection.Name = "LayoutControlItemSelection";
			LayoutControlItemSelection.Size = new Size(244, 391);
			LayoutControlItemSelection.Text = "Reihenfolge der E-Mail Vorlagen";
			LayoutControlItemSelection.TextLocation = DevExpress.Utils.Locations.Top;
			LayoutControlItemSelection.TextSize = new Size(240, 13);
			SplitterItem2.AllowHotTrack = true;
			SplitterItem2.Location = new Point(501, 0);
			SplitterItem2.Name = "SplitterItem2";
			SplitterItem2.Size = new Size(10, 391);
			LayoutControlItemAttachments.Control = GridControlAttachments;
			LayoutControlItemAttachments.Location = new Point(0, 0);
			LayoutControlItemAttachments.Name = "LayoutControlItemAttachments";
			LayoutControlItemAttachments.Size = new Size(247, 391);
			LayoutControlItemAttachments.Text = "Anhänge";
			LayoutControlItemAttachments.TextLocation = DevExpress.Utils.Locations.Top;
			LayoutControlItemAttachments.TextSize = new Size(240, 13);
			SplitterItem3.AllowHotTrack = true;
			SplitterItem3.Location = new Point(247, 0);
			SplitterItem3.Name = "SplitterItem3";
			SplitterItem3.Size = new Size(10, 391);
			ButtonCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left;
			ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			ButtonCancel.Location = new Point(13, 506);
			ButtonCancel.Name = "ButtonCancel";
			ButtonCancel.Size = new Size(75, 23);
			ButtonCancel.TabIndex = 5;
			ButtonCancel.Text = "Abbrechen";
			ButtonCancel.UseVisualStyleBackColor = true;
			AutoScaleDimensions = new System.Drawing.SizeF(6f, 13f);
			AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			CancelButton = ButtonCancel;
			ClientSize = new Size(1029, 567);
			Controls.Add(LayoutControl1);
			Controls.Add(RibbonStatusBar);
			Controls.Add(ButtonCancel);
			Controls.Add(RibbonControl);
			IconOptions.ImageUri.Uri = "glyph_mail";
			MinimizeBox = false;
			Name = "MailCreationForm";
			Ribbon = RibbonControl;
			ShowInTaskbar = false;
			StatusBar = RibbonStatusBar;
			Text = "E-Mail erstellen";
			((System.ComponentModel.ISupportInitialize)RibbonControl).EndInit();
			((System.ComponentModel.ISupportInitialize)LayoutControl1).EndInit();
			LayoutControl1.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)GridControlAttachments).EndInit();
			((System.ComponentModel.ISupportInitialize)GridViewAttachments).EndInit();
			((System.ComponentModel.ISupportInitialize)TreeListSelection).EndInit();
			((System.ComponentModel.ISupportInitialize)TreeListSignatures).EndInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlGroup1).EndInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlItemSignatures).EndInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlItemPreview).EndInit();
			((System.ComponentModel.ISupportInitialize)SplitterItem1).EndInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlItemSelection).EndInit();
			((System.ComponentModel.ISupportInitialize)SplitterItem2).EndInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlItemAttachments).EndInit();
			((System.ComponentModel.ISupportInitialize)SplitterItem3).EndInit();
			ResumeLayout(false);
			PerformLayout();
		}
	}
}
