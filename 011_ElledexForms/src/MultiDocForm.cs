/*
 * A DevExpress ribbon form that lists the info documents from the public "InfoDocs" folder in a
 * tree so the user can pick from them. The constructor hooks the Shown event, starts an empty
 * entry collection and a throttle built with the value 600, and only then calls
 * InitializeComponent. On first display, if the folder exists, its entries are read, given their
 * child entries and bound to the tree, with the Group field giving the nesting. Dispose releases
 * the designer components and the throttle before the base form.
 */
using PostSharp.Patterns.Diagnostics;
using System;

namespace Elledex.Forms
{
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    [Log]
    public partial class MultiDocForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        // Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;
        private DevExpress.XtraBars.Ribbon.RibbonControl _RibbonControl;
        private DevExpress.XtraBars.Ribbon.RibbonPage _RibbonPage1;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupDoc;
        private DevExpress.XtraBars.Ribbon.RibbonStatusBar _RibbonStatusBar;
        private DevExpress.XtraLayout.LayoutControl _LayoutControl1;
        private DevExpress.XtraTreeList.TreeList _TreeListSelection;
        private DevExpress.XtraTreeList.TreeList _TreeListInfoDocs;
        private DevExpress.XtraLayout.LayoutControlGroup _LayoutControlGroup1;
        private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemTemplateSelection;
        private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemPosition;
        private DevExpress.XtraLayout.SplitterItem _SplitterItem1;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemCreateDokument;
        private DevExpress.XtraTreeList.Columns.TreeListColumn _colName;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItem2;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItem3;
        private DevExpress.XtraBars.PopupMenu _PopupMenu1;
        private DevExpress.XtraTreeList.Columns.TreeListColumn _colPath;
        private DevExpress.XtraTreeList.Columns.TreeListColumn _colName2;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemMoveUp;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemMoveDown;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemRemove;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupFormat;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItem4;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItem5;
        private DevExpress.XtraLayout.SplitterItem _SplitterItem2;
        private PreviewControl _PreviewControl1;
        private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemPreview;
        private DevExpress.XtraTreeList.Columns.TreeListColumn _TreeListColumn1;
        private DevExpress.XtraBars.BarEditItem _BarEditItemUserSelection;
        private DevExpress.XtraEditors.Repository.RepositoryItemComboBox _RepositoryItemComboBoxUser;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupUserSelection;
        private Elledex.VisualStudioHelper.ContainerFixComponent _ContainerFixComponent1;

        private static DevExpress.Utils.Helpers.FileSystemEntryCollection multiDocItems;
        /// <summary>
        /// Holds the entries shown in the info document tree. It starts as an empty collection that
        /// shows file extensions, and stays that way unless the folder exists when the form is
        /// first shown.
        /// </summary>
        private DevExpress.Utils.Helpers.FileSystemEntryCollection templateColl;
        private bool creationStarted = false;
        private Core.Items.ContactItem _ContactItem;
        private ActivityForm _ActivityForm;
        private string[] _DocFilePaths;
        /// <summary>
        /// Owned by this form: it is created in the constructor and released and cleared in
        /// Dispose.
        /// </summary>
        private Core.Throttle<Action> _throttlePreview;

        public MultiDocForm()
        {
            // Shown fires once, on first display, so the folder is read when the user sees the
            // form rather than when it is constructed.
            Shown += MultiDocForm_Shown;
            templateColl = new DevExpress.Utils.Helpers.FileSystemEntryCollection()
            {
                ShowExtensions = true
            };
            _throttlePreview = new Core.Throttle<Action>(600);
            InitializeComponent();
        }

        /// <summary>The folder of the info documents: the public folder "InfoDocs".</summary>
        public static string InfoDocsPath => Core.Common.GetPublicPath("InfoDocs");

        /// <summary>Whether there are info documents to pick from (their folder is there).</summary>
        public static bool IsInfoDocsActive() => System.IO.Directory.Exists(InfoDocsPath);

        /// <summary>Lists the info documents, folders with their files below them, to pick from.</summary>
        private void MultiDocForm_Shown(object sender, EventArgs e)
        {
            // Without the folder, this method leaves the tree and the empty collection untouched.
            if (!IsInfoDocsActive())
                return;
            templateColl = MyFileSystemHelper.GetFileSystemEntries(InfoDocsPath, DevExpress.Utils.Helpers.IconSizeType.Medium, System.Drawing.Size.Empty);
            // This runs on the collection before it is bound, so whatever it adds is already there
            // when the tree first reads the data.
            ExtensionsInfoDocForm.CreateChildren(templateColl, InfoDocsPath);
            // ParentFieldName is set before DataSource so that the tree builds its nesting from
            // each entry's Group value as soon as the data is bound.
            TreeListInfoDocs.ParentFieldName = "Group";
            TreeListInfoDocs.DataSource = templateColl;
        }

        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing)
                {
                    if (components != null)
                        components.Dispose();
                    // The null check and the reset to null let a second Dispose call skip the
                    // throttle.
                    if (_throttlePreview is not null)
                    {
                        _throttlePreview.Dispose();
                        _throttlePreview = null;
                    }
                }
            }
            finally
            {
                // Placed in finally so that the base form is disposed even if releasing the
                // components or the throttle throws.
                base.Dispose(disposing);
            }
        }
    }
}
