namespace Elledex.Forms
{
    public partial class MasterDataForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        private DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit _RepositoryItemGridLookUpEditAdrField1;

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit RepositoryItemGridLookUpEditAdrField1
        {
            get
            {
                return _RepositoryItemGridLookUpEditAdrField1;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                global::System.Windows.Forms.KeyEventHandler obj = RepositoryItemGridLookUpEdit_KeyUp;
                DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit repositoryItemGridLookUpEditAdrField = _RepositoryItemGridLookUpEditAdrField1;
                if (repositoryItemGridLookUpEditAdrField != null)
                {
                    ((DevExpress.XtraEditors.Repository.RepositoryItem)repositoryItemGridLookUpEditAdrField).KeyUp -= obj;
                }

                _RepositoryItemGridLookUpEditAdrField1 = value;
                repositoryItemGridLookUpEditAdrField = _RepositoryItemGridLookUpEditAdrField1;
                if (repositoryItemGridLookUpEditAdrField != null)
                {
                    ((DevExpress.XtraEditors.Repository.RepositoryItem)repositoryItemGridLookUpEditAdrField).KeyUp += obj;
                }
            }
        }

        private global::System.Windows.Forms.BindingSource _AdrField1BindingSource;

        internal virtual global::System.Windows.Forms.BindingSource AdrField1BindingSource
        {
            get
            {
                return _AdrField1BindingSource;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _AdrField1BindingSource = value;
            }
        }

        private DevExpress.XtraGrid.Views.Grid.GridView _RepositoryItemGridLookUpEditAdrField1View;

        internal virtual DevExpress.XtraGrid.Views.Grid.GridView RepositoryItemGridLookUpEditAdrField1View
        {
            get
            {
                return _RepositoryItemGridLookUpEditAdrField1View;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                global::System.Windows.Forms.KeyEventHandler obj = RepositoryItemGridLookUpEdit_KeyUp;
                DevExpress.XtraGrid.Views.Grid.GridView gridView = _RepositoryItemGridLookUpEditAdrField1View;
                if (gridView != null)
                {
                    ((DevExpress.XtraGrid.Views.Base.BaseView)gridView).KeyUp -= obj;
                }

                _RepositoryItemGridLookUpEditAdrField1View = value;
                gridView = _RepositoryItemGridLookUpEditAdrField1View;
                if (gridView != null)
                {
                    ((DevExpress.XtraGrid.Views.Base.BaseView)gridView).KeyUp += obj;
                }
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _GridColumn55;

        internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn55
        {
            get
            {
                return _GridColumn55;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _GridColumn55 = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _GridColumn56;

        internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn56
        {
            get
            {
                return _GridColumn56;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _GridColumn56 = value;
            }
        }

        private DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit _RepositoryItemGridLookUpEditAdrField2;

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit RepositoryItemGridLookUpEditAdrField2
        {
            get
            {
                return _RepositoryItemGridLookUpEditAdrField2;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                global::System.Windows.Forms.KeyEventHandler obj = RepositoryItemGridLookUpEdit_KeyUp;
                DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit repositoryItemGridLookUpEditAdrField = _RepositoryItemGridLookUpEditAdrField2;
                if (repositoryItemGridLookUpEditAdrField != null)
                {
                    ((DevExpress.XtraEditors.Repository.RepositoryItem)repositoryItemGridLookUpEditAdrField).KeyUp -= obj;
                }

                _RepositoryItemGridLookUpEditAdrField2 = value;
                repositoryItemGridLookUpEditAdrField = _RepositoryItemGridLookUpEditAdrField2;
                if (repositoryItemGridLookUpEditAdrField != null)
                {
                    ((DevExpress.XtraEditors.Repository.RepositoryItem)repositoryItemGridLookUpEditAdrField).KeyUp += obj;
                }
            }
        }

        private global::System.Windows.Forms.BindingSource _AdrField2BindingSource;

        internal virtual global::System.Windows.Forms.BindingSource AdrField2BindingSource
        {
            get
            {
                return _AdrField2BindingSource;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _AdrField2BindingSource = value;
            }
        }

        private DevExpress.XtraGrid.Views.Grid.GridView _RepositoryItemGridLookUpEditAdrField2View;

        internal virtual DevExpress.XtraGrid.Views.Grid.GridView RepositoryItemGridLookUpEditAdrField2View
        {
            get
            {
                return _RepositoryItemGridLookUpEditAdrField2View;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                global::System.Windows.Forms.KeyEventHandler obj = RepositoryItemGridLookUpEdit_KeyUp;
                DevExpress.XtraGrid.Views.Grid.GridView gridView = _RepositoryItemGridLookUpEditAdrField2View;
                if (gridView != null)
                {
                    ((DevExpress.XtraGrid.Views.Base.BaseView)gridView).KeyUp -= obj;
                }

                _RepositoryItemGridLookUpEditAdrField2View = value;
                gridView = _RepositoryItemGridLookUpEditAdrField2View;
                if (gridView != null)
                {
                    ((DevExpress.XtraGrid.Views.Base.BaseView)gridView).KeyUp += obj;
                }
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colName7;

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colName7
        {
            get
            {
                return _colName7;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colName7 = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colDescription7;

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDescription7
        {
            get
            {
                return _colDescription7;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colDescription7 = value;
            }
        }

        private DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit _RepositoryItemGridLookUpEditAdrField3;

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit RepositoryItemGridLookUpEditAdrField3
        {
            get
            {
                return _RepositoryItemGridLookUpEditAdrField3;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                global::System.Windows.Forms.KeyEventHandler obj = RepositoryItemGridLookUpEdit_KeyUp;
                DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit repositoryItemGridLookUpEditAdrField = _RepositoryItemGridLookUpEditAdrField3;
                if (repositoryItemGridLookUpEditAdrField != null)
                {
                    ((DevExpress.XtraEditors.Repository.RepositoryItem)repositoryItemGridLookUpEditAdrField).KeyUp -= obj;
                }

                _RepositoryItemGridLookUpEditAdrField3 = value;
                repositoryItemGridLookUpEditAdrField = _RepositoryItemGridLookUpEditAdrField3;
                if (repositoryItemGridLookUpEditAdrField != null)
                {
                    ((DevExpress.XtraEditors.Repository.RepositoryItem)repositoryItemGridLookUpEditAdrField).KeyUp += obj;
                }
            }
        }

        private global::System.Windows.Forms.BindingSource _AdrField3BindingSource;

        internal virtual global::System.Windows.Forms.BindingSource AdrField3BindingSource
        {
            get
            {
                return _AdrField3BindingSource;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _AdrField3BindingSource = value;
            }
        }

        private DevExpress.XtraGrid.Views.Grid.GridView _RepositoryItemGridLookUpEditAdrField3View;

        internal virtual DevExpress.XtraGrid.Views.Grid.GridView RepositoryItemGridLookUpEditAdrField3View
        {
            get
            {
                return _RepositoryItemGridLookUpEditAdrField3View;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                global::System.Windows.Forms.KeyEventHandler obj = RepositoryItemGridLookUpEdit_KeyUp;
                DevExpress.XtraGrid.Views.Grid.GridView gridView = _RepositoryItemGridLookUpEditAdrField3View;
                if (gridView != null)
                {
                    ((DevExpress.XtraGrid.Views.Base.BaseView)gridView).KeyUp -= obj;
                }

                _RepositoryItemGridLookUpEditAdrField3View = value;
                gridView = _RepositoryItemGridLookUpEditAdrField3View;
                if (gridView != null)
                {
                    ((DevExpress.XtraGrid.Views.Base.BaseView)gridView).KeyUp += obj;
                }
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colName8;

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colName8
        {
            get
            {
                return _colName8;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colName8 = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colDescription8;

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDescription8
        {
            get
            {
                return _colDescription8;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colDescription8 = value;
            }
        }

        private DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit _RepositoryItemGridLookUpEditAdrField4;

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit RepositoryItemGridLookUpEditAdrField4
        {
            get
            {
                return _RepositoryItemGridLookUpEditAdrField4;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                global::System.Windows.Forms.KeyEventHandler obj = RepositoryItemGridLookUpEdit_KeyUp;
                DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit repositoryItemGridLookUpEditAdrField = _RepositoryItemGridLookUpEditAdrField4;
                if (repositoryItemGridLookUpEditAdrField != null)
                {
                    ((DevExpress.XtraEditors.Repository.RepositoryItem)repositoryItemGridLookUpEditAdrField).KeyUp -= obj;
                }

                _RepositoryItemGridLookUpEditAdrField4 = value;
                repositoryItemGridLookUpEditAdrField = _RepositoryItemGridLookUpEditAdrField4;
                if (repositoryItemGridLookUpEditAdrField != null)
                {
                    ((DevExpress.XtraEditors.Repository.RepositoryItem)repositoryItemGridLookUpEditAdrField).KeyUp += obj;
                }
            }
        }

        private global::System.Windows.Forms.BindingSource _AdrField4BindingSource;

        internal virtual global::System.Windows.Forms.BindingSource AdrField4BindingSource
        {
            get
            {
                return _AdrField4BindingSource;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _AdrField4BindingSource = value;
            }
        }

        private DevExpress.XtraGrid.Views.Grid.GridView _RepositoryItemGridLookUpEditAdrField4View;

        internal virtual DevExpress.XtraGrid.Views.Grid.GridView RepositoryItemGridLookUpEditAdrField4View
        {
            get
            {
                return _RepositoryItemGridLookUpEditAdrField4View;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                global::System.Windows.Forms.KeyEventHandler obj = RepositoryItemGridLookUpEdit_KeyUp;
                DevExpress.XtraGrid.Views.Grid.GridView gridView = _RepositoryItemGridLookUpEditAdrField4View;
                if (gridView != null)
                {
                    ((DevExpress.XtraGrid.Views.Base.BaseView)gridView).KeyUp -= obj;
                }

                _RepositoryItemGridLookUpEditAdrField4View = value;
                gridView = _RepositoryItemGridLookUpEditAdrField4View;
                if (gridView != null)
                {
                    ((DevExpress.XtraGrid.Views.Base.BaseView)gridView).KeyUp += obj;
                }
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colName9;

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colName9
        {
            get
            {
                return _colName9;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colName9 = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colDescription9;

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDescription9
        {
            get
            {
                return _colDescription9;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colDescription9 = value;
            }
        }

        private DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit _RepositoryItemGridLookUpEditAdrField5;

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit RepositoryItemGridLookUpEditAdrField5
        {
            get
            {
                return _RepositoryItemGridLookUpEditAdrField5;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                global::System.Windows.Forms.KeyEventHandler obj = RepositoryItemGridLookUpEdit_KeyUp;
                DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit repositoryItemGridLookUpEditAdrField = _RepositoryItemGridLookUpEditAdrField5;
                if (repositoryItemGridLookUpEditAdrField != null)
                {
                    ((DevExpress.XtraEditors.Repository.RepositoryItem)repositoryItemGridLookUpEditAdrField).KeyUp -= obj;
                }

                _RepositoryItemGridLookUpEditAdrField5 = value;
                repositoryItemGridLookUpEditAdrField = _RepositoryItemGridLookUpEditAdrField5;
                if (repositoryItemGridLookUpEditAdrField != null)
                {
                    ((DevExpress.XtraEditors.Repository.RepositoryItem)repositoryItemGridLookUpEditAdrField).KeyUp += obj;
                }
            }
        }

        private global::System.Windows.Forms.BindingSource _AdrField5BindingSource;

        internal virtual global::System.Windows.Forms.BindingSource AdrField5BindingSource
        {
            get
            {
                return _AdrField5BindingSource;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _AdrField5BindingSource = value;
            }
        }

        private DevExpress.XtraGrid.Views.Grid.GridView _RepositoryItemGridLookUpEditAdrField5View;

        internal virtual DevExpress.XtraGrid.Views.Grid.GridView RepositoryItemGridLookUpEditAdrField5View
        {
            get
            {
                return _RepositoryItemGridLookUpEditAdrField5View;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                global::System.Windows.Forms.KeyEventHandler obj = RepositoryItemGridLookUpEdit_KeyUp;
                DevExpress.XtraGrid.Views.Grid.GridView gridView = _RepositoryItemGridLookUpEditAdrField5View;
                if (gridView != null)
                {
                    ((DevExpress.XtraGrid.Views.Base.BaseView)gridView).KeyUp -= obj;
                }

                _RepositoryItemGridLookUpEditAdrField5View = value;
                gridView = _RepositoryItemGridLookUpEditAdrField5View;
                if (gridView != null)
                {
                    ((DevExpress.XtraGrid.Views.Base.BaseView)gridView).KeyUp += obj;
                }
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colName10;

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colName10
        {
            get
            {
                return _colName10;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colName10 = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colDescription10;

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDescription10
        {
            get
            {
                return _colDescription10;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colDescription10 = value;
            }
        }

        private DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit _RepositoryItemGridLookUpEditAdrField6;

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit RepositoryItemGridLookUpEditAdrField6
        {
            get
            {
                return _RepositoryItemGridLookUpEditAdrField6;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                global::System.Windows.Forms.KeyEventHandler obj = RepositoryItemGridLookUpEdit_KeyUp;
                DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit repositoryItemGridLookUpEditAdrField = _RepositoryItemGridLookUpEditAdrField6;
                if (repositoryItemGridLookUpEditAdrField != null)
                {
                    ((DevExpress.XtraEditors.Repository.RepositoryItem)repositoryItemGridLookUpEditAdrField).KeyUp -= obj;
                }

                _RepositoryItemGridLookUpEditAdrField6 = value;
                repositoryItemGridLookUpEditAdrField = _RepositoryItemGridLookUpEditAdrField6;
                if (repositoryItemGridLookUpEditAdrField != null)
                {
                    ((DevExpress.XtraEditors.Repository.RepositoryItem)repositoryItemGridLookUpEditAdrField).KeyUp += obj;
                }
            }
        }

        private global::System.Windows.Forms.BindingSource _AdrField6BindingSource;

        internal virtual global::System.Windows.Forms.BindingSource AdrField6BindingSource
        {
            get
            {
                return _AdrField6BindingSource;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _AdrField6BindingSource = value;
            }
        }

        private DevExpress.XtraGrid.Views.Grid.GridView _RepositoryItemGridLookUpEditAdrField6View;

        internal virtual DevExpress.XtraGrid.Views.Grid.GridView RepositoryItemGridLookUpEditAdrField6View
        {
            get
            {
                return _RepositoryItemGridLookUpEditAdrField6View;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                global::System.Windows.Forms.KeyEventHandler obj = RepositoryItemGridLookUpEdit_KeyUp;
                DevExpress.XtraGrid.Views.Grid.GridView gridView = _RepositoryItemGridLookUpEditAdrField6View;
                if (gridView != null)
                {
                    ((DevExpress.XtraGrid.Views.Base.BaseView)gridView).KeyUp -= obj;
                }

                _RepositoryItemGridLookUpEditAdrField6View = value;
                gridView = _RepositoryItemGridLookUpEditAdrField6View;
                if (gridView != null)
                {
                    ((DevExpress.XtraGrid.Views.Base.BaseView)gridView).KeyUp += obj;
                }
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colName11;

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colName11
        {
            get
            {
                return _colName11;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colName11 = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colDescription11;

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDescription11
        {
            get
            {
                return _colDescription11;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colDescription11 = value;
            }
        }

        private DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit _RepositoryItemGridLookUpEditAdrField7;

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit RepositoryItemGridLookUpEditAdrField7
        {
            get
            {
                return _RepositoryItemGridLookUpEditAdrField7;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                global::System.Windows.Forms.KeyEventHandler obj = RepositoryItemGridLookUpEdit_KeyUp;
                DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit repositoryItemGridLookUpEditAdrField = _RepositoryItemGridLookUpEditAdrField7;
                if (repositoryItemGridLookUpEditAdrField != null)
                {
                    ((DevExpress.XtraEditors.Repository.RepositoryItem)repositoryItemGridLookUpEditAdrField).KeyUp -= obj;
                }

                _RepositoryItemGridLookUpEditAdrField7 = value;
                repositoryItemGridLookUpEditAdrField = _RepositoryItemGridLookUpEditAdrField7;
                if (repositoryItemGridLookUpEditAdrField != null)
                {
                    ((DevExpress.XtraEditors.Repository.RepositoryItem)repositoryItemGridLookUpEditAdrField).KeyUp += obj;
                }
            }
        }

        private global::System.Windows.Forms.BindingSource _AdrField7BindingSource;

        internal virtual global::System.Windows.Forms.BindingSource AdrField7BindingSource
        {
            get
            {
                return _AdrField7BindingSource;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _AdrField7BindingSource = value;
            }
        }

        private DevExpress.XtraGrid.Views.Grid.GridView _RepositoryItemGridLookUpEditAdrField7View;

        internal virtual DevExpress.XtraGrid.Views.Grid.GridView RepositoryItemGridLookUpEditAdrField7View
        {
            get
            {
                return _RepositoryItemGridLookUpEditAdrField7View;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                global::System.Windows.Forms.KeyEventHandler obj = RepositoryItemGridLookUpEdit_KeyUp;
                DevExpress.XtraGrid.Views.Grid.GridView gridView = _RepositoryItemGridLookUpEditAdrField7View;
                if (gridView != null)
                {
                    ((DevExpress.XtraGrid.Views.Base.BaseView)gridView).KeyUp -= obj;
                }

                _RepositoryItemGridLookUpEditAdrField7View = value;
                gridView = _RepositoryItemGridLookUpEditAdrField7View;
                if (gridView != null)
                {
                    ((DevExpress.XtraGrid.Views.Base.BaseView)gridView).KeyUp += obj;
                }
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colName12;

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colName12
        {
            get
            {
                return _colName12;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colName12 = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colDescription12;

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDescription12
        {
            get
            {
                return _colDescription12;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colDescription12 = value;
            }
        }

        private DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit _RepositoryItemGridLookUpEditAdrField8;

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit RepositoryItemGridLookUpEditAdrField8
        {
            get
            {
                return _RepositoryItemGridLookUpEditAdrField8;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                global::System.Windows.Forms.KeyEventHandler obj = RepositoryItemGridLookUpEdit_KeyUp;
                DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit repositoryItemGridLookUpEditAdrField = _RepositoryItemGridLookUpEditAdrField8;
                if (repositoryItemGridLookUpEditAdrField != null)
                {
                    ((DevExpress.XtraEditors.Repository.RepositoryItem)repositoryItemGridLookUpEditAdrField).KeyUp -= obj;
                }

                _RepositoryItemGridLookUpEditAdrField8 = value;
                repositoryItemGridLookUpEditAdrField = _RepositoryItemGridLookUpEditAdrField8;
                if (repositoryItemGridLookUpEditAdrField != null)
                {
                    ((DevExpress.XtraEditors.Repository.RepositoryItem)repositoryItemGridLookUpEditAdrField).KeyUp += obj;
                }
            }
        }

        private global::System.Windows.Forms.BindingSource _AdrField8BindingSource;

        internal virtual global::System.Windows.Forms.BindingSource AdrField8BindingSource
        {
            get
            {
                return _AdrField8BindingSource;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _AdrField8BindingSource = value;
            }
        }

        private DevExpress.XtraGrid.Views.Grid.GridView _RepositoryItemGridLookUpEditAdrField8View;

        internal virtual DevExpress.XtraGrid.Views.Grid.GridView RepositoryItemGridLookUpEditAdrField8View
        {
            get
            {
                return _RepositoryItemGridLookUpEditAdrField8View;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                global::System.Windows.Forms.KeyEventHandler obj = RepositoryItemGridLookUpEdit_KeyUp;
                DevExpress.XtraGrid.Views.Grid.GridView gridView = _RepositoryItemGridLookUpEditAdrField8View;
                if (gridView != null)
                {
                    ((DevExpress.XtraGrid.Views.Base.BaseView)gridView).KeyUp -= obj;
                }

                _RepositoryItemGridLookUpEditAdrField8View = value;
                gridView = _RepositoryItemGridLookUpEditAdrField8View;
                if (gridView != null)
                {
                    ((DevExpress.XtraGrid.Views.Base.BaseView)gridView).KeyUp += obj;
                }
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colName13;

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colName13
        {
            get
            {
                return _colName13;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colName13 = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colDescription13;

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDescription13
        {
            get
            {
                return _colDescription13;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colDescription13 = value;
            }
        }

        private DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit _RepositoryItemButtonEditAdrField;

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit RepositoryItemButtonEditAdrField
        {
            get
            {
                return _RepositoryItemButtonEditAdrField;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraEditors.Controls.ButtonPressedEventHandler value2 = RepositoryItemButtonEditAdrField_ButtonClick;
                DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit repositoryItemButtonEditAdrField = _RepositoryItemButtonEditAdrField;
                if (repositoryItemButtonEditAdrField != null)
                {
                    repositoryItemButtonEditAdrField.ButtonClick -= value2;
                }

                _RepositoryItemButtonEditAdrField = value;
                repositoryItemButtonEditAdrField = _RepositoryItemButtonEditAdrField;
                if (repositoryItemButtonEditAdrField != null)
                {
                    repositoryItemButtonEditAdrField.ButtonClick += value2;
                }
            }
        }
    }
}
