using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraLayout;
using DevExpress.XtraVerticalGrid;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Forms
{
	[Log]
	public partial class ContactChangerForm : XtraForm
	{
		private System.ComponentModel.IContainer components;
		private LayoutControl _LayoutControl1;
		private MemoEdit _MemoEdit1;
		private ProgressBarControl _ProgressBarControl1;
		private LayoutControlGroup _LayoutControlGroup1;
		private LayoutControlItem _LayoutControlItemProgressBar;
		private LayoutControlItem _LayoutControlItemStatus;
		private SimpleButton _SimpleButtonOK;
		private SimpleButton _SimpleButtonCancel;
		private LayoutControlItem _LayoutControlItemOK;
		private LayoutControlItem _LayoutControlItemCancel;
		private EmptySpaceItem _EmptySpaceItem2;
		private LayoutControlGroup _LayoutControlGroup2;
		private VGridControl _VGridControl1;
		private LayoutControlItem _LayoutControlItemContacts;
		private RepositoryItemCheckEdit _RepositoryItemCheckEdit1;
		private CheckEdit _CheckEditTasksAll;
		private CheckEdit _CheckEditTasksNotRefresh;
		private CheckEdit _CheckEditTasksActive;
		private LayoutControlGroup _LayoutControlGroupTasks;
		private LayoutControlItem _LayoutControlItemTasksActive;
		private LayoutControlItem _LayoutControlItemTasksNotRefresh;
		private LayoutControlItem _LayoutControlItemTaskAll;
		private EmptySpaceItem _EmptySpaceItem1;
		private LabelControl _LabelControl1;
		private LayoutControlGroup _LayoutControlGroupContact;
		private LayoutControlItem _LayoutControlItem1;
		private SimpleButton _SimpleButtonSelectNothing;
		private SimpleButton _SimpleButtonSelectAll;
		private LayoutControlItem _LayoutControlItem2;
		private LayoutControlItem _LayoutControlItem3;
		private EmptySpaceItem _EmptySpaceItem3;
		private Elledex.VisualStudioHelper.ContainerFixComponent _ContainerFixComponent1;
		private SimpleLabelItem _SimpleLabelItem1;

		private ContactChanger changer;
		private Elledex.Core.Configuration.Config.UserPageOptions.RefreshOptions upRefreshOption;

	public ContactChangerForm() 
		{
			// Load fires when the form is first shown, which is after InitializeComponent, so the
			// handler can rely on the controls existing.
			this.Load += new System.EventHandler(this.ContactChangerForm_Load);
			// Covering all tasks is the starting choice until the user picks otherwise.
			this.upRefreshOption = Elledex.Core.Configuration.Config.UserPageOptions.RefreshOptions.All;
			
			//This call is required by the designer.
			InitializeComponent();
		}
		
		//Form overrides dispose to clean up the component list.
		    [global::System.Diagnostics.DebuggerNonUserCode()]
	protected override void Dispose(bool disposing)
		{
			try {
				// Managed components are only released on an explicit Dispose; from the finalizer
				// (disposing false) they may already be gone. The container stays null when the
				// designer added no components that need one.
				if (disposing && components != null) {
					this.components.Dispose();
				}
			} finally {
				// The finally block makes sure the base form still releases its window handle and
				// child controls even if disposing the component container throws.
				base.Dispose(disposing);
			}
		}
	}
}
