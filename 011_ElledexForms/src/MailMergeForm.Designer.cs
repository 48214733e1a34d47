using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraGrid.Columns;
using Elledex.Core;

namespace Elledex.Forms
{
    public partial class MailMergeForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        // Form overrides dispose to clean up the component list.
        [System.Diagnostics.DebuggerNonUserCode()]
        [global::PostSharp.Patterns.Diagnostics.LogAttribute(AttributePriority = 2)]
        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                if (components != null)
                {
                    components.Dispose();
                }

                if (dispColl != null)
                {
                    dispColl.Dispose();
                }
            }

            base.Dispose(disposing);
        }

        [global::PostSharp.Patterns.Diagnostics.LogAttribute(AttributePriority = 2)]
        public MailMergeForm()
        {
            FormClosing += MailMergeForm_FormClosing;
            Load += MailMergeForm_Load;
            Shown += MailMergeForm_Shown;
            mailMergeSendOptions = new MailMergeSendOptions();
            taskRunner = new SimpleSingleTaskRunner();
            dispColl = new System.Reactive.Disposables.CompositeDisposable();
            VisibleGridColumns = Enumerable.Empty<GridColumn>();
            XpCollectionContacts = new DevExpress.Xpo.XPCollection(UnitOfWork1, typeof(Elledex.Core.Items.XPOContact)) { LoadingEnabled = false };
            InitializeComponent();
        }
    }
}
