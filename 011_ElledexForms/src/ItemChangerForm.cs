using Elledex.Core;
using PGK.Extensions;
namespace Elledex.Forms
{
    using DevExpress.Utils;
    using DevExpress.XtraEditors;
    using Elledex.Enums;
    using Microsoft.VisualBasic.CompilerServices;
    using PostSharp.Patterns.Diagnostics;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Diagnostics;
    using System.Windows.Forms;

    /// <summary>
    /// Summary description for ItemChangerForm.
    /// </summary>
    public partial class ItemChangerForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        /// <summary>The master data the lookups show (LoadAdrFields reads it first).</summary>
        private Elledex.Core.Items.MasterData masterData;

        /// <summary>
        /// Event handlers are attached before InitializeComponent, so the load, shown and closing
        /// handlers are registered even if designer setup fails partway. The three lists start
        /// empty rather than null, so code run during loading can add selected contact IDs, task
        /// IDs and address lookup editors without null checks.
        /// </summary>
        public ItemChangerForm()
        {
            this.Load += this.ItemChangerForm_Load;
            this.Shown += this.ItemChangerForm_Shown;
            this.Closing += this.ItemChangerForm_Closing;
            this._ContactIDs = new List<int>();
            this._OITaskIDs = new List<string>();
            this.adrFields = new List<GridLookUpEdit>();

            //This call is required by the Windows Form Designer.
            this.InitializeComponent();
        }

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            // Components are released only on an explicit dispose, never when the finalizer runs;
            // the base form is disposed in both cases.
            if (disposing)
            {
                if (this.components != null)
                {
                    this.components.Dispose();
                }
            }
            base.Dispose(disposing);
        }
    }
}
