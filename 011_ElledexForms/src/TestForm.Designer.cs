using DevExpress.Utils;
using DevExpress.Utils.Menu;
using DevExpress.Utils.Svg;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors.DXErrorProvider;
using DevExpress.XtraTreeList;
using DevExpress.XtraTreeList.Columns;

namespace Elledex.Forms
{
    public partial class TestForm
    {
        /// <summary>
     /// Required field for managing components in the designer.
        /// </summary>
        private System.ComponentModel.IContainer components;

        /// <summary>
        /// Frees any used resources.
        /// </summary>
        /// <param name="disposing">Specifies whether the <see cref="Dispose(bool)"/> method was called from user code.
        /// <para>
     /// Set this parameter to True when calling it from the user code.</para>
     /// <para>
        /// If set to False, the method is called automatically.</para></param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// This method initializes the properties, events and management of the component's objects.
        /// <para>
        /// Modifying the contents of the method using the code editor may lead to
        /// incorrect component behavior and can break its support from the Visual Studio designer.</para>
        /// </summary>
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.RibbonControl = new RibbonControl();
            this.BarButtonItemNewDocument = new BarButtonItem();
            this.PopupMenuTemplates = new PopupMenu(this.components);
            this.BarButtonItem1 = new BarButtonItem();
            this.BarButtonItem2 = new BarButtonItem();
            this.BarStaticItem1 = new BarStaticItem();
            this.RibbonPage1 = new RibbonPage();
            this.RibbonPageGroup1 = new RibbonPageGroup();
            this.RibbonStatusBar = new RibbonStatusBar();
            this.DxValidationProvider1 = new DXValidationProvider(this.components);
            this.SvgImageCollection1 = new SvgImageCollection(this.components);
            this.TreeList1 = new TreeList();
            this.TreeListColumnShortPath = new TreeListColumn();
            ((System.ComponentModel.ISupportInitialize)this.RibbonControl).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.PopupMenuTemplates).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.DxValidationProvider1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.SvgImageCollection1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.TreeList1).BeginInit();
            this.SuspendLayout();
            // 
            // RibbonControl
            // 
            this.RibbonControl.ApplicationButtonText = null;
            this.RibbonControl.ExpandCollapseItem.Id = 0;
            this.RibbonControl.Items.AddRange(new DevExpress.XtraBars.BarItem[] {
            this.RibbonControl.ExpandCollapseItem,
            this.RibbonControl.SearchEditItem,
            this.BarButtonItemNewDocument,
            this.BarButtonItem1,
            this.BarButtonItem2,
            this.BarStaticItem1});
            this.RibbonControl.Location = new System.Drawing.Point(0, 0);
            this.RibbonControl.MaxItemId = 9;
            this.RibbonControl.Name = "RibbonControl";
            this.RibbonControl.Pages.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPage[] {
            this.RibbonPage1});
            this.RibbonControl.RibbonStyle = RibbonControlStyle.Office2010;
            this.RibbonControl.Size = new System.Drawing.Size(874, 158);
            this.RibbonControl.StatusBar = this.RibbonStatusBar;
            // 
            // BarButtonItemNewDocument
            // 
            this.BarButtonItemNewDocument.ActAsDropDown = true;
            this.BarButtonItemNewDocument.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown;
            this.BarButtonItemNewDocument.Caption = "Dokument";
            this.BarButtonItemNewDocument.DropDownControl = this.PopupMenuTemplates;
            this.BarButtonItemNewDocument.Id = 1;
            this.BarButtonItemNewDocument.Name = "BarButtonItemNewDocument";
            this.BarButtonItemNewDocument.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
            // 
            // PopupMenuTemplates
            // 
            this.PopupMenuTemplates.Name = "PopupMenuTemplates";
            this.PopupMenuTemplates.Ribbon = this.RibbonControl;
            // 
            // BarButtonItem1
            // 
            this.BarButtonItem1.Caption = "BarButtonItem1";
            this.BarButtonItem1.Id = 6;
            this.BarButtonItem1.Name = "BarButtonItem1";
            // 
            // BarButtonItem2
            // 
            this.BarButtonItem2.Caption = "BarButtonItem2";
            this.BarButtonItem2.Id = 7;
            this.BarButtonItem2.ImageOptions.ImageUri.Uri = "Today";
            this.BarButtonItem2.Name = "BarButtonItem2";
            this.BarButtonItem2.ItemClick += new ItemClickEventHandler(this.BarButtonItem2_ItemClick);
            // 
            // BarStaticItem1
            // 
            this.BarStaticItem1.Caption = "BarStaticItem1";
            this.BarStaticItem1.Id = 8;
            this.BarStaticItem1.Name = "BarStaticItem1";
            // 
            // RibbonPage1
            // 
            this.RibbonPage1.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] {
            this.RibbonPageGroup1});
            this.RibbonPage1.Name = "RibbonPage1";
            this.RibbonPage1.Text = "RibbonPage1";
            // 
            // RibbonPageGroup1
            // 
            this.RibbonPageGroup1.ItemLinks.Add(this.BarButtonItemNewDocument, false, "", "", true);
            this.RibbonPageGroup1.ItemLinks.Add(this.BarButtonItem2);
            this.RibbonPageGroup1.Name = "RibbonPageGroup1";
            this.RibbonPageGroup1.Text = "RibbonPageGroup1";
            // 
            // RibbonStatusBar
            // 
            this.RibbonStatusBar.Location = new System.Drawing.Point(0, 593);
            this.RibbonStatusBar.Name = "RibbonStatusBar";
            this.RibbonStatusBar.Ribbon = this.RibbonControl;
            this.RibbonStatusBar.Size = new System.Drawing.Size(874, 24);
            // 
            // SvgImageCollection1
            // 
            this.SvgImageCollection1.Add("open", "image://svgimages/actions/open.svg");
            this.SvgImageCollection1.Add("appointment", "image://svgimages/scheduling/appointment.svg");
            this.SvgImageCollection1.Add("bo_contact", "image://svgimages/business objects/bo_contact.svg");
            this.SvgImageCollection1.Add("task", "image://svgimages/outlook inspired/task.svg");
            // 
            // TreeList1
            // 
            this.TreeList1.Columns.AddRange(new DevExpress.XtraTreeList.Columns.TreeListColumn[] {
            this.TreeListColumnShortPath});
            this.TreeList1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.TreeList1.Location = new System.Drawing.Point(0, 158);
            this.TreeList1.MenuManager = this.RibbonControl;
            this.TreeList1.Name = "TreeList1";
            this.TreeList1.OptionsBehavior.Editable = false;
            this.TreeList1.OptionsMenu.EnableColumnMenu = false;
            this.TreeList1.OptionsMenu.EnableFooterMenu = false;
            this.TreeList1.OptionsMenu.EnableNodeMenu = false;
            this.TreeList1.OptionsView.ShowAutoFilterRow = true;
            this.TreeList1.OptionsView.ShowColumns = false;
            this.TreeList1.OptionsView.ShowFirstLines = false;
            this.TreeList1.OptionsView.ShowHorzLines = false;
            this.TreeList1.OptionsView.ShowIndentAsRowStyle = true;
            this.TreeList1.OptionsView.ShowIndicator = false;
            this.TreeList1.SelectImageList = this.SvgImageCollection1;
            this.TreeList1.Size = new System.Drawing.Size(874, 435);
            this.TreeList1.StateImageList = this.SvgImageCollection1;
            this.TreeList1.TabIndex = 5;
            this.TreeList1.DoubleClick += new System.EventHandler(this.TreeList1_DoubleClick);
            // 
            // TreeListColumnShortPath
            // 
            this.TreeListColumnShortPath.Caption = "Ordner";
            this.TreeListColumnShortPath.FieldName = "ShortPath";
            this.TreeListColumnShortPath.Name = "TreeListColumnShortPath";
            this.TreeListColumnShortPath.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains;
            this.TreeListColumnShortPath.Visible = true;
            this.TreeListColumnShortPath.VisibleIndex = 0;
            // 
            // TestForm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(874, 617);
            this.Controls.Add(this.TreeList1);
            this.Controls.Add(this.RibbonStatusBar);
            this.Controls.Add(this.RibbonControl);
            this.Name = "TestForm";
            this.Ribbon = this.RibbonControl;
            this.StatusBar = this.RibbonStatusBar;
            this.Text = "TestForm";
            ((System.ComponentModel.ISupportInitialize)this.RibbonControl).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.PopupMenuTemplates).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.DxValidationProvider1).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.SvgImageCollection1).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.TreeList1).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        internal virtual RibbonControl RibbonControl { get; set; }
        internal virtual RibbonPage RibbonPage1 { get; set; }
        internal virtual RibbonPageGroup RibbonPageGroup1 { get; set; }
        internal virtual RibbonStatusBar RibbonStatusBar { get; set; }
        internal virtual BarButtonItem BarButtonItemNewDocument { get; set; }
        internal virtual PopupMenu PopupMenuTemplates { get; set; }
        internal virtual BarButtonItem BarButtonItem1 { get; set; }
        internal virtual DXValidationProvider DxValidationProvider1 { get; set; }
        internal virtual BarButtonItem BarButtonItem2 { get; set; }
        internal virtual BarStaticItem BarStaticItem1 { get; set; }
        internal virtual SvgImageCollection SvgImageCollection1 { get; set; }
        internal virtual TreeList TreeList1 { get; set; }
        internal virtual TreeListColumn TreeListColumnShortPath { get; set; }
    }
}
