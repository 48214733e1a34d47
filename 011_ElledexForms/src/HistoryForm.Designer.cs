using DevExpress.XtraEditors;
using Elledex.VisualStudioHelper;
using Microsoft.VisualBasic.CompilerServices;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
namespace Elledex.Forms
{
    [DesignerGenerated()]
    public partial class HistoryForm : XtraForm
    {
        private IContainer components;

        public HistoryForm()
        {
            InitializeComponent();
        }

        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components is not null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            components = new Container();
            var resources = new ComponentResourceManager(typeof(HistoryForm));
            SimpleButtonClose = new SimpleButton();
            MemoEditHistory = new MemoEdit();
            ContainerFixComponent1 = new ContainerFixComponent(components);
            ((ISupportInitialize)MemoEditHistory.Properties).BeginInit();
            SuspendLayout();
            // 
            // SimpleButtonClose
            // 
            SimpleButtonClose.DialogResult = DialogResult.Cancel;
            SimpleButtonClose.Dock = DockStyle.Bottom;
            SimpleButtonClose.Location = new Point(0, 439);
            SimpleButtonClose.Name = "SimpleButtonClose";
            SimpleButtonClose.Size = new Size(684, 23);
            SimpleButtonClose.TabIndex = 0;
            SimpleButtonClose.Text = "Schließen";
            // 
            // MemoEditHistory
            // 
            MemoEditHistory.Dock = DockStyle.Fill;
            MemoEditHistory.Location = new Point(0, 0);
            MemoEditHistory.Name = "MemoEditHistory";
            MemoEditHistory.Properties.ReadOnly = true;
            MemoEditHistory.Properties.ScrollBars = ScrollBars.Both;
            MemoEditHistory.Properties.WordWrap = false;
            MemoEditHistory.Size = new Size(684, 439);
            MemoEditHistory.TabIndex = 1;
            // 
            // HistoryForm
            // 
            AutoScaleDimensions = new SizeF(6.0f, 13.0f);
            AutoScaleMode = AutoScaleMode.Font;
            AutoSize = true;
            CancelButton = SimpleButtonClose;
            ClientSize = new Size(684, 462);
            Controls.Add(MemoEditHistory);
            Controls.Add(SimpleButtonClose);
            Icon = (Icon)resources.GetObject("$this.Icon");
            MinimizeBox = false;
            Name = "HistoryForm";
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterParent;
            Text = "Kontakt - Historie";
            ((ISupportInitialize)MemoEditHistory.Properties).EndInit();
            ResumeLayout(false);
        }

        [field: AccessedThroughProperty("SimpleButtonClose")]
        internal virtual SimpleButton SimpleButtonClose
        {
            get;

            [MethodImpl(MethodImplOptions.Synchronized)]
            set;
        }

        [field: AccessedThroughProperty("MemoEditHistory")]
        internal virtual MemoEdit MemoEditHistory
        {
            get;

            [MethodImpl(MethodImplOptions.Synchronized)]
            set;
        }

        [field: AccessedThroughProperty("ContainerFixComponent1")]
        internal virtual ContainerFixComponent ContainerFixComponent1
        {
            get;

            [MethodImpl(MethodImplOptions.Synchronized)]
            set;
        }
    }
}
