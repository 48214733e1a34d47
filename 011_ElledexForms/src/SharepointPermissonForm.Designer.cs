namespace Elledex.Forms
{
    public partial class SharepointPermissonForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        internal virtual DevExpress.XtraGrid.GridControl GridControl1
        {
            get
            {
                return _GridControl1;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _GridControl1 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Views.Grid.GridView GridViewMain
        {
            get
            {
                return _GridViewMain;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var _ShowingEditorEventHandler = new global::System.ComponentModel.CancelEventHandler(GridViewMain_ShowingEditor);
                var _CellValueChangedEventHandler = new DevExpress.XtraGrid.Views.Base.CellValueChangedEventHandler(GridViewMain_CellValueChanged);
                var _InvalidRowExceptionEventHandler = new DevExpress.XtraGrid.Views.Base.InvalidRowExceptionEventHandler(GridViewMain_InvalidRowException);
                var _ValidateRowEventHandler = new DevExpress.XtraGrid.Views.Base.ValidateRowEventHandler(GridViewMain_ValidateRow);
                var _InitNewRowEventHandler = new DevExpress.XtraGrid.Views.Grid.InitNewRowEventHandler(GridViewMain_InitNewRow);
                var _FocusedColumnChangedEventHandler = new DevExpress.XtraGrid.Views.Base.FocusedColumnChangedEventHandler(GridViewMain_FocusedColumnChanged);
                if (_GridViewMain != null)
                {
                    _GridViewMain.ShowingEditor -= _ShowingEditorEventHandler;
                    _GridViewMain.CellValueChanged -= _CellValueChangedEventHandler;
                    _GridViewMain.InvalidRowException -= _InvalidRowExceptionEventHandler;
                    _GridViewMain.ValidateRow -= _ValidateRowEventHandler;
                    _GridViewMain.InitNewRow -= _InitNewRowEventHandler;
                    _GridViewMain.FocusedColumnChanged -= _FocusedColumnChangedEventHandler;
                }

                _GridViewMain = value;
                if (_GridViewMain != null)
                {
                    _GridViewMain.ShowingEditor += _ShowingEditorEventHandler;
                    _GridViewMain.CellValueChanged += _CellValueChangedEventHandler;
                    _GridViewMain.InvalidRowException += _InvalidRowExceptionEventHandler;
                    _GridViewMain.ValidateRow += _ValidateRowEventHandler;
                    _GridViewMain.InitNewRow += _InitNewRowEventHandler;
                    _GridViewMain.FocusedColumnChanged += _FocusedColumnChangedEventHandler;
                }
            }
        }

        internal virtual System.Windows.Forms.BindingSource BindingSourcePerMissonsSharepoint
        {
            get
            {
                return _BindingSourcePerMissonsSharepoint;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _BindingSourcePerMissonsSharepoint = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colEMail
        {
            get
            {
                return _colEMail;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colEMail = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colCanWrite
        {
            get
            {
                return _colCanWrite;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colCanWrite = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colCanRead
        {
            get
            {
                return _colCanRead;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colCanRead = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colExperiationDate
        {
            get
            {
                return _colExperiationDate;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colExperiationDate = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colPermissionID
        {
            get
            {
                return _colPermissionID;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colPermissionID = value;
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonControl RibbonControl1
        {
            get
            {
                return _RibbonControl1;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonControl1 = value;
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPage RibbonPage1
        {
            get
            {
                return _RibbonPage1;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPage1 = value;
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup1
        {
            get
            {
                return _RibbonPageGroup1;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroup1 = value;
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonStatusBar RibbonStatusBar1
        {
            get
            {
                return _RibbonStatusBar1;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonStatusBar1 = value;
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPage RibbonPage2
        {
            get
            {
                return _RibbonPage2;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPage2 = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemOK
        {
            get
            {
                return _BarButtonItemOK;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var _ItemClickEventHandler = new DevExpress.XtraBars.ItemClickEventHandler(BarButtonItemOK_ItemClick);
                if (_BarButtonItemOK != null)
                {
                    _BarButtonItemOK.ItemClick -= _ItemClickEventHandler;
                }

                _BarButtonItemOK = value;
                if (_BarButtonItemOK != null)
                {
                    _BarButtonItemOK.ItemClick += _ItemClickEventHandler;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemAddNew
        {
            get
            {
                return _BarButtonItemAddNew;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var _ItemClickEventHandler = new DevExpress.XtraBars.ItemClickEventHandler(BarButtonItemAddNew_ItemClick);
                if (_BarButtonItemAddNew != null)
                {
                    _BarButtonItemAddNew.ItemClick -= _ItemClickEventHandler;
                }

                _BarButtonItemAddNew = value;
                if (_BarButtonItemAddNew != null)
                {
                    _BarButtonItemAddNew.ItemClick += _ItemClickEventHandler;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarStaticItem BarStaticItemFileName
        {
            get
            {
                return _BarStaticItemFileName;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _BarStaticItemFileName = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemDateEdit RepositoryItemDateEdit1
        {
            get
            {
                return _RepositoryItemDateEdit1;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemDateEdit1 = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemShowOnline
        {
            get
            {
                return _BarButtonItemShowOnline;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var _ItemClickEventHandler = new DevExpress.XtraBars.ItemClickEventHandler(BarButtonItemShowOnline_ItemClick);
                if (_BarButtonItemShowOnline != null)
                {
                    _BarButtonItemShowOnline.ItemClick -= _ItemClickEventHandler;
                }

                _BarButtonItemShowOnline = value;
                if (_BarButtonItemShowOnline != null)
                {
                    _BarButtonItemShowOnline.ItemClick += _ItemClickEventHandler;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemDeleteRow
        {
            get
            {
                return _BarButtonItemDeleteRow;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var _ItemClickEventHandler = new DevExpress.XtraBars.ItemClickEventHandler(BarButtonItemDeleteRow_ItemClick);
                if (_BarButtonItemDeleteRow != null)
                {
                    _BarButtonItemDeleteRow.ItemClick -= _ItemClickEventHandler;
                }

                _BarButtonItemDeleteRow = value;
                if (_BarButtonItemDeleteRow != null)
                {
                    _BarButtonItemDeleteRow.ItemClick += _ItemClickEventHandler;
                }
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colMDBUserName
        {
            get
            {
                return _colMDBUserName;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colMDBUserName = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colOIContactID
        {
            get
            {
                return _colOIContactID;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colOIContactID = value;
            }
        }

        internal virtual DevExpress.Xpo.XPInstantFeedbackSource XpInstantFeedbackSourceContactID
        {
            get
            {
                return _XpInstantFeedbackSourceContactID;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var _DismissSessionEventHandler = new global::System.EventHandler<DevExpress.Xpo.ResolveSessionEventArgs>(XpInstantFeedbackSource_DismissSession);
                var _ResolveSessionEventHandler = new global::System.EventHandler<DevExpress.Xpo.ResolveSessionEventArgs>(XpInstantFeedbackSource_ResolveSession);
                if (_XpInstantFeedbackSourceContactID != null)
                {
                    _XpInstantFeedbackSourceContactID.DismissSession -= _DismissSessionEventHandler;
                    _XpInstantFeedbackSourceContactID.ResolveSession -= _ResolveSessionEventHandler;
                }

                _XpInstantFeedbackSourceContactID = value;
                if (_XpInstantFeedbackSourceContactID != null)
                {
                    _XpInstantFeedbackSourceContactID.DismissSession += _DismissSessionEventHandler;
                    _XpInstantFeedbackSourceContactID.ResolveSession += _ResolveSessionEventHandler;
                }
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemSearchLookUpEdit RepositoryItemSearchLookUpEditContact
        {
            get
            {
                return _RepositoryItemSearchLookUpEditContact;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var _ClosedEventHandler = new DevExpress.XtraEditors.Controls.ClosedEventHandler(RepositoryItemSearchLookUpEditContact_Closed);
                if (_RepositoryItemSearchLookUpEditContact != null)
                {
                    _RepositoryItemSearchLookUpEditContact.Closed -= _ClosedEventHandler;
                }

                _RepositoryItemSearchLookUpEditContact = value;
                if (_RepositoryItemSearchLookUpEditContact != null)
                {
                    _RepositoryItemSearchLookUpEditContact.Closed += _ClosedEventHandler;
                }
            }
        }

        internal virtual DevExpress.XtraGrid.Views.Grid.GridView RepositoryItemSearchLookUpEditContactView
        {
            get
            {
                return _RepositoryItemSearchLookUpEditContactView;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemSearchLookUpEditContactView = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemResetWindow
        {
            get
            {
                return _BarButtonItemResetWindow;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var _ItemClickEventHandler = new DevExpress.XtraBars.ItemClickEventHandler(BarButtonItemResetWindow_ItemClick);
                if (_BarButtonItemResetWindow != null)
                {
                    _BarButtonItemResetWindow.ItemClick -= _ItemClickEventHandler;
                }

                _BarButtonItemResetWindow = value;
                if (_BarButtonItemResetWindow != null)
                {
                    _BarButtonItemResetWindow.ItemClick += _ItemClickEventHandler;
                }
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colFileAs
        {
            get
            {
                return _colFileAs;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colFileAs = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colCompanyName
        {
            get
            {
                return _colCompanyName;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colCompanyName = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colLastName
        {
            get
            {
                return _colLastName;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colLastName = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colFirstName
        {
            get
            {
                return _colFirstName;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colFirstName = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDepartment
        {
            get
            {
                return _colDepartment;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colDepartment = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colOIContactID1
        {
            get
            {
                return _colOIContactID1;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colOIContactID1 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colTyp
        {
            get
            {
                return _colTyp;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colTyp = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colReadOnlyInt
        {
            get
            {
                return _colReadOnlyInt;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colReadOnlyInt = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarEditItem BarEditItemSigniusTyp
        {
            get
            {
                return _BarEditItemSigniusTyp;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _BarEditItemSigniusTyp = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox RepositoryItemImageComboBoxSigniusTyp
        {
            get
            {
                return _RepositoryItemImageComboBoxSigniusTyp;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemImageComboBoxSigniusTyp = value;
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupSignius
        {
            get
            {
                return _RibbonPageGroupSignius;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroupSignius = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox RepositoryItemImageComboBox1
        {
            get
            {
                return _RepositoryItemImageComboBox1;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemImageComboBox1 = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarStaticItem BarStaticItemSkippedContacts
        {
            get
            {
                return _BarStaticItemSkippedContacts;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _BarStaticItemSkippedContacts = value;
            }
        }

        public bool Signius
        {
            get
            {
                return _Signius;
            }

            set
            {
                _Signius = value;
            }
        }

        public System.DateTime Deadline
        {
            get
            {
                return _Deadline;
            }

            set
            {
                _Deadline = value;
            }
        }

        public bool SkippedContactsDisplay
        {
            get
            {
                return _SkippedContactsDisplay;
            }

            set
            {
                _SkippedContactsDisplay = value;
            }
        }

        public string Path
        {
            get
            {
                return _path;
            }

            set
            {
                _path = value;
                BarStaticItemFileName.Caption = value;
                try
                {
                    BarStaticItemFileName.Caption = System.IO.Path.GetFileName(value);
                }
                catch (System.Exception ex)
                {
                    PGK.Extensions.MiscellaneousExtension.SaveIfDebugmodus(ex, "");
                }
            }
        }
    }
}
