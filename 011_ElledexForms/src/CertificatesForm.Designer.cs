using Elledex.Core;
using PGK.Extensions;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using DevExpress.XtraBars;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Forms
{
    [DesignerGenerated()]
    public partial class CertificatesForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {

        // Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            if (disposing && components is not null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        // Wird vom Windows Form-Designer benötigt.
        private IContainer components;

        // Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
        // Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
        // Das Bearbeiten mit dem Code-Editor ist nicht möglich.
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(CertificatesForm));
            var Format1 = new DevExpress.XtraGrid.GridFormatRule();
            var FormatConditionRuleExpression1 = new DevExpress.XtraEditors.FormatConditionRuleExpression();
            RibbonControl = new DevExpress.XtraBars.Ribbon.RibbonControl();
            BarButtonItemImport = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemExport = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemDelete = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemRestoreLayout = new DevExpress.XtraBars.BarButtonItem();
            RibbonPage1 = new DevExpress.XtraBars.Ribbon.RibbonPage();
            RibbonPageGroup1 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonStatusBar = new DevExpress.XtraBars.Ribbon.RibbonStatusBar();
            GridControl1 = new DevExpress.XtraGrid.GridControl();
            GridView1 = new DevExpress.XtraGrid.Views.Grid.GridView();
            GridColumn1 = new DevExpress.XtraGrid.Columns.GridColumn();
            GridColumn2 = new DevExpress.XtraGrid.Columns.GridColumn();
            GridColumn3 = new DevExpress.XtraGrid.Columns.GridColumn();
            GridColumn4 = new DevExpress.XtraGrid.Columns.GridColumn();
            RibbonPageGroup2 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            BarStaticItem1 = new DevExpress.XtraBars.BarStaticItem();
            ((System.ComponentModel.ISupportInitialize)RibbonControl).BeginInit();
            ((System.ComponentModel.ISupportInitialize)GridControl1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)GridView1).BeginInit();
            SuspendLayout();
            // 
            // Ribbon
            // 
            RibbonControl.ExpandCollapseItem.Id = 0;
            RibbonControl.Items.AddRange(new DevExpress.XtraBars.BarItem[] { RibbonControl.ExpandCollapseItem, RibbonControl.SearchEditItem, BarButtonItemImport, BarButtonItemExport, BarButtonItemDelete, BarButtonItemRestoreLayout, BarStaticItem1 });
            RibbonControl.Location = new Point(0, 0);
            RibbonControl.MaxItemId = 6;
            RibbonControl.Name = "RibbonControl";
            RibbonControl.Pages.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPage[] { RibbonPage1 });
            RibbonControl.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.False;
            RibbonControl.Size = new Size(790, 158);
            RibbonControl.StatusBar = RibbonStatusBar;
            // 
            // BarButtonItemImport
            // 
            BarButtonItemImport.Caption = "Importieren";
            BarButtonItemImport.Id = 1;
            BarButtonItemImport.ImageOptions.SvgImage = (DevExpress.Utils.Svg.SvgImage)resources.GetObject("BarButtonItemImport.ImageOptions.SvgImage");
            BarButtonItemImport.Name = "BarButtonItemImport";
            // 
            // BarButtonItemExport
            // 
            BarButtonItemExport.Caption = "Exportieren";
            BarButtonItemExport.Id = 2;
            BarButtonItemExport.ImageOptions.SvgImage = (DevExpress.Utils.Svg.SvgImage)resources.GetObject("BarButtonItemExport.ImageOptions.SvgImage");
            BarButtonItemExport.Name = "BarButtonItemExport";
            // 
            // BarButtonItemDelete
            // 
            BarButtonItemDelete.Caption = "Entfernen";
            BarButtonItemDelete.Id = 3;
            BarButtonItemDelete.ImageOptions.SvgImage = (DevExpress.Utils.Svg.SvgImage)resources.GetObject("BarButtonItemDelete.ImageOptions.SvgImage");
            BarButtonItemDelete.Name = "BarButtonItemDelete";
            // 
            // BarButtonItemRestoreLayout
            // 
            BarButtonItemRestoreLayout.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right;
            BarButtonItemRestoreLayout.Caption = "Fenster wiederherstellen";
            BarButtonItemRestoreLayout.Id = 4;
            BarButtonItemRestoreLayout.Name = "BarButtonItemRestoreLayout";
            // 
            // RibbonPage1
            // 
            RibbonPage1.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] { RibbonPageGroup1, RibbonPageGroup2 });
            RibbonPage1.Name = "RibbonPage1";
            RibbonPage1.Text = "Start";
            // 
            // RibbonPageGroup1
            // 
            RibbonPageGroup1.ItemLinks.Add(BarButtonItemImport);
            RibbonPageGroup1.ItemLinks.Add(BarButtonItemExport);
            RibbonPageGroup1.ItemLinks.Add(BarButtonItemDelete);
            RibbonPageGroup1.Name = "RibbonPageGroup1";
            RibbonPageGroup1.Text = " ";
            // 
            // RibbonStatusBar
            // 
            RibbonStatusBar.ItemLinks.Add(BarButtonItemRestoreLayout);
            RibbonStatusBar.Location = new Point(0, 541);
            RibbonStatusBar.Name = "RibbonStatusBar";
            RibbonStatusBar.Ribbon = RibbonControl;
            RibbonStatusBar.Size = new Size(790, 24);
            // 
            // GridControl1
            // 
            GridControl1.Dock = DockStyle.Fill;
            GridControl1.Location = new Point(0, 158);
            GridControl1.MainView = GridView1;
            GridControl1.MenuManager = RibbonControl;
            GridControl1.Name = "GridControl1";
            GridControl1.Size = new Size(790, 383);
            GridControl1.TabIndex = 2;
            GridControl1.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] { GridView1 });
            // 
            // GridView1
            // 
            GridView1.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] { GridColumn1, GridColumn2, GridColumn3, GridColumn4 });
            GridView1.CustomizationFormBounds = new Rectangle(860, 456, 252, 266);
            Format1.ApplyToRow = true;
            Format1.Name = "Format0";
            FormatConditionRuleExpression1.Appearance.BackColor2 = Color.FromArgb(128, 255, 128);
            FormatConditionRuleExpression1.Expression = "[NotBefore] > Now() And [NotAfter] < Now()";
            Format1.Rule = FormatConditionRuleExpression1;
            GridView1.FormatRules.Add(Format1);
            GridView1.GridControl = GridControl1;
            GridView1.Name = "GridView1";
            GridView1.OptionsView.ShowGroupPanel = false;
            // 
            // GridColumn1
            // 
            GridColumn1.Caption = "E-Mail (Betreff)";
            GridColumn1.FieldName = "Subject";
            GridColumn1.Name = "GridColumn1";
            GridColumn1.OptionsColumn.ReadOnly = true;
            GridColumn1.Visible = true;
            GridColumn1.VisibleIndex = 0;
            GridColumn1.Width = 341;
            // 
            // GridColumn2
            // 
            GridColumn2.Caption = "Gültig ab";
            GridColumn2.FieldName = "NotBefore";
            GridColumn2.Name = "GridColumn2";
            GridColumn2.OptionsColumn.ReadOnly = true;
            GridColumn2.UnboundDataType = typeof(DateTime);
            GridColumn2.Visible = true;
            GridColumn2.VisibleIndex = 1;
            GridColumn2.Width = 212;
            // 
            // GridColumn3
            // 
            GridColumn3.Caption = "Gültig bis";
            GridColumn3.FieldName = "NotAfter";
            GridColumn3.Name = "GridColumn3";
            GridColumn3.OptionsColumn.ReadOnly = true;
            GridColumn3.UnboundDataType = typeof(DateTime);
            GridColumn3.Visible = true;
            GridColumn3.VisibleIndex = 2;
            GridColumn3.Width = 212;
            // 
            // GridColumn4
            // 
            GridColumn4.Caption = "Serial-Nummer";
            GridColumn4.FieldName = "SerialNumber";
            GridColumn4.Name = "GridColumn4";
            GridColumn4.OptionsColumn.ReadOnly = true;
            // 
            // RibbonPageGroup2
            // 
            RibbonPageGroup2.ItemLinks.Add(BarStaticItem1);
            RibbonPageGroup2.Name = "RibbonPageGroup2";
            RibbonPageGroup2.Text = "  ";
            // 
            // BarStaticItem1
            // 
            BarStaticItem1.Caption = "Hinweis: Das letzte Zertifikat kann nur über Outlook entfernt werden.";
            BarStaticItem1.Id = 5;
            BarStaticItem1.Name = "BarStaticItem1";
            // 
            // CertificatesForm
            // 
            AutoScaleDimensions = new SizeF(6.0f, 13.0f);
            AutoScaleMode = AutoScaleMode.Font;
            ClientSize = new Size(790, 565);
            Controls.Add(GridControl1);
            Controls.Add(RibbonStatusBar);
            Controls.Add(RibbonControl);
            IconOptions.SvgImage = (DevExpress.Utils.Svg.SvgImage)resources.GetObject("CertificatesForm.IconOptions.SvgImage");
            Name = "CertificatesForm";
            Ribbon = RibbonControl;
            StartPosition = FormStartPosition.CenterParent;
            StatusBar = RibbonStatusBar;
            Text = "Zertifikate";
            ((System.ComponentModel.ISupportInitialize)RibbonControl).EndInit();
            ((System.ComponentModel.ISupportInitialize)GridControl1).EndInit();
            ((System.ComponentModel.ISupportInitialize)GridView1).EndInit();
            ResumeLayout(false);
            PerformLayout();
        }

        // 
        //  Ribbon
        // 
        private DevExpress.XtraBars.Ribbon.RibbonControl _RibbonControl;

        internal virtual DevExpress.XtraBars.Ribbon.RibbonControl RibbonControl
        {
            get
            {
                return _RibbonControl;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonControl = value;
            }
        }

        private DevExpress.XtraBars.Ribbon.RibbonPage _RibbonPage1;

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPage RibbonPage1
        {
            get
            {
                return _RibbonPage1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPage1 = value;
            }
        }

        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroup1;

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup1
        {
            get
            {
                return _RibbonPageGroup1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroup1 = value;
            }
        }

        private DevExpress.XtraBars.Ribbon.RibbonStatusBar _RibbonStatusBar;

        internal virtual DevExpress.XtraBars.Ribbon.RibbonStatusBar RibbonStatusBar
        {
            get
            {
                return _RibbonStatusBar;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonStatusBar = value;
            }
        }

        private DevExpress.XtraBars.BarButtonItem _BarButtonItemImport;

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemImport
        {
            get
            {
                return _BarButtonItemImport;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                ItemClickEventHandler value1 = new ItemClickEventHandler(BarButtonItemImport_ItemClick);
                if (_BarButtonItemImport is not null)
                {
                    _BarButtonItemImport.ItemClick -= value1;
                }

                _BarButtonItemImport = value;
                if (_BarButtonItemImport is not null)
                {
                    _BarButtonItemImport.ItemClick += value1;
                }
            }
        }

        private DevExpress.XtraBars.BarButtonItem _BarButtonItemExport;

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemExport
        {
            get
            {
                return _BarButtonItemExport;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                ItemClickEventHandler value1 = new ItemClickEventHandler(BarButtonItemExport_ItemClick);
                if (_BarButtonItemExport is not null)
                {
                    _BarButtonItemExport.ItemClick -= value1;
                }

                _BarButtonItemExport = value;
                if (_BarButtonItemExport is not null)
                {
                    _BarButtonItemExport.ItemClick += value1;
                }
            }
        }

        private DevExpress.XtraBars.BarButtonItem _BarButtonItemDelete;

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemDelete
        {
            get
            {
                return _BarButtonItemDelete;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                ItemClickEventHandler value1 = new ItemClickEventHandler(BarButtonItemDelete_ItemClick);
                if (_BarButtonItemDelete is not null)
                {
                    _BarButtonItemDelete.ItemClick -= value1;
                }

                _BarButtonItemDelete = value;
                if (_BarButtonItemDelete is not null)
                {
                    _BarButtonItemDelete.ItemClick += value1;
                }
            }
        }

        private DevExpress.XtraGrid.GridControl _GridControl1;

        internal virtual DevExpress.XtraGrid.GridControl GridControl1
        {
            get
            {
                return _GridControl1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _GridControl1 = value;
            }
        }

        private DevExpress.XtraGrid.Views.Grid.GridView _GridView1;

        internal virtual DevExpress.XtraGrid.Views.Grid.GridView GridView1
        {
            get
            {
                return _GridView1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _GridView1 = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _GridColumn1;

        internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn1
        {
            get
            {
                return _GridColumn1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _GridColumn1 = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _GridColumn2;

        internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn2
        {
            get
            {
                return _GridColumn2;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _GridColumn2 = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _GridColumn3;

        internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn3
        {
            get
            {
                return _GridColumn3;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _GridColumn3 = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _GridColumn4;

        internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn4
        {
            get
            {
                return _GridColumn4;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _GridColumn4 = value;
            }
        }

        private DevExpress.XtraBars.BarButtonItem _BarButtonItemRestoreLayout;

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemRestoreLayout
        {
            get
            {
                return _BarButtonItemRestoreLayout;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                ItemClickEventHandler value1 = new ItemClickEventHandler(BarButtonItemRestoreLayout_ItemClick);
                if (_BarButtonItemRestoreLayout is not null)
                {
                    _BarButtonItemRestoreLayout.ItemClick -= value1;
                }

                _BarButtonItemRestoreLayout = value;
                if (_BarButtonItemRestoreLayout is not null)
                {
                    _BarButtonItemRestoreLayout.ItemClick += value1;
                }
            }
        }

        private BarStaticItem _BarStaticItem1;

        internal virtual BarStaticItem BarStaticItem1
        {
            get
            {
                return _BarStaticItem1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarStaticItem1 = value;
            }
        }

        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroup2;

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup2
        {
            get
            {
                return _RibbonPageGroup2;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroup2 = value;
            }
        }
    }
}
