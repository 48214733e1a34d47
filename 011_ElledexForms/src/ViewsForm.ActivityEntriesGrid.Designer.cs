using System;
using System.Windows.Forms;

namespace Elledex.Forms
{
    public partial class ViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        internal virtual DevExpress.XtraGrid.Views.Grid.GridView RepositoryItemGridLookUpEditZuständigView
        {
            get
            {
                return _RepositoryItemGridLookUpEditZuständigView;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemGridLookUpEditZuständigView = value;
            }
        }

        internal virtual System.Windows.Forms.BindingSource ActivityEntriesBindingSource
        {
            get
            {
                return _ActivityEntriesBindingSource;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ActivityEntriesBindingSource = value;
            }
        }

        internal virtual System.Windows.Forms.RichTextBox RichTextBoxLesebereich
        {
            get
            {
                return _RichTextBoxLesebereich;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                LinkClickedEventHandler value_1 = new LinkClickedEventHandler(RichTextBoxLesebereich_LinkClicked);
                if (_RichTextBoxLesebereich != null)
                {
                    _RichTextBoxLesebereich.LinkClicked -= value_1;
                }

                _RichTextBoxLesebereich = value;
                if (_RichTextBoxLesebereich != null)
                {
                    _RichTextBoxLesebereich.LinkClicked += value_1;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemShowContacts
        {
            get
            {
                return _BarButtonItemShowContacts;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler value_1 = new DevExpress.XtraBars.ItemClickEventHandler(BarButtonItemShowContacts_ItemClick);
                if (_BarButtonItemShowContacts != null)
                {
                    _BarButtonItemShowContacts.ItemClick -= value_1;
                }

                _BarButtonItemShowContacts = value;
                if (_BarButtonItemShowContacts != null)
                {
                    _BarButtonItemShowContacts.ItemClick += value_1;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemShowActivities
        {
            get
            {
                return _BarButtonItemShowActivities;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler value_1 = new DevExpress.XtraBars.ItemClickEventHandler(BarButtonItemShowActivities_ItemClick);
                if (_BarButtonItemShowActivities != null)
                {
                    _BarButtonItemShowActivities.ItemClick -= value_1;
                }

                _BarButtonItemShowActivities = value;
                if (_BarButtonItemShowActivities != null)
                {
                    _BarButtonItemShowActivities.ItemClick += value_1;
                }
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupNew
        {
            get
            {
                return _RibbonPageGroupNew;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroupNew = value;
            }
        }

        internal virtual DevExpress.XtraGrid.GridControl ActivityEntriesGridControl
        {
            get
            {
                return _ActivityEntriesGridControl;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                KeyEventHandler value_1 = new KeyEventHandler(ActivityEntriesGridControl_KeyUp);
                if (_ActivityEntriesGridControl != null)
                {
                    _ActivityEntriesGridControl.KeyUp -= value_1;
                }

                _ActivityEntriesGridControl = value;
                if (_ActivityEntriesGridControl != null)
                {
                    _ActivityEntriesGridControl.KeyUp += value_1;
                }
            }
        }

        internal virtual DevExpress.XtraGrid.Views.Grid.GridView ActivityEntriesGridView
        {
            get
            {
                return _ActivityEntriesGridView;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler value_1 = new EventHandler(ActivityEntriesGridView_ColumnFilterChanged);
                EventHandler value_2 = new EventHandler(ActivityEntriesGridView_DoubleClick);
                DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventHandler value_3 = new DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventHandler(ActivityEntriesGridView_CustomDrawCell);
                EventHandler value_4 = new EventHandler(ActivityEntriesGridView_Click);
                DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventHandler value_5 = new DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventHandler(ActivityEntriesGridView_FocusedRowChanged);
                EventHandler value_6 = new EventHandler(ActivityEntriesGridView_RowCountChanged);
                EventHandler value_7 = new EventHandler(gridView1_ShowCustomizationForm);
                if (_ActivityEntriesGridView != null)
                {
                    _ActivityEntriesGridView.ColumnFilterChanged -= value_1;
                    _ActivityEntriesGridView.DoubleClick -= value_2;
                    _ActivityEntriesGridView.CustomDrawCell -= value_3;
                    _ActivityEntriesGridView.Click -= value_4;
                    _ActivityEntriesGridView.FocusedRowChanged -= value_5;
                    _ActivityEntriesGridView.RowCountChanged -= value_6;
                    _ActivityEntriesGridView.ShowCustomizationForm -= value_7;
                }

                _ActivityEntriesGridView = value;
                if (_ActivityEntriesGridView != null)
                {
                    _ActivityEntriesGridView.ColumnFilterChanged += value_1;
                    _ActivityEntriesGridView.DoubleClick += value_2;
                    _ActivityEntriesGridView.CustomDrawCell += value_3;
                    _ActivityEntriesGridView.Click += value_4;
                    _ActivityEntriesGridView.FocusedRowChanged += value_5;
                    _ActivityEntriesGridView.RowCountChanged += value_6;
                    _ActivityEntriesGridView.ShowCustomizationForm += value_7;
                }
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSendAsAttachment
        {
            get
            {
                return _colSendAsAttachment;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSendAsAttachment = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colEntryCreationTime
        {
            get
            {
                return _colEntryCreationTime;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colEntryCreationTime = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDirection
        {
            get
            {
                return _colDirection;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colDirection = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox RepositoryItemImageComboBoxDirection
        {
            get
            {
                return _RepositoryItemImageComboBoxDirection;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemImageComboBoxDirection = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colType
        {
            get
            {
                return _colType;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colType = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox RepositoryItemImageComboBoxType
        {
            get
            {
                return _RepositoryItemImageComboBoxType;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemImageComboBoxType = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colUser
        {
            get
            {
                return _colUser;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colUser = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colText
        {
            get
            {
                return _colText;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colText = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemRichTextEdit RepositoryItemRichTextEditText
        {
            get
            {
                return _RepositoryItemRichTextEditText;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemRichTextEditText = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colEntrySubject
        {
            get
            {
                return _colEntrySubject;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colEntrySubject = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit RepositoryItemMemoEditTemp
        {
            get
            {
                return _RepositoryItemMemoEditTemp;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemMemoEditTemp = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colFilePathExport
        {
            get
            {
                return _colFilePathExport;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colFilePathExport = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemRichTextEdit RepositoryItemRichTextEditFilePathExport
        {
            get
            {
                return _RepositoryItemRichTextEditFilePathExport;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemRichTextEditFilePathExport = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colEntryMailTo
        {
            get
            {
                return _colEntryMailTo;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colEntryMailTo = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colFrom
        {
            get
            {
                return _colFrom;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colFrom = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colRecieveDate
        {
            get
            {
                return _colRecieveDate;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colRecieveDate = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemDateEdit RepositoryItemDateEditReciveDate
        {
            get
            {
                return _RepositoryItemDateEditReciveDate;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemDateEditReciveDate = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colFilePath
        {
            get
            {
                return _colFilePath;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colFilePath = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colEntryMailBCC
        {
            get
            {
                return _colEntryMailBCC;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colEntryMailBCC = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colEntryMailCC
        {
            get
            {
                return _colEntryMailCC;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colEntryMailCC = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colBirthday
        {
            get
            {
                return _colBirthday;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colBirthday = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colMessageToAddress
        {
            get
            {
                return _colMessageToAddress;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colMessageToAddress = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colMessageToName
        {
            get
            {
                return _colMessageToName;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colMessageToName = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colMessageFromAddress
        {
            get
            {
                return _colMessageFromAddress;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colMessageFromAddress = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colMessageFromName
        {
            get
            {
                return _colMessageFromName;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colMessageFromName = value;
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPage RibbonPageAddressbook
        {
            get
            {
                return _RibbonPageAddressbook;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageAddressbook = value;
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupAddressbookActions
        {
            get
            {
                return _RibbonPageGroupAddressbookActions;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroupAddressbookActions = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn6
        {
            get
            {
                return _GridColumn6;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _GridColumn6 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn7
        {
            get
            {
                return _GridColumn7;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _GridColumn7 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn8
        {
            get
            {
                return _GridColumn8;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _GridColumn8 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn9
        {
            get
            {
                return _GridColumn9;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _GridColumn9 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn10
        {
            get
            {
                return _GridColumn10;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _GridColumn10 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn11
        {
            get
            {
                return _GridColumn11;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _GridColumn11 = value;
            }
        }

        internal virtual DevExpress.XtraBars.Docking.DockPanel DockPanelPreview
        {
            get
            {
                return _DockPanelPreview;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.Docking.DockPanelCancelEventHandler value_1 = new DevExpress.XtraBars.Docking.DockPanelCancelEventHandler(DockPanelPreview_Expanding);
                if (_DockPanelPreview != null)
                {
                    _DockPanelPreview.Expanding -= value_1;
                }

                _DockPanelPreview = value;
                if (_DockPanelPreview != null)
                {
                    _DockPanelPreview.Expanding += value_1;
                }
            }
        }

        internal virtual DevExpress.XtraBars.Docking.ControlContainer ControlContainer5
        {
            get
            {
                return _ControlContainer5;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ControlContainer5 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn12
        {
            get
            {
                return _GridColumn12;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _GridColumn12 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colElledexID
        {
            get
            {
                return _colElledexID;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colElledexID = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colEntryDate
        {
            get
            {
                return _colEntryDate;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colEntryDate = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemDateEdit RepositoryItemDateEditGridMainDueDate
        {
            get
            {
                return _RepositoryItemDateEditGridMainDueDate;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemDateEditGridMainDueDate = value;
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.ApplicationMenu ApplicationMenu1
        {
            get
            {
                return _ApplicationMenu1;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ApplicationMenu1 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colBusiness2TelephoneNumber
        {
            get
            {
                return _colBusiness2TelephoneNumber;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colBusiness2TelephoneNumber = value;
            }
        }

        internal virtual PreviewControl PreviewControl1
        {
            get
            {
                return _PreviewControl1;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _PreviewControl1 = value;
            }
        }

        internal virtual PopupMenuTemplates PopupMenuTemplatesMailMerge
        {
            get
            {
                return _PopupMenuTemplatesMailMerge;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _PopupMenuTemplatesMailMerge = value;
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem ToolStripMenuItemNewEMail
        {
            get
            {
                return _ToolStripMenuItemNewEMail;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value_1 = new EventHandler(ToolStripMenuItemNewEMail_Click);
                if (_ToolStripMenuItemNewEMail != null)
                {
                    _ToolStripMenuItemNewEMail.Click -= value_1;
                }

                _ToolStripMenuItemNewEMail = value;
                if (_ToolStripMenuItemNewEMail != null)
                {
                    _ToolStripMenuItemNewEMail.Click += value_1;
                }
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarName
        {
            get
            {
                return _colSeminarName;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarName = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarDatum
        {
            get
            {
                return _colSeminarDatum;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarDatum = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarBeginn
        {
            get
            {
                return _colSeminarBeginn;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarBeginn = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarEnde
        {
            get
            {
                return _colSeminarEnde;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarEnde = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarOrt
        {
            get
            {
                return _colSeminarOrt;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarOrt = value;
            }
        }
    }
}
