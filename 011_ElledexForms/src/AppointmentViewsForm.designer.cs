using System;
using System.Collections.Generic;

namespace Elledex.Forms
{
    public partial class AppointmentViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {

        // Form overrides dispose to clean up the component list.
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
                    components.Dispose();
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        public AppointmentViewsForm()
        {
            this.Load += this.AppointmentViewsForm_Load;
            this.Shown += this.AppointmentViewsForm_Shown;
            this.FormClosing += this.AppointmentViewsForm_FormClosing;
            this.FormClosed += this.AppointmentViewsForm_FormClosed;
            this.Closing += this.AppointmentViewsForm_Closing;
            repGen = new Elledex.Core.ReportGenerator();
            itemLinks = new List<DevExpress.XtraBars.BarItemLink>();
            barItemTemplatesList = new List<DevExpress.XtraBars.BarButtonItem>();
            dispColl = new System.Reactive.Disposables.CompositeDisposable();
            viewsAllUsers = new Elledex.Core.Configuration.Views();
            viewsUser = new Elledex.Core.Configuration.Views();
            throttlePreview = new Elledex.Core.Throttle<Action>(600);
            throttleUserProperties = new Elledex.Core.Throttle<Action>(600);
            InitializeComponent();
        }
    }
}
