using DevExpress.XtraBars.Ribbon;
using System.Windows.Forms;

namespace Elledex.Forms
{
    public partial class ViewsForm : RibbonForm
    {
        internal virtual DevExpress.XtraBars.Docking.DockPanel DockPanelSearch
        {
            get
            {
                return _DockPanelSearch;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var dockPanelEventHandler = new DevExpress.XtraBars.Docking.DockPanelEventHandler(DockPanelSearch_Expanded);
                var dockPanelSearch = _DockPanelSearch;
                if (dockPanelSearch != null)
                {
                    dockPanelSearch.Expanded -= dockPanelEventHandler;
                }

                _DockPanelSearch = value;
                dockPanelSearch = _DockPanelSearch;
                if (dockPanelSearch != null)
                {
                    dockPanelSearch.Expanded += dockPanelEventHandler;
                }
            }
        }

        internal virtual DevExpress.XtraBars.Docking.ControlContainer ControlContainer2
        {
            get
            {
                return _ControlContainer2;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ControlContainer2 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.GridControl GridControlSearch
        {
            get
            {
                return _GridControlSearch;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _GridControlSearch = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Views.Grid.GridView GridViewSearch
        {
            get
            {
                return _GridViewSearch;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var value2 = new System.EventHandler((s, e) => GridViewSearch_DoubleClick(s, AsMouseArgs(e, GridControlSearch)));
                var value3 = new System.EventHandler(GridViewSearch_RowCountChanged);
                var value4 = new DevExpress.Data.SelectionChangedEventHandler(GridViewSearch_SelectionChanged);
                var value5 = new DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventHandler(GridViewSearch_FocusedRowChanged);
                var gridViewSearch = _GridViewSearch;
                if (gridViewSearch != null)
                {
                    gridViewSearch.DoubleClick -= value2;
                    gridViewSearch.RowCountChanged -= value3;
                    gridViewSearch.SelectionChanged -= value4;
                    gridViewSearch.FocusedRowChanged -= value5;
                }

                _GridViewSearch = value;
                gridViewSearch = _GridViewSearch;
                if (gridViewSearch != null)
                {
                    gridViewSearch.DoubleClick += value2;
                    gridViewSearch.RowCountChanged += value3;
                    gridViewSearch.SelectionChanged += value4;
                    gridViewSearch.FocusedRowChanged += value5;
                }
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDocTypeIcon
        {
            get
            {
                return _colDocTypeIcon;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colDocTypeIcon = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox RepositoryItemImageComboBoxSearch
        {
            get
            {
                return _RepositoryItemImageComboBoxSearch;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemImageComboBoxSearch = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colFileExtension
        {
            get
            {
                return _colFileExtension;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colFileExtension = value;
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

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colPath
        {
            get
            {
                return _colPath;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colPath = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDateCreated
        {
            get
            {
                return _colDateCreated;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colDateCreated = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemDateEdit RepositoryItemDateEdit1
        {
            get
            {
                return _RepositoryItemDateEdit1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemDateEdit1 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDateCreatedExpression
        {
            get
            {
                return _colDateCreatedExpression;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colDateCreatedExpression = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDateModified
        {
            get
            {
                return _colDateModified;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colDateModified = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDateModifiedExpression
        {
            get
            {
                return _colDateModifiedExpression;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colDateModifiedExpression = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colMsgClass
        {
            get
            {
                return _colMsgClass;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colMsgClass = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDateReceivedExpression
        {
            get
            {
                return _colDateReceivedExpression;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colDateReceivedExpression = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDateSentExpression
        {
            get
            {
                return _colDateSentExpression;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colDateSentExpression = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDateReceived
        {
            get
            {
                return _colDateReceived;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colDateReceived = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDateSent
        {
            get
            {
                return _colDateSent;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colDateSent = value;
            }
        }

        internal virtual DevExpress.XtraEditors.GroupControl gpSearch
        {
            get
            {
                return _gpSearch;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _gpSearch = value;
            }
        }

        internal virtual DevExpress.XtraEditors.DropDownButton btnSearch
        {
            get
            {
                return _btnSearch;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var value2 = new System.EventHandler(btnSearch_Click);
                var btnSearch = _btnSearch;
                if (btnSearch != null)
                {
                    btnSearch.Click -= value2;
                }

                _btnSearch = value;
                btnSearch = _btnSearch;
                if (btnSearch != null)
                {
                    btnSearch.Click += value2;
                }
            }
        }

        internal virtual DevExpress.XtraEditors.CheckedComboBoxEdit cboSearchPathFilter
        {
            get
            {
                return _cboSearchPathFilter;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var value2 = new DevExpress.XtraEditors.Controls.ClosedEventHandler(cboSearchPathFilter_CheckSelection);
                var value3 = new DevExpress.XtraEditors.Controls.ButtonPressedEventHandler(cboSearchPathFilter_Properties_ButtonClick);
                var cboSearchPathFilter = _cboSearchPathFilter;
                if (cboSearchPathFilter != null)
                {
                    cboSearchPathFilter.Closed -= value2;
                    cboSearchPathFilter.Properties.ButtonClick -= value3;
                }

                _cboSearchPathFilter = value;
                cboSearchPathFilter = _cboSearchPathFilter;
                if (cboSearchPathFilter != null)
                {
                    cboSearchPathFilter.Closed += value2;
                    cboSearchPathFilter.Properties.ButtonClick += value3;
                }
            }
        }

        internal virtual DevExpress.XtraEditors.TextEdit txtSearch
        {
            get
            {
                return _txtSearch;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var value2 = new System.Windows.Forms.KeyPressEventHandler(txtSearch_KeyPress);
                var txtSearch = _txtSearch;
                if (txtSearch != null)
                {
                    txtSearch.KeyPress -= value2;
                }

                _txtSearch = value;
                txtSearch = _txtSearch;
                if (txtSearch != null)
                {
                    txtSearch.KeyPress += value2;
                }
            }
        }

        internal virtual System.Windows.Forms.ImageList ImageListSearch
        {
            get
            {
                return _ImageListSearch;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ImageListSearch = value;
            }
        }

        internal virtual System.Windows.Forms.ContextMenuStrip ContextMenuStripSearch
        {
            get
            {
                return _ContextMenuStripSearch;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var value2 = new System.ComponentModel.CancelEventHandler(ContextMenuStripSearch_Opening);
                var contextMenuStripSearch = _ContextMenuStripSearch;
                if (contextMenuStripSearch != null)
                {
                    contextMenuStripSearch.Opening -= value2;
                }

                _ContextMenuStripSearch = value;
                contextMenuStripSearch = _ContextMenuStripSearch;
                if (contextMenuStripSearch != null)
                {
                    contextMenuStripSearch.Opening += value2;
                }
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem ToolStripMenuItemTask
        {
            get
            {
                return _ToolStripMenuItemTask;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var value2 = new System.EventHandler(ToolStripMenuItemTask_Click);
                var toolStripMenuItemTask = _ToolStripMenuItemTask;
                if (toolStripMenuItemTask != null)
                {
                    toolStripMenuItemTask.Click -= value2;
                }

                _ToolStripMenuItemTask = value;
                toolStripMenuItemTask = _ToolStripMenuItemTask;
                if (toolStripMenuItemTask != null)
                {
                    toolStripMenuItemTask.Click += value2;
                }
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem ToolStripMenuItemTaskOpen
        {
            get
            {
                return _ToolStripMenuItemTaskOpen;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var value2 = new System.EventHandler(ToolStripMenuItemTaskOpen_Click);
                var toolStripMenuItemTaskOpen = _ToolStripMenuItemTaskOpen;
                if (toolStripMenuItemTaskOpen != null)
                {
                    toolStripMenuItemTaskOpen.Click -= value2;
                }

                _ToolStripMenuItemTaskOpen = value;
                toolStripMenuItemTaskOpen = _ToolStripMenuItemTaskOpen;
                if (toolStripMenuItemTaskOpen != null)
                {
                    toolStripMenuItemTaskOpen.Click += value2;
                }
            }
        }

        internal virtual System.Windows.Forms.ToolStripSeparator ToolStripSeparator5
        {
            get
            {
                return _ToolStripSeparator5;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ToolStripSeparator5 = value;
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem ToolStripMenuItemNewTask
        {
            get
            {
                return _ToolStripMenuItemNewTask;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var value2 = new System.EventHandler(ToolStripMenuItemNewTask_Click);
                var toolStripMenuItemNewTask = _ToolStripMenuItemNewTask;
                if (toolStripMenuItemNewTask != null)
                {
                    toolStripMenuItemNewTask.Click -= value2;
                }

                _ToolStripMenuItemNewTask = value;
                toolStripMenuItemNewTask = _ToolStripMenuItemNewTask;
                if (toolStripMenuItemNewTask != null)
                {
                    toolStripMenuItemNewTask.Click += value2;
                }
            }
        }

        internal virtual System.Windows.Forms.ToolStripSeparator ToolStripSeparatorTaskFindOpen
        {
            get
            {
                return _ToolStripSeparatorTaskFindOpen;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ToolStripSeparatorTaskFindOpen = value;
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem ToolStripMenuItemTaskFindOpen
        {
            get
            {
                return _ToolStripMenuItemTaskFindOpen;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var value2 = new System.EventHandler(ToolStripMenuItemTaskFindOpen_Click);
                var toolStripMenuItemTaskFindOpen = _ToolStripMenuItemTaskFindOpen;
                if (toolStripMenuItemTaskFindOpen != null)
                {
                    toolStripMenuItemTaskFindOpen.Click -= value2;
                }

                _ToolStripMenuItemTaskFindOpen = value;
                toolStripMenuItemTaskFindOpen = _ToolStripMenuItemTaskFindOpen;
                if (toolStripMenuItemTaskFindOpen != null)
                {
                    toolStripMenuItemTaskFindOpen.Click += value2;
                }
            }
        }

        internal virtual System.Windows.Forms.BindingSource Index6BindingSource
        {
            get
            {
                return _Index6BindingSource;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _Index6BindingSource = value;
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

        internal virtual System.Windows.Forms.BindingSource Index1BindingSource
        {
            get
            {
                return _Index1BindingSource;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _Index1BindingSource = value;
            }
        }

        internal virtual System.Windows.Forms.BindingSource Index2BindingSource
        {
            get
            {
                return _Index2BindingSource;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _Index2BindingSource = value;
            }
        }

        internal virtual System.Windows.Forms.BindingSource Index3BindingSource
        {
            get
            {
                return _Index3BindingSource;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _Index3BindingSource = value;
            }
        }

        internal virtual System.Windows.Forms.BindingSource ZustaendigBindingSource
        {
            get
            {
                return _ZustaendigBindingSource;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ZustaendigBindingSource = value;
            }
        }

        internal virtual System.Windows.Forms.BindingSource Index5BindingSource
        {
            get
            {
                return _Index5BindingSource;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _Index5BindingSource = value;
            }
        }

        internal virtual System.Windows.Forms.BindingSource Index4BindingSource
        {
            get
            {
                return _Index4BindingSource;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _Index4BindingSource = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit RepositoryItemGridLookUpEditIndex1
        {
            get
            {
                return _RepositoryItemGridLookUpEditIndex1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemGridLookUpEditIndex1 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Views.Grid.GridView RepositoryItemGridLookUpEdit1View
        {
            get
            {
                return _RepositoryItemGridLookUpEdit1View;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemGridLookUpEdit1View = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit RepositoryItemGridLookUpEditIndex2
        {
            get
            {
                return _RepositoryItemGridLookUpEditIndex2;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemGridLookUpEditIndex2 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Views.Grid.GridView RepositoryItemGridLookUpEdit2View
        {
            get
            {
                return _RepositoryItemGridLookUpEdit2View;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemGridLookUpEdit2View = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit RepositoryItemGridLookUpEditIndex3
        {
            get
            {
                return _RepositoryItemGridLookUpEditIndex3;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemGridLookUpEditIndex3 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Views.Grid.GridView RepositoryItemGridLookUpEdit3View
        {
            get
            {
                return _RepositoryItemGridLookUpEdit3View;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemGridLookUpEdit3View = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit RepositoryItemGridLookUpEditIndex4
        {
            get
            {
                return _RepositoryItemGridLookUpEditIndex4;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemGridLookUpEditIndex4 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Views.Grid.GridView RepositoryItemGridLookUpEdit4View
        {
            get
            {
                return _RepositoryItemGridLookUpEdit4View;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemGridLookUpEdit4View = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit RepositoryItemGridLookUpEditIndex5
        {
            get
            {
                return _RepositoryItemGridLookUpEditIndex5;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemGridLookUpEditIndex5 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Views.Grid.GridView RepositoryItemGridLookUpEdit5View
        {
            get
            {
                return _RepositoryItemGridLookUpEdit5View;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemGridLookUpEdit5View = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit RepositoryItemGridLookUpEditIndex6
        {
            get
            {
                return _RepositoryItemGridLookUpEditIndex6;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemGridLookUpEditIndex6 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Views.Grid.GridView RepositoryItemGridLookUpEdit6View
        {
            get
            {
                return _RepositoryItemGridLookUpEdit6View;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemGridLookUpEdit6View = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit RepositoryItemGridLookUpEditZuständig
        {
            get
            {
                return _RepositoryItemGridLookUpEditZuständig;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var value2 = new System.EventHandler(RepositoryItemGridLookUpEditZuständig_EditValueChanged);
                var value3 = new DevExpress.XtraEditors.Controls.ButtonPressedEventHandler(RepositoryItemButtonEdit_ButtonClick);
                var repositoryItemGridLookUpEditZuständig = _RepositoryItemGridLookUpEditZuständig;
                if (repositoryItemGridLookUpEditZuständig != null)
                {
                    repositoryItemGridLookUpEditZuständig.EditValueChanged -= value2;
                    repositoryItemGridLookUpEditZuständig.ButtonClick -= value3;
                }

                _RepositoryItemGridLookUpEditZuständig = value;
                repositoryItemGridLookUpEditZuständig = _RepositoryItemGridLookUpEditZuständig;
                if (repositoryItemGridLookUpEditZuständig != null)
                {
                    repositoryItemGridLookUpEditZuständig.EditValueChanged += value2;
                    repositoryItemGridLookUpEditZuständig.ButtonClick += value3;
                }
            }
        }
    }
}
