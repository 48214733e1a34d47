/*
 * Dialog that applies picked changes to the contacts of a ContactChanger. The constructors build
 * the designer controls and wire the load and click handlers. The OK handler runs three steps in a
 * fixed order: change the contacts, save them, then update the tasks of changer.Contact.
 */
using Elledex.Core;
using PGK.Extensions;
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
		private LayoutControl LayoutControl1;
		private MemoEdit MemoEdit1;
		private LayoutControlGroup LayoutControlGroup1;
		private LayoutControlItem LayoutControlItemProgressBar;
		private LayoutControlItem LayoutControlItemStatus;
		private SimpleButton SimpleButtonOK;
		private SimpleButton SimpleButtonCancel;
		private LayoutControlItem LayoutControlItemOK;
		private LayoutControlItem LayoutControlItemCancel;
		private EmptySpaceItem EmptySpaceItem2;
		private LayoutControlGroup LayoutControlGroup2;
		private VGridControl VGridControl1;
		private LayoutControlItem LayoutControlItemContacts;
		private RepositoryItemCheckEdit RepositoryItemCheckEdit1;
		private CheckEdit CheckEditTasksAll;
		private LayoutControlGroup LayoutControlGroupTasks;
		private LayoutControlItem LayoutControlItemTasksActive;
		private LayoutControlItem LayoutControlItemTasksNotRefresh;
		private LayoutControlItem LayoutControlItemTaskAll;
		private EmptySpaceItem EmptySpaceItem1;
		private LabelControl LabelControl1;
		private LayoutControlGroup LayoutControlGroupContact;
		private LayoutControlItem LayoutControlItem1;
		private SimpleButton SimpleButtonSelectNothing;
		private SimpleButton SimpleButtonSelectAll;
		private LayoutControlItem LayoutControlItem2;
		private LayoutControlItem LayoutControlItem3;
		private EmptySpaceItem EmptySpaceItem3;
		private Elledex.VisualStudioHelper.ContainerFixComponent ContainerFixComponent1;
		private SimpleLabelItem SimpleLabelItem1;

		/// <summary>
		/// Set only by the constructor that takes a ContactChanger, and must be non-null before OK
		/// is clicked, because the handler reads changer.Contact.
		/// </summary>
		private ContactChanger changer;
		private Elledex.Core.Configuration.Config.UserPageOptions.RefreshOptions upRefreshOption;

	public ContactChangerForm() 
		{
			this.Load += new System.EventHandler(this.ContactChangerForm_Load);
			// Starts as Always and is assigned before InitializeComponent runs.
			this.upRefreshOption = Elledex.Core.Configuration.Config.UserPageOptions.RefreshOptions.Always;
			
			//This call is required by the designer.
			InitializeComponent();
			// Handlers are attached after InitializeComponent because that call creates the
			// controls; before it these fields are null and += would throw.
			VGridControl1.Click += VGridControl1_Click;
			SimpleButtonSelectAll.Click += SimpleButtonSelectAll_Click;
			SimpleButtonSelectNothing.Click += SimpleButtonSelectNothing_Click;
			SimpleButtonOK.Click += SimpleButtonOK_Click;
		}

		/// <summary>
		/// Chains to the parameterless constructor, so the controls and handlers exist before
		/// changer is stored.
		/// </summary>
		public ContactChangerForm(ContactChanger changer) : this()
		{
			this.changer = changer;
		}

		/// <summary>Takes the picked values over into the contacts, saves them and updates the tasks of the changed contact.</summary>
		private void SimpleButtonOK_Click(object sender, System.EventArgs e)
		{
			// Disabled first, so a second click cannot start the sequence again.
			SimpleButtonOK.Enabled = false;
			ChangeContacts();
			SaveChangedContacts();
			// Runs after saving, for the single contact held by changer.
			ChangeTasks(changer.Contact);
			// After the changes are applied, Cancel now reads as a close action.
			SimpleButtonCancel.Text = "Schließen";
		}
		
		//Form overrides dispose to clean up the component list.
		    [global::System.Diagnostics.DebuggerNonUserCode()]
	protected override void Dispose(bool disposing)
		{
			try {
				if (disposing && components != null) {
					this.components.Dispose();
				}
			} finally {
				// Placed in finally so the base form is disposed even if disposing components
				// throws.
				base.Dispose(disposing);
			}
		}
	}
}
