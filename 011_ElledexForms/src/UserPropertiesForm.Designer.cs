using System;
using System.Runtime.CompilerServices;
using DevExpress.XtraBars;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Forms
{
    
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class UserPropertiesForm : DevExpress.XtraEditors.XtraForm
    {
        [System.Diagnostics.DebuggerNonUserCode]
        protected override void Dispose(bool disposing)
        {
            try {
                if (disposing && components != null) {
                    components.Dispose();
                }
                base.Dispose(disposing);
            }
            catch (Exception ex) {
                throw;
            }

        }

        [System.Diagnostics.DebuggerStepThrough]
        private void InitializeComponent()
        {
            try
            {
                components = new System.ComponentModel.Container();
                BarManager1 = new DevExpress.XtraBars.BarManager(components);
                Bar2 = new DevExpress.XtraBars.Bar();
                BarButtonClose = new DevExpress.XtraBars.BarButtonItem();
                barDockControlTop = new DevExpress.XtraBars.BarDockControl();
                barDockControlBottom = new DevExpress.XtraBars.BarDockControl();
                barDockControlLeft = new DevExpress.XtraBars.BarDockControl();
                barDockControlRight = new DevExpress.XtraBars.BarDockControl();
                Bar1 = new DevExpress.XtraBars.Bar();
                DxValidationProvider1 = new DevExpress.XtraEditors.DXErrorProvider.DXValidationProvider(components);
                UserPropertiesLayoutControl = new DevExpress.XtraLayout.LayoutControl();
                UserProperiesLayoutControlGroup = new DevExpress.XtraLayout.LayoutControlGroup();
                ContainerFixComponent1 = new VisualStudioHelper.ContainerFixComponent(components);
                ((System.ComponentModel.ISupportInitialize)BarManager1).BeginInit();
                ((System.ComponentModel.ISupportInitialize)DxValidationProvider1).BeginInit();
                ((System.ComponentModel.ISupportInitialize)UserPropertiesLayoutControl).BeginInit();
                ((System.ComponentModel.ISupportInitialize)UserProperiesLayoutControlGroup).BeginInit();
                SuspendLayout();
                // 
                // BarManager1
                // 
                BarManager1.AllowCustomization = false;
                BarManager1.AllowMoveBarOnToolbar = false;
                BarManager1.AllowQuickCustomization = false;
                BarManager1.Bars.AddRange(new DevExpress.XtraBars.Bar[] { Bar2 });
                BarManager1.DockControls.Add(barDockControlTop);
                BarManager1.DockControls.Add(barDockControlBottom);
                BarManager1.DockControls.Add(barDockControlLeft);
                BarManager1.DockControls.Add(barDockControlRight);
                BarManager1.DockWindowTabFont = new System.Drawing.Font("Tahoma", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
                BarManager1.Form = this;
                BarManager1.Items.AddRange(new DevExpress.XtraBars.BarItem[] { BarButtonClose });
                BarManager1.MaxItemId = 1;
                BarManager1.ShowCloseButton = true;
                BarManager1.ShowShortcutInScreenTips = false;
                // 
                // Bar2
                // 
                Bar2.BarName = "ToolBar";
                Bar2.DockCol = 0;
                Bar2.DockRow = 0;
                Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top;
                Bar2.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] { new DevExpress.XtraBars.LinkPersistInfo(BarButtonClose) });
                Bar2.Text = "ToolBar";
                // 
                // BarButtonClose
                // 
                BarButtonClose.Caption = "&Schließen";
                BarButtonClose.Id = 0;
                BarButtonClose.Name = "BarButtonClose";
                // 
                // barDockControlTop
                // 
                barDockControlTop.CausesValidation = false;
                barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top;
                barDockControlTop.Location = new System.Drawing.Point(0, 0);
                barDockControlTop.Manager = BarManager1;
                barDockControlTop.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
                barDockControlTop.Size = new System.Drawing.Size(673, 29);
                // 
                // barDockControlBottom
                // 
                barDockControlBottom.CausesValidation = false;
                barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom;
                barDockControlBottom.Location = new System.Drawing.Point(0, 347);
                barDockControlBottom.Manager = BarManager1;
                barDockControlBottom.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
                barDockControlBottom.Size = new System.Drawing.Size(673, 0);
                // 
                // barDockControlLeft
                // 
                barDockControlLeft.CausesValidation = false;
                barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left;
                barDockControlLeft.Location = new System.Drawing.Point(0, 29);
                barDockControlLeft.Manager = BarManager1;
                barDockControlLeft.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
                barDockControlLeft.Size = new System.Drawing.Size(0, 318);
                // 
                // barDockControlRight
                // 
                barDockControlRight.CausesValidation = false;
                barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right;
                barDockControlRight.Location = new System.Drawing.Point(673, 29);
                barDockControlRight.Manager = BarManager1;
                barDockControlRight.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
                barDockControlRight.Size = new System.Drawing.Size(0, 318);
                // 
                // Bar1
                // 
                Bar1.BarName = "Tools";
                Bar1.DockCol = 0;
                Bar1.DockRow = 0;
                Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top;
                Bar1.Text = "Tools";
                // 
                // DxValidationProvider1
                // 
                DxValidationProvider1.ValidationMode = DevExpress.XtraEditors.DXErrorProvider.ValidationMode.Manual;
                // 
                // UserPropertiesLayoutControl
                // 
                UserPropertiesLayoutControl.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
                UserPropertiesLayoutControl.Location = new System.Drawing.Point(0, 38);
                UserPropertiesLayoutControl.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
                UserPropertiesLayoutControl.Name = "UserPropertiesLayoutControl";
                UserPropertiesLayoutControl.Root = UserProperiesLayoutControlGroup;
                UserPropertiesLayoutControl.Size = new System.Drawing.Size(673, 309);
                UserPropertiesLayoutControl.TabIndex = 9;
                UserPropertiesLayoutControl.Text = "LayoutControlUserProperties";
                // 
                // UserProperiesLayoutControlGroup
                // 
                UserProperiesLayoutControlGroup.CustomizationFormText = "LayoutControlGroupUserProperies";
                UserProperiesLayoutControlGroup.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.False;
                UserProperiesLayoutControlGroup.GroupBordersVisible = false;
                UserProperiesLayoutControlGroup.Location = new System.Drawing.Point(0, 0);
                UserProperiesLayoutControlGroup.Name = "LayoutControlGroupUserProperies";
                UserProperiesLayoutControlGroup.Size = new System.Drawing.Size(673, 309);
                UserProperiesLayoutControlGroup.TextVisible = false;
                // 
                // UserPropertiesForm
                // 
                AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit;
                AutoScroll = true;
                ClientSize = new System.Drawing.Size(673, 347);
                Controls.Add(UserPropertiesLayoutControl);
                Controls.Add(barDockControlLeft);
                Controls.Add(barDockControlRight);
                Controls.Add(barDockControlBottom);
                Controls.Add(barDockControlTop);
                Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
                MaximizeBox = false;
                MinimizeBox = false;
                Name = "UserPropertiesForm";
                ShowIcon = false;
                ShowInTaskbar = false;
                StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
                Text = "Outlook Elledex - Benutzerdefinierte Variablen";
                ((System.ComponentModel.ISupportInitialize)BarManager1).EndInit();
                ((System.ComponentModel.ISupportInitialize)DxValidationProvider1).EndInit();
                ((System.ComponentModel.ISupportInitialize)UserPropertiesLayoutControl).EndInit();
                ((System.ComponentModel.ISupportInitialize)UserProperiesLayoutControlGroup).EndInit();
                ResumeLayout(false);
                PerformLayout();
            }
            catch (Exception ex) {
                throw;
            }

        }

        internal virtual DevExpress.XtraBars.BarManager BarManager1
        {
            get
            {
                return _BarManager1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarManager1 = value;
            }
        }
        private DevExpress.XtraBars.BarManager _BarManager1;

        internal virtual DevExpress.XtraBars.BarDockControl barDockControlTop
        {
            get
            {
                return _barDockControlTop;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _barDockControlTop = value;
            }
        }
        private DevExpress.XtraBars.BarDockControl _barDockControlTop;

        internal virtual DevExpress.XtraBars.BarDockControl barDockControlBottom
        {
            get
            {
                return _barDockControlBottom;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _barDockControlBottom = value;
            }
        }
        private DevExpress.XtraBars.BarDockControl _barDockControlBottom;

        internal virtual DevExpress.XtraBars.BarDockControl barDockControlLeft
        {
            get
            {
                return _barDockControlLeft;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _barDockControlLeft = value;
            }
        }
        private DevExpress.XtraBars.BarDockControl _barDockControlLeft;

        internal virtual DevExpress.XtraBars.BarDockControl barDockControlRight
        {
            get
            {
                return _barDockControlRight;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _barDockControlRight = value;
            }
        }
        private DevExpress.XtraBars.BarDockControl _barDockControlRight;

        internal virtual DevExpress.XtraBars.Bar Bar2
        {
            get
            {
                return _Bar2;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Bar2 = value;
            }
        }
        private DevExpress.XtraBars.Bar _Bar2;

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonClose
        {
            get
            {
                return _BarButtonClose;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                ItemClickEventHandler handler = BarButtonClose_ItemClick;
                BarButtonItem withEventsField__BarButtonClose = _BarButtonClose;
                if (withEventsField__BarButtonClose != null)
                {
                    withEventsField__BarButtonClose.ItemClick -= handler;
                }
                _BarButtonClose = value;
                withEventsField__BarButtonClose = _BarButtonClose;
                if (withEventsField__BarButtonClose != null)
                {
                    withEventsField__BarButtonClose.ItemClick += handler;
                }
            }
        }
        private DevExpress.XtraBars.BarButtonItem _BarButtonClose;

        internal virtual DevExpress.XtraBars.Bar Bar1
        {
            get
            {
                return _Bar1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Bar1 = value;
            }
        }
        private DevExpress.XtraBars.Bar _Bar1;

        internal virtual DevExpress.XtraEditors.DXErrorProvider.DXValidationProvider DxValidationProvider1
        {
            get
            {
                return _DxValidationProvider1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _DxValidationProvider1 = value;
            }
        }
        private DevExpress.XtraEditors.DXErrorProvider.DXValidationProvider _DxValidationProvider1;

        internal virtual DevExpress.XtraLayout.LayoutControl UserPropertiesLayoutControl
        {
            get
            {
                return _UserPropertiesLayoutControl;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _UserPropertiesLayoutControl = value;
            }
        }
        private DevExpress.XtraLayout.LayoutControl _UserPropertiesLayoutControl;

        internal virtual DevExpress.XtraLayout.LayoutControlGroup UserProperiesLayoutControlGroup
        {
            get
            {
                return _UserProperiesLayoutControlGroup;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _UserProperiesLayoutControlGroup = value;
            }
        }
        private DevExpress.XtraLayout.LayoutControlGroup _UserProperiesLayoutControlGroup;

        private System.ComponentModel.IContainer components;

        internal virtual Elledex.VisualStudioHelper.ContainerFixComponent ContainerFixComponent1
        {
            get
            {
                return _ContainerFixComponent1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _ContainerFixComponent1 = value;
            }
        }
        private Elledex.VisualStudioHelper.ContainerFixComponent _ContainerFixComponent1;
    }
}
