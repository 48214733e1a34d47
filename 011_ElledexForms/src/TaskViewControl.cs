/*
 * Constructor and disposal for a DevExpress user control: the constructor subscribes
 * handle-creation, style-change and focus-entry handlers, turns on two flags and creates a
 * CompositeDisposable before InitializeComponent runs, and Dispose releases the designer
 * components and that composite before calling the base.
 */
using System.Diagnostics;
using System.Reactive.Disposables;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.Utils.Scheduler;
using DevExpress.XtraBars;
using DevExpress.XtraEditors;
using DevExpress.XtraLayout;
using DevExpress.XtraLayout.Customization;
using DevExpress.XtraRichEdit.Model;
using DevExpress.XtraScheduler;
using DevExpress.XtraSpreadsheet.Utils;
using PGK.Extensions;

namespace Elledex.Forms
{
	public partial class TaskViewControl : DevExpress.XtraEditors.XtraUserControl
	{
        public TaskViewControl()
		{
            HandleCreated += TaskViewControl_HandleCreated;
            StyleChanged += TaskViewControl_StyleChanged;
            Enter += TaskViewControl_Enter;
            UseCheckTaskStatusFilterToRemove = true;
            SaveLayout = true;
            dispColl = new CompositeDisposable();
			InitializeComponent();
		}

		[DebuggerNonUserCode]
		protected override void Dispose(bool disposing)
		{
			if (disposing && components != null)
				components.Dispose();
			// Unlike components, the composite is disposed even when disposing is false.
			if (dispColl != null)
				dispColl.Dispose();
			base.Dispose(disposing);
		}
	}
}
