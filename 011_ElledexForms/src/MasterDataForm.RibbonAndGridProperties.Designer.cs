namespace Elledex.Forms
{
    public partial class MasterDataForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        internal virtual DevExpress.XtraBars.Ribbon.RibbonControl RibbonControl
        {
            get
            {
                return _RibbonControl;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonControl = value;
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPage RibbonPageStart
        {
            get
            {
                return _RibbonPageStart;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageStart = value;
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupAdrFields
        {
            get
            {
                return _RibbonPageGroupAdrFields;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroupAdrFields = value;
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonStatusBar RibbonStatusBar
        {
            get
            {
                return _RibbonStatusBar;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonStatusBar = value;
            }
        }

        internal virtual DevExpress.XtraEditors.PanelControl ClientPanel
        {
            get
            {
                return _ClientPanel;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ClientPanel = value;
            }
        }

        internal virtual System.Windows.Forms.BindingSource MasterDataBindingSource
        {
            get
            {
                return _MasterDataBindingSource;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _MasterDataBindingSource = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem btnAdrField1
        {
            get
            {
                return _btnAdrField1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var lt = new DevExpress.XtraBars.ItemClickEventHandler(btnAdrField1_ItemClick);
                if (_btnAdrField1 != null)
                {
                    _btnAdrField1.ItemClick -= lt;
                }

                _btnAdrField1 = value;
                if (_btnAdrField1 != null)
                {
                    _btnAdrField1.ItemClick += lt;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem btnAdrField2
        {
            get
            {
                return _btnAdrField2;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var lt = new DevExpress.XtraBars.ItemClickEventHandler(btnAdrField2_ItemClick);
                if (_btnAdrField2 != null)
                {
                    _btnAdrField2.ItemClick -= lt;
                }

                _btnAdrField2 = value;
                if (_btnAdrField2 != null)
                {
                    _btnAdrField2.ItemClick += lt;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem btnAdrField3
        {
            get
            {
                return _btnAdrField3;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var lt = new DevExpress.XtraBars.ItemClickEventHandler(btnAdrField3_ItemClick);
                if (_btnAdrField3 != null)
                {
                    _btnAdrField3.ItemClick -= lt;
                }

                _btnAdrField3 = value;
                if (_btnAdrField3 != null)
                {
                    _btnAdrField3.ItemClick += lt;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem btnAdrField4
        {
            get
            {
                return _btnAdrField4;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var lt = new DevExpress.XtraBars.ItemClickEventHandler(btnAdrField4_ItemClick);
                if (_btnAdrField4 != null)
                {
                    _btnAdrField4.ItemClick -= lt;
                }

                _btnAdrField4 = value;
                if (_btnAdrField4 != null)
                {
                    _btnAdrField4.ItemClick += lt;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem btnAdrField5
        {
            get
            {
                return _btnAdrField5;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var lt = new DevExpress.XtraBars.ItemClickEventHandler(btnAdrField5_ItemClick);
                if (_btnAdrField5 != null)
                {
                    _btnAdrField5.ItemClick -= lt;
                }

                _btnAdrField5 = value;
                if (_btnAdrField5 != null)
                {
                    _btnAdrField5.ItemClick += lt;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem btnAdrField6
        {
            get
            {
                return _btnAdrField6;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var lt = new DevExpress.XtraBars.ItemClickEventHandler(btnAdrField6_ItemClick);
                if (_btnAdrField6 != null)
                {
                    _btnAdrField6.ItemClick -= lt;
                }

                _btnAdrField6 = value;
                if (_btnAdrField6 != null)
                {
                    _btnAdrField6.ItemClick += lt;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem btnAdrField7
        {
            get
            {
                return _btnAdrField7;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var lt = new DevExpress.XtraBars.ItemClickEventHandler(btnAdrField7_ItemClick);
                if (_btnAdrField7 != null)
                {
                    _btnAdrField7.ItemClick -= lt;
                }

                _btnAdrField7 = value;
                if (_btnAdrField7 != null)
                {
                    _btnAdrField7.ItemClick += lt;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem btnAdrField8
        {
            get
            {
                return _btnAdrField8;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var lt = new DevExpress.XtraBars.ItemClickEventHandler(btnAdrField8_ItemClick);
                if (_btnAdrField8 != null)
                {
                    _btnAdrField8.ItemClick -= lt;
                }

                _btnAdrField8 = value;
                if (_btnAdrField8 != null)
                {
                    _btnAdrField8.ItemClick += lt;
                }
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup2
        {
            get
            {
                return _RibbonPageGroup2;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroup2 = value;
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup3
        {
            get
            {
                return _RibbonPageGroup3;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroup3 = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem btnIndex1
        {
            get
            {
                return _btnIndex1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var lt = new DevExpress.XtraBars.ItemClickEventHandler(btnIndex1_ItemClick);
                if (_btnIndex1 != null)
                {
                    _btnIndex1.ItemClick -= lt;
                }

                _btnIndex1 = value;
                if (_btnIndex1 != null)
                {
                    _btnIndex1.ItemClick += lt;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem btnIndex2
        {
            get
            {
                return _btnIndex2;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var lt = new DevExpress.XtraBars.ItemClickEventHandler(btnIndex2_ItemClick);
                if (_btnIndex2 != null)
                {
                    _btnIndex2.ItemClick -= lt;
                }

                _btnIndex2 = value;
                if (_btnIndex2 != null)
                {
                    _btnIndex2.ItemClick += lt;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem btnIndex3
        {
            get
            {
                return _btnIndex3;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var lt = new DevExpress.XtraBars.ItemClickEventHandler(btnIndex3_ItemClick);
                if (_btnIndex3 != null)
                {
                    _btnIndex3.ItemClick -= lt;
                }

                _btnIndex3 = value;
                if (_btnIndex3 != null)
                {
                    _btnIndex3.ItemClick += lt;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem btnIndex4
        {
            get
            {
                return _btnIndex4;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var lt = new DevExpress.XtraBars.ItemClickEventHandler(btnIndex4_ItemClick);
                if (_btnIndex4 != null)
                {
                    _btnIndex4.ItemClick -= lt;
                }

                _btnIndex4 = value;
                if (_btnIndex4 != null)
                {
                    _btnIndex4.ItemClick += lt;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem btnIndex5
        {
            get
            {
                return _btnIndex5;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var lt = new DevExpress.XtraBars.ItemClickEventHandler(btnIndex5_ItemClick);
                if (_btnIndex5 != null)
                {
                    _btnIndex5.ItemClick -= lt;
                }

                _btnIndex5 = value;
                if (_btnIndex5 != null)
                {
                    _btnIndex5.ItemClick += lt;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem btnIndex6
        {
            get
            {
                return _btnIndex6;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var lt = new DevExpress.XtraBars.ItemClickEventHandler(btnIndex6_ItemClick);
                if (_btnIndex6 != null)
                {
                    _btnIndex6.ItemClick -= lt;
                }

                _btnIndex6 = value;
                if (_btnIndex6 != null)
                {
                    _btnIndex6.ItemClick += lt;
                }
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupTask
        {
            get
            {
                return _RibbonPageGroupTask;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroupTask = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem btnUser
        {
            get
            {
                return _btnUser;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var lt = new DevExpress.XtraBars.ItemClickEventHandler(btnUser_ItemClick);
                if (_btnUser != null)
                {
                    _btnUser.ItemClick -= lt;
                }

                _btnUser = value;
                if (_btnUser != null)
                {
                    _btnUser.ItemClick += lt;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem btnSubject
        {
            get
            {
                return _btnSubject;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var lt = new DevExpress.XtraBars.ItemClickEventHandler(btnSubject_ItemClick);
                if (_btnSubject != null)
                {
                    _btnSubject.ItemClick -= lt;
                }

                _btnSubject = value;
                if (_btnSubject != null)
                {
                    _btnSubject.ItemClick += lt;
                }
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupOther
        {
            get
            {
                return _RibbonPageGroupOther;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroupOther = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem btnWorkings
        {
            get
            {
                return _btnWorkings;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var lt = new DevExpress.XtraBars.ItemClickEventHandler(btnWorkings_ItemClick);
                if (_btnWorkings != null)
                {
                    _btnWorkings.ItemClick -= lt;
                }

                _btnWorkings = value;
                if (_btnWorkings != null)
                {
                    _btnWorkings.ItemClick += lt;
                }
            }
        }

        internal virtual DevExpress.XtraGrid.GridControl MasterDataGridControl
        {
            get
            {
                return _MasterDataGridControl;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var lt = new System.Windows.Forms.KeyEventHandler(gridControl1_ProcessGridKey);
                if (_MasterDataGridControl != null)
                {
                    _MasterDataGridControl.ProcessGridKey -= lt;
                }

                _MasterDataGridControl = value;
                if (_MasterDataGridControl != null)
                {
                    _MasterDataGridControl.ProcessGridKey += lt;
                }
            }
        }

        internal virtual DevExpress.XtraGrid.Views.Grid.GridView GridViewMain
        {
            get
            {
                return _GridViewMain;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var lt = new System.EventHandler(HandleRowCountChanged);
                var gt = new DevExpress.XtraGrid.Views.Base.CellValueChangedEventHandler(HandleCellValueChanged);
                var lt1 = new DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventHandler(GridViewMain_PopupMenuShowing);
                var lt2 = new DevExpress.XtraGrid.Views.Grid.RowHeightEventHandler(GridViewMain_CalcRowHeight);
                var lt3 = new DevExpress.XtraGrid.Views.Base.CellValueChangedEventHandler(GridViewMain_CellValueChanged);
                var lt4 = new System.EventHandler(GridViewMain_ShownEditor);
                var lt5 = new System.Windows.Forms.KeyEventHandler(GridViewMain_KeyUp);
                var gt1 = new System.EventHandler(RefreshAfterRowCountChanged);
                var gt2 = new DevExpress.XtraGrid.Views.Base.CustomColumnDataEventHandler(GridViewMain_CustomUnboundColumnData);
                var gt3 = new System.EventHandler(gridView1_ShowCustomizationForm);

                if (_GridViewMain != null)
                {
                    _GridViewMain.RowCountChanged -= lt;
                    _GridViewMain.CellValueChanged -= gt;
                    _GridViewMain.PopupMenuShowing -= lt1;
                    _GridViewMain.CalcRowHeight -= lt2;
                    _GridViewMain.CellValueChanged -= lt3;
                    _GridViewMain.ShownEditor -= lt4;
                    _GridViewMain.KeyUp -= lt5;
                    _GridViewMain.RowCountChanged -= gt1;
                    _GridViewMain.CustomUnboundColumnData -= gt2;
                    _GridViewMain.ShowCustomizationForm -= gt3;
                }

                _GridViewMain = value;
                if (_GridViewMain != null)
                {
                    _GridViewMain.RowCountChanged += lt;
                    _GridViewMain.CellValueChanged += gt;
                    _GridViewMain.PopupMenuShowing += lt1;
                    _GridViewMain.CalcRowHeight += lt2;
                    _GridViewMain.CellValueChanged += lt3;
                    _GridViewMain.ShownEditor += lt4;
                    _GridViewMain.KeyUp += lt5;
                    _GridViewMain.RowCountChanged += gt1;
                    _GridViewMain.CustomUnboundColumnData += gt2;
                    _GridViewMain.ShowCustomizationForm += gt3;
                }
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colName
        {
            get
            {
                return _colName;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colName = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDescription
        {
            get
            {
                return _colDescription;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colDescription = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colCompanyName
        {
            get
            {
                return _colCompanyName;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colCompanyName = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colCostIntern
        {
            get
            {
                return _colCostIntern;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colCostIntern = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colCost
        {
            get
            {
                return _colCost;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colCost = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colBody
        {
            get
            {
                return _colBody;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colBody = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colTemplate
        {
            get
            {
                return _colTemplate;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colTemplate = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIndex1
        {
            get
            {
                return _colIndex1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colIndex1 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIndex2
        {
            get
            {
                return _colIndex2;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colIndex2 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIndex3
        {
            get
            {
                return _colIndex3;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colIndex3 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIndex4
        {
            get
            {
                return _colIndex4;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colIndex4 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIndex5
        {
            get
            {
                return _colIndex5;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colIndex5 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIndex6
        {
            get
            {
                return _colIndex6;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colIndex6 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDepartment
        {
            get
            {
                return _colDepartment;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colDepartment = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colTelephone
        {
            get
            {
                return _colTelephone;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colTelephone = value;
            }
        }
    }
}
