/*
 * Declares the controls, option flags and disposal for a DevExpress dialog form that gathers a
 * file name, a subject, six index lookups and a contact popup, with OK, Cancel and other command
 * buttons. Public properties are plain wrappers over private fields, so callers set the options
 * before showing the form and read the results afterwards. The private flags and counters start at
 * their defaults and carry state between the form's own handlers.
 */
using System.Diagnostics;
using DevExpress.Xpo;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Forms
{
    [DesignerGenerated]
    public partial class FileCreationForm : DevExpress.XtraEditors.XtraForm
    {
        /// <summary>
        /// Owner of the designer components; Dispose releases it, so any component added to it is
        /// freed along with the form.
        /// </summary>
        private System.ComponentModel.IContainer components;
        /// <summary>
        /// Layout control that arranges every editor and button through the layout items and groups
        /// declared below; each LayoutControlItem wraps one editor.
        /// </summary>
        private DevExpress.XtraLayout.LayoutControl _ElledexItemFormLayoutControl;
        private DevExpress.XtraLayout.LayoutControlGroup _LayoutControlGroup1;
        private DevExpress.XtraLayout.LayoutControlItem _SubjectLayoutControlItem;
        private DevExpress.XtraLayout.LayoutControlItem _FileNameLayoutControlItem;
        /// <summary>
        /// One binding source for the master data and one for each of the six index lookups,
        /// feeding the matching GridLookUpEdit fields below.
        /// </summary>
        private System.Windows.Forms.BindingSource _MasterDataBindingSource;
        private System.Windows.Forms.BindingSource _Index1BindingSource;
        private System.Windows.Forms.BindingSource _Index4BindingSource;
        private System.Windows.Forms.BindingSource _Index2BindingSource;
        private System.Windows.Forms.BindingSource _Index5BindingSource;
        private System.Windows.Forms.BindingSource _Index3BindingSource;
        private System.Windows.Forms.BindingSource _Index6BindingSource;
        private DevExpress.XtraEditors.SimpleButton _SimpleButtonCancel;
        private DevExpress.XtraEditors.SimpleButton _SimpleButtonOK;
        /// <summary>
        /// Popup container edit whose dropdown is the contacts PopupContainerControl holding the
        /// contacts grid, with columns for first name, last name, company, department, file-as and
        /// entry ID.
        /// </summary>
        private DevExpress.XtraEditors.PopupContainerEdit _IndexIsFirmaPopupContainerEdit;
        private DevExpress.XtraEditors.GridLookUpEdit _Index1GridLookUpEdit;
        private DevExpress.XtraEditors.GridLookUpEdit _Index2GridLookUpEdit;
        private DevExpress.XtraEditors.GridLookUpEdit _Index3GridLookUpEdit;
        private DevExpress.XtraEditors.GridLookUpEdit _Index4GridLookUpEdit;
        private DevExpress.XtraEditors.GridLookUpEdit _Index6GridLookUpEdit;
        private DevExpress.XtraEditors.GridLookUpEdit _Index5GridLookUpEdit;
        private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem8;
        private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem9;
        private DevExpress.XtraLayout.EmptySpaceItem _EmptySpaceItem1;
        private DevExpress.XtraLayout.LayoutControlGroup _IndexLayoutControlGroup;
        private DevExpress.XtraLayout.LayoutControlItem _IndexIsFirmaLayoutControlItem;
        private DevExpress.XtraLayout.LayoutControlItem _Index6LayoutControlItem;
        private DevExpress.XtraLayout.LayoutControlItem _Index5LayoutControlItem;
        private DevExpress.XtraLayout.LayoutControlItem _Index4LayoutControlItem;
        private DevExpress.XtraLayout.LayoutControlItem _Index3LayoutControlItem;
        private DevExpress.XtraLayout.LayoutControlItem _Index2LayoutControlItem;
        private DevExpress.XtraLayout.LayoutControlItem _Index1LayoutControlItem;
        private DevExpress.XtraLayout.EmptySpaceItem _EmptySpaceItem4;
        /// <summary>
        /// Validation provider for the form's editors; what it enforces is set where the rules are
        /// registered.
        /// </summary>
        private DevExpress.XtraEditors.DXErrorProvider.DXValidationProvider _DxValidationProvider1;
        private DevExpress.XtraEditors.ButtonEdit _TextEditFileName;
        /// <summary>
        /// XPO instant feedback source and unit of work for data access; the unit of work tracks
        /// changes until it is committed or discarded.
        /// </summary>
        private DevExpress.Xpo.XPInstantFeedbackSource _XpInstantFeedbackSourceContact;
        private DevExpress.Xpo.UnitOfWork _UnitOfWork1;
        private DevExpress.XtraEditors.ButtonEdit _TextEditSubject;
        private DevExpress.XtraEditors.CheckEdit _CheckBoxMarkEntry;
        private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemCheckMarked;
        private DevExpress.XtraGrid.GridControl _PopupGridControlContacts;
        private DevExpress.XtraGrid.Views.Grid.GridView _PopupGridViewContacts;
        private DevExpress.XtraGrid.Columns.GridColumn _colFirstNamePopupGrid;
        private DevExpress.XtraGrid.Columns.GridColumn _colLastNamePopupGrid;
        private DevExpress.XtraGrid.Columns.GridColumn _colCompanyNamePopupGrid;
        private DevExpress.XtraGrid.Columns.GridColumn _colDepartmentPopupGrid;
        private DevExpress.XtraGrid.Columns.GridColumn _colFileAsPopupGrid;
        private DevExpress.XtraGrid.Columns.GridColumn _colEntryIDPopupGrid;
        private DevExpress.XtraGrid.Views.Grid.GridView _GridView1;
        private DevExpress.XtraEditors.PopupContainerControl _PopupContainerControlContacts;
        /// <summary>
        /// Extra command buttons beside OK and Cancel; each has its own layout item, so hiding the
        /// item hides the button.
        /// </summary>
        private DevExpress.XtraEditors.SimpleButton _SimpleButtonUseForAll;
        private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemUseForAll;
        private Elledex.VisualStudioHelper.ContainerFixComponent _ContainerFixComponent1;
        private DevExpress.XtraLayout.EmptySpaceItem _EmptySpaceItem2;
        private DevExpress.XtraEditors.CheckEdit _CheckEditIndexToActivity;
        private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemIndexToActivity;
        private DevExpress.XtraEditors.SimpleButton _SimpleButtonOKAndIndexToActivity;
        private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemAddIndexToActivity;
        private DevExpress.XtraLayout.EmptySpaceItem _EmptySpaceItem3;

        /// <summary>
        /// Backing fields for the public options and results; they default to false and null until
        /// a caller or the form sets them.
        /// </summary>
        private bool _IgnoreConfig;

        private bool _HideFileNameAndSubject;

        private bool _AskUseforAllFiles;

        private bool _AskIndexToActivity;

        private bool _ShowDocSubjectOnly;

        private Elledex.Core.Documents.FileNameOptions _FileNameOptions;

        private bool _UseForAllFiles;

        private bool _IndexToActivity;

        /// <summary>Shows the index, file name and subject rows whatever the document settings say.</summary>
        public bool IgnoreConfig { get => _IgnoreConfig; set => _IgnoreConfig = value; }
        /// <summary>
        /// Each of these properties reads and writes its backing field directly, with no checks or
        /// side effects, so a value must be set before the form uses it.
        /// </summary>
        public bool HideFileNameAndSubject { get => _HideFileNameAndSubject; set => _HideFileNameAndSubject = value; }
        public bool AskUseforAllFiles { get => _AskUseforAllFiles; set => _AskUseforAllFiles = value; }
        public bool AskIndexToActivity { get => _AskIndexToActivity; set => _AskIndexToActivity = value; }
        public bool ShowDocSubjectOnly { get => _ShowDocSubjectOnly; set => _ShowDocSubjectOnly = value; }
        /// <summary>The file name and index values the dialog shows and fills.</summary>
        public Elledex.Core.Documents.FileNameOptions FileNameOptions { get => _FileNameOptions; set => _FileNameOptions = value; }
        /// <summary>Set when the user chose to use these values for all files.</summary>
        public bool UseForAllFiles { get => _UseForAllFiles; set => _UseForAllFiles = value; }
        /// <summary>Set when the user chose to write the index to the activity too.</summary>
        public bool IndexToActivity { get => _IndexToActivity; set => _IndexToActivity = value; }

        /// <summary>
        /// Height counter that starts at zero.
        /// </summary>
        private int hiddenHeight = 0;

        /// <summary>
        /// Private state flags, false until the form's handlers set them.
        /// </summary>
        private bool flagCancelPopupClose;

        private bool flagWriteIndexIsFirma;

        private bool flagShown;

        /// <summary>
        /// Tells the debugger to step over this method as non-user code.
        /// </summary>
        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            // Releases the components only on an explicit Dispose, where disposing is true, and
            // only when the container was created; a finalizer call, or a form with no components,
            // skips this step.
            if (disposing && components != null)
            {
                components.Dispose();
            }
            // Runs in every case, after the components are released, so the base form's own
            // cleanup is never skipped.
            base.Dispose(disposing);
        }

        private string extension = "";
        private bool isTemplateActivated;
    }
}
