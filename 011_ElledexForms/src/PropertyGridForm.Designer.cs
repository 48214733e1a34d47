using System.Runtime.CompilerServices;
using Microsoft.VisualBasic.CompilerServices;
namespace Elledex.Forms
{
    [DesignerGenerated()]
    public class PropertyGridForm : DevExpress.XtraEditors.XtraForm
    {
        // ReSharper disable InconsistentNaming
        public PropertyGridForm()
        {
            InitializeComponent();
        }

        // Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
        [System.Diagnostics.DebuggerNonUserCode()]
    protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components is object)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        // Wird vom Windows Form-Designer benötigt.
        private System.ComponentModel.IContainer components;

        [AccessedThroughProperty("PropertyGridControl1")]
        private DevExpress.XtraVerticalGrid.PropertyGridControl _PropertyGridControl1;

        [AccessedThroughProperty("PropertyDescriptionControl1")]
        private DevExpress.XtraVerticalGrid.PropertyDescriptionControl _PropertyDescriptionControl1;

        [AccessedThroughProperty("SplitterControl1")]
        private DevExpress.XtraEditors.SplitterControl _SplitterControl1;

        internal virtual DevExpress.XtraVerticalGrid.PropertyGridControl PropertyGridControl1
        {
            get
            {
                return _PropertyGridControl1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _PropertyGridControl1 = value;
            }
        }

        internal virtual DevExpress.XtraVerticalGrid.PropertyDescriptionControl PropertyDescriptionControl1
        {
            get
            {
                return _PropertyDescriptionControl1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _PropertyDescriptionControl1 = value;
            }
        }

        internal virtual DevExpress.XtraEditors.SplitterControl SplitterControl1
        {
            get
            {
                return _SplitterControl1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _SplitterControl1 = value;
            }
        }
        // ReSharper restore InconsistentNaming

        // Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
        // Sie kann mit dem Windows Form-Designer modifiziert werden.
        // Verwenden Sie nicht den Code-Editor zur Bearbeitung.
        [System.Diagnostics.DebuggerStepThrough()]
    private void InitializeComponent()
        {
            PropertyGridControl1 = new DevExpress.XtraVerticalGrid.PropertyGridControl();
            PropertyDescriptionControl1 = new DevExpress.XtraVerticalGrid.PropertyDescriptionControl();
            SplitterControl1 = new DevExpress.XtraEditors.SplitterControl();
            ((System.ComponentModel.ISupportInitialize)PropertyGridControl1).BeginInit();
            SuspendLayout();
            // 
            // PropertyGridControl1
            // 
            PropertyGridControl1.Cursor = System.Windows.Forms.Cursors.Default;
            PropertyGridControl1.Dock = System.Windows.Forms.DockStyle.Fill;
            PropertyGridControl1.Location = new System.Drawing.Point(0, 0);
            PropertyGridControl1.Name = "PropertyGridControl1";
            PropertyGridControl1.Size = new System.Drawing.Size(1022, 897);
            PropertyGridControl1.TabIndex = 5;
            // 
            // PropertyDescriptionControl1
            // 
            PropertyDescriptionControl1.AutoHeight = true;
            PropertyDescriptionControl1.Dock = System.Windows.Forms.DockStyle.Bottom;
            PropertyDescriptionControl1.Location = new System.Drawing.Point(0, 912);
            PropertyDescriptionControl1.Name = "PropertyDescriptionControl1";
            PropertyDescriptionControl1.PropertyGrid = PropertyGridControl1;
            PropertyDescriptionControl1.Size = new System.Drawing.Size(1022, 65);
            PropertyDescriptionControl1.TabIndex = 6;
            PropertyDescriptionControl1.TabStop = false;
            // 
            // SplitterControl1
            // 
            SplitterControl1.Dock = System.Windows.Forms.DockStyle.Bottom;
            SplitterControl1.Location = new System.Drawing.Point(0, 897);
            SplitterControl1.Name = "SplitterControl1";
            SplitterControl1.Size = new System.Drawing.Size(1022, 15);
            SplitterControl1.TabIndex = 7;
            SplitterControl1.TabStop = false;
            // 
            // PropertyGridForm
            // 
            AutoScaleDimensions = new System.Drawing.SizeF(9f, 19f);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            ClientSize = new System.Drawing.Size(1022, 977);
            Controls.Add(PropertyGridControl1);
            Controls.Add(SplitterControl1);
            Controls.Add(PropertyDescriptionControl1);
            IconOptions.ImageUri.Uri = "Properties";
            Name = "PropertyGridForm";
            Text = "PropertyGridForm";
            ((System.ComponentModel.ISupportInitialize)PropertyGridControl1).EndInit();
            ResumeLayout(false);
        }
    }
}
