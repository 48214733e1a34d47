/*
 * Hosts a TaskViewControl in a bottom dock panel under a ribbon whose three buttons exercise it:
 * one empties its collection, one installs a fixed filter for a contact built from hard-coded
 * values, and one applies an ordinary filter for that contact. The constructor runs
 * InitializeComponent once, which builds the ribbon, status bar, binding sources, unit of work and
 * docking layout. Assigning each button property there also attaches that button's click handler.
 * Each filtering handler catches any exception and shows it instead of letting it escape.
 */
using PGK.Extensions;
using System;
using Elledex.Core;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Forms
{
    [DesignerGenerated]
    public class ConfigForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        /// <summary>
        /// Owns the components created with it (controller, binding sources, unit of work, fix
        /// component, dock manager), so disposing it releases them all.
        /// </summary>
        private global::System.ComponentModel.IContainer components;

        /// <summary>
        /// Backing fields for the button properties, kept so each setter can still reach the
        /// previous item and detach its handler.
        /// </summary>
        private DevExpress.XtraBars.BarButtonItem _BarButtonItem1;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItem2;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItem3;

        [System.Diagnostics.DebuggerNonUserCode]
        protected override void Dispose(bool disposing)
        {
            // Managed components are released only when disposing is true; components is null if
            // InitializeComponent never ran.
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Configures every control between BeginInit/SuspendLayout and EndInit/ResumeLayout so
        /// settings apply in one batch. MaxItemId is 5, one above the highest item Id (4). Controls
        /// are added fill-panel first and ribbon last, so WinForms docks the ribbon on top, then
        /// the status bar, then the bottom dock panel, and ClientPanel fills what remains.
        /// </summary>
        [System.Diagnostics.DebuggerStepThrough]
        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            RibbonControl = new DevExpress.XtraBars.Ribbon.RibbonControl();
            BarAndDockingController1 = new DevExpress.XtraBars.BarAndDockingController(components);
            BarButtonItem1 = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItem2 = new DevExpress.XtraBars.BarButtonItem();
            RibbonPage1 = new DevExpress.XtraBars.Ribbon.RibbonPage();
            RibbonPageGroup1 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonStatusBar = new DevExpress.XtraBars.Ribbon.RibbonStatusBar();
            AdrFeldBezBindingSource = new System.Windows.Forms.BindingSource(components);
            ConfigBindingSource = new System.Windows.Forms.BindingSource(components);
            ClientPanel = new DevExpress.XtraEditors.PanelControl();
            UnitOfWork1 = new DevExpress.Xpo.UnitOfWork(components);
            ContainerFixComponent1 = new Elledex.VisualStudioHelper.ContainerFixComponent(components);
            DockManager1 = new DevExpress.XtraBars.Docking.DockManager(components);
            DockPanel1 = new DevExpress.XtraBars.Docking.DockPanel();
            DockPanel1_Container = new DevExpress.XtraBars.Docking.ControlContainer();
            TaskViewControl1 = new TaskViewControl();
            BarButtonItem3 = new DevExpress.XtraBars.BarButtonItem();
            ((System.ComponentModel.ISupportInitialize)RibbonControl).BeginInit();
            ((System.ComponentModel.ISupportInitialize)BarAndDockingController1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)AdrFeldBezBindingSource).BeginInit();
            ((System.ComponentModel.ISupportInitialize)ConfigBindingSource).BeginInit();
            ((System.ComponentModel.ISupportInitialize)ClientPanel).BeginInit();
            ((System.ComponentModel.ISupportInitialize)UnitOfWork1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)DockManager1).BeginInit();
            DockPanel1.SuspendLayout();
            DockPanel1_Container.SuspendLayout();
            SuspendLayout();
            // 
            // RibbonControl
            // 
            RibbonControl.ApplicationButtonText = null;
            RibbonControl.Controller = BarAndDockingController1;
            RibbonControl.ExpandCollapseItem.Id = 0;
            RibbonControl.Items.AddRange(new DevExpress.XtraBars.BarItem[] { RibbonControl.ExpandCollapseItem, BarButtonItem1, BarButtonItem2, BarButtonItem3 });
            RibbonControl.Location = new System.Drawing.Point(0, 0);
            RibbonControl.MaxItemId = 5;
            RibbonControl.Name = "RibbonControl";
            RibbonControl.Pages.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPage[] { RibbonPage1 });
            RibbonControl.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonControlStyle.Office2010;
            RibbonControl.Size = new System.Drawing.Size(996, 146);
            RibbonControl.StatusBar = RibbonStatusBar;
            // 
            // BarAndDockingController1
            // 
            BarAndDockingController1.PropertiesBar.DefaultGlyphSize = new System.Drawing.Size(16, 16);
            BarAndDockingController1.PropertiesBar.DefaultLargeGlyphSize = new System.Drawing.Size(32, 32);
            // 
            // BarButtonItem1
            // 
            BarButtonItem1.Caption = "BarButtonItem1";
            BarButtonItem1.Id = 1;
            BarButtonItem1.ImageOptions.ImageUri.Uri = "ProfileReport";
            BarButtonItem1.Name = "BarButtonItem1";
            // 
            // BarButtonItem2
            // 
            BarButtonItem2.Caption = "BarButtonItem2";
            BarButtonItem2.Id = 3;
            BarButtonItem2.Name = "BarButtonItem2";
            // 
            // RibbonPage1
            // 
            RibbonPage1.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] { RibbonPageGroup1 });
            RibbonPage1.Name = "RibbonPage1";
            RibbonPage1.Text = "RibbonPage1";
            // 
            // RibbonPageGroup1
            // 
            RibbonPageGroup1.ItemLinks.Add(BarButtonItem1);
            RibbonPageGroup1.ItemLinks.Add(BarButtonItem2);
            RibbonPageGroup1.ItemLinks.Add(BarButtonItem3);
            RibbonPageGroup1.Name = "RibbonPageGroup1";
            RibbonPageGroup1.Text = "RibbonPageGroup1";
            // 
            // RibbonStatusBar
            // 
            RibbonStatusBar.Location = new System.Drawing.Point(0, 637);
            RibbonStatusBar.Name = "RibbonStatusBar";
            RibbonStatusBar.Ribbon = RibbonControl;
            RibbonStatusBar.Size = new System.Drawing.Size(996, 21);
            // 
            // AdrFeldBezBindingSource
            // 
            AdrFeldBezBindingSource.DataSource = typeof(Elledex.Core.Configuration.Config.AdrFeldBezAndUser.AdrFeldConfig);
            // 
            // ConfigBindingSource
            // 
            ConfigBindingSource.DataSource = typeof(Elledex.Core.Configuration.Config);
            // 
            // ClientPanel
            // 
            ClientPanel.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder;
            ClientPanel.Dock = System.Windows.Forms.DockStyle.Fill;
            ClientPanel.Location = new System.Drawing.Point(0, 146);
            ClientPanel.Name = "ClientPanel";
            ClientPanel.Size = new System.Drawing.Size(996, 156);
            ClientPanel.TabIndex = 2;
            // 
            // UnitOfWork1
            // 
            UnitOfWork1.IsObjectModifiedOnNonPersistentPropertyChange = null;
            UnitOfWork1.TrackPropertiesModifications = false;
            // 
            // DockManager1
            // 
            DockManager1.Controller = BarAndDockingController1;
            DockManager1.Form = this;
            DockManager1.RootPanels.AddRange(new DevExpress.XtraBars.Docking.DockPanel[] { DockPanel1 });
            DockManager1.TopZIndexControls.AddRange(new string[] { "DevExpress.XtraBars.BarDockControl", "DevExpress.XtraBars.StandaloneBarDockControl", "System.Windows.Forms.StatusBar", "System.Windows.Forms.MenuStrip", "System.Windows.Forms.StatusStrip", "DevExpress.XtraBars.Ribbon.RibbonStatusBar", "DevExpress.XtraBars.Ribbon.RibbonControl", "DevExpress.XtraBars.Navigation.OfficeNavigationBar", "DevExpress.XtraBars.Navigation.TileNavPane", "DevExpress.XtraBars.TabFormControl" });
            // 
            // DockPanel1
            // 
            DockPanel1.Controls.Add(DockPanel1_Container);
            DockPanel1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Bottom;
            DockPanel1.ID = new System.Guid("c6221c08-aa6c-43c4-b374-ea90d7dea9b5");
            DockPanel1.Location = new System.Drawing.Point(0, 302);
            DockPanel1.Margin = new System.Windows.Forms.Padding(2);
            DockPanel1.Name = "DockPanel1";
            DockPanel1.OriginalSize = new System.Drawing.Size(200, 335);
            DockPanel1.Size = new System.Drawing.Size(996, 335);
            DockPanel1.Text = "Vorgänge";
            // 
            // DockPanel1_Container
            // 
            DockPanel1_Container.Controls.Add(TaskViewControl1);
            DockPanel1_Container.Location = new System.Drawing.Point(4, 39);
            DockPanel1_Container.Margin = new System.Windows.Forms.Padding(2);
            DockPanel1_Container.Name = "DockPanel1_Container";
            DockPanel1_Container.Size = new System.Drawing.Size(988, 292);
            DockPanel1_Container.TabIndex = 0;
            // 
            // TaskViewControl1
            // 
            TaskViewControl1.Dock = System.Windows.Forms.DockStyle.Fill;
            TaskViewControl1.IsLoadingEnabled = false;
            TaskViewControl1.Location = new System.Drawing.Point(0, 0);
            TaskViewControl1.Margin = new System.Windows.Forms.Padding(1);
            TaskViewControl1.Name = "TaskViewControl1";
            TaskViewControl1.Size = new System.Drawing.Size(988, 292);
            TaskViewControl1.TabIndex = 8;
            // 
            // BarButtonItem3
            // 
            BarButtonItem3.Caption = "BarButtonItem3";
            BarButtonItem3.Id = 4;
            BarButtonItem3.Name = "BarButtonItem3";
            // 
            // ConfigForm
            // 
            AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            ClientSize = new System.Drawing.Size(996, 658);
            Controls.Add(ClientPanel);
            Controls.Add(DockPanel1);
            Controls.Add(RibbonStatusBar);
            Controls.Add(RibbonControl);
            Name = "ConfigForm";
            Ribbon = RibbonControl;
            StatusBar = RibbonStatusBar;
            Text = "ConfigForm";
            ((System.ComponentModel.ISupportInitialize)RibbonControl).EndInit();
            ((System.ComponentModel.ISupportInitialize)BarAndDockingController1).EndInit();
            ((System.ComponentModel.ISupportInitialize)AdrFeldBezBindingSource).EndInit();
            ((System.ComponentModel.ISupportInitialize)ConfigBindingSource).EndInit();
            ((System.ComponentModel.ISupportInitialize)ClientPanel).EndInit();
            ((System.ComponentModel.ISupportInitialize)UnitOfWork1).EndInit();
            ((System.ComponentModel.ISupportInitialize)DockManager1).EndInit();
            DockPanel1.ResumeLayout(false);
            DockPanel1_Container.ResumeLayout(false);
            ResumeLayout(false);
            PerformLayout();
        }
        /// <summary>
        /// Synchronized setters lock on the form instance for the duration of each assignment.
        /// </summary>
        internal virtual DevExpress.XtraBars.Ribbon.RibbonControl RibbonControl {
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set;
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPage RibbonPage1 {
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set;
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup1 {
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set;
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonStatusBar RibbonStatusBar {
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set;
        }

        internal virtual System.Windows.Forms.BindingSource ConfigBindingSource {
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set;
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem1 {
            get => _BarButtonItem1;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                // A fresh delegate is made on each set; removal still works because delegates to
                // the same method on the same target compare equal.
                DevExpress.XtraBars.ItemClickEventHandler eventHandler = this.BarButtonItem1_ItemClick;
                var item = _BarButtonItem1;
                if (item != null)
                {
                    // Unhooking the old item first stops a replaced button from still invoking
                    // this form's handler.
                    item.ItemClick -= eventHandler;
                }

                _BarButtonItem1 = value;
                item = _BarButtonItem1;
                if (item != null)
                {
                    // Hooking here is how the assignment in InitializeComponent wires clicks,
                    // since no other code subscribes ItemClick.
                    item.ItemClick += eventHandler;
                }
            }
        }

        internal virtual System.Windows.Forms.BindingSource AdrFeldBezBindingSource {
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set;
        }

        internal virtual DevExpress.XtraEditors.PanelControl ClientPanel {
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set;
        }

        internal virtual Elledex.VisualStudioHelper.ContainerFixComponent ContainerFixComponent1 {
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set;
        }

        internal virtual DevExpress.Xpo.UnitOfWork UnitOfWork1 {
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set;
        }

        internal virtual DevExpress.XtraBars.BarAndDockingController BarAndDockingController1 {
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set;
        }

        internal virtual DevExpress.XtraBars.Docking.DockManager DockManager1 {
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set;
        }

        internal virtual DevExpress.XtraBars.Docking.DockPanel DockPanel1 {
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set;
        }

        internal virtual DevExpress.XtraBars.Docking.ControlContainer DockPanel1_Container {
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set;
        }

        internal virtual TaskViewControl TaskViewControl1 {
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set;
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem2 {
            get => _BarButtonItem2;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                // Same swap-and-rewire pattern as BarButtonItem1, bound to the second handler.
                DevExpress.XtraBars.ItemClickEventHandler eventHandler = this.BarButtonItem2_ItemClick;
                var item = _BarButtonItem2;
                if (item != null)
                {
                    item.ItemClick -= eventHandler;
                }

                _BarButtonItem2 = value;
                item = _BarButtonItem2;
                if (item != null)
                {
                    item.ItemClick += eventHandler;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem3 {
            get => _BarButtonItem3;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                // Same pattern again, bound to the third handler.
                DevExpress.XtraBars.ItemClickEventHandler eventHandler = this.BarButtonItem3_ItemClick;
                var item = _BarButtonItem3;
                if (item != null)
                {
                    item.ItemClick -= eventHandler;
                }

                _BarButtonItem3 = value;
                item = _BarButtonItem3;
                if (item != null)
                {
                    item.ItemClick += eventHandler;
                }
            }
        }

        /// <summary>
        /// All controls and click wiring exist only after InitializeComponent returns.
        /// </summary>
        public ConfigForm()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Empties the task view's collection without touching any filter already set.
        /// </summary>
        private void BarButtonItem1_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            TaskViewControl1.SetEmptyCollection();
        }

        /// <summary>
        /// Builds a contact from fixed values and shows its tasks through the instant-feedback
        /// source.
        /// </summary>
        private void BarButtonItem2_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                var contactItem = new Elledex.Core.Items.ContactItem();
                contactItem.CompanyName = "Contoso Ltd.";
                contactItem.OIContactID = "A39707447022";
                // The fixed filter is set only while none exists, so later clicks keep the first
                // filter rather than replacing it.
                if (TaskViewControl1.TaskXpInstantFeedbackSource.FixedFilterString.IsEmpty())
                    TaskViewControl1.SetFixedFilter(contactItem.GetTaskFilterByContactID());
                // Rebinding the grid to the feedback source makes the grid show data under the
                // current filter.
                TaskViewControl1.TaskGridControl.DataSource = TaskViewControl1.TaskXpInstantFeedbackSource;
            }
            catch (Exception ex)
            {
                // Records the exception in the Visual Basic error state, shows it with an empty
                // caption, then clears that state so it does not linger.
                ProjectData.SetProjectError(ex);
                PGK.Extensions.MiscellaneousExtension.Show(ex, "");
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// Unlike the second button, applies the contact filter on every click through SetFilter
        /// with the flag true, rather than as a one-time fixed filter.
        /// </summary>
        private void BarButtonItem3_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                var contactItem = new Elledex.Core.Items.ContactItem();
                contactItem.CompanyName = "Contoso Ltd.";
                contactItem.OIContactID = "A39707447022";
                TaskViewControl1.SetFilter(contactItem.GetTaskFilterByContactID(), true);
                // Rebinds after filtering so the grid shows the filtered source.
                TaskViewControl1.TaskGridControl.DataSource = TaskViewControl1.TaskXpInstantFeedbackSource;
            }
            catch (Exception ex)
            {
                // Same record, show and clear sequence as the second handler.
                ProjectData.SetProjectError(ex);
                PGK.Extensions.MiscellaneousExtension.Show(ex, "");
                ProjectData.ClearProjectError();
            }
        }
    }
}
