using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using DevExpress.Utils;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Docking;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid;
using System;
using System.ComponentModel;
using System.Runtime.CompilerServices;
using Elledex.Core.Items;
using Elledex.Enums;
using Elledex.Core;

namespace Elledex.Forms
{
    public partial class ViewsForm : RibbonForm
    {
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

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colHasAttachment
        {
            get
            {
                return _colHasAttachment;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colHasAttachment = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox RepositoryItemImageComboBoxHasAttachment
        {
            get
            {
                return _RepositoryItemImageComboBoxHasAttachment;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemImageComboBoxHasAttachment = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colVerteilerCompanyNames
        {
            get
            {
                return _colVerteilerCompanyNames;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colVerteilerCompanyNames = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colVerteilerNames
        {
            get
            {
                return _colVerteilerNames;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colVerteilerNames = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colVerteilerEmailAddresses
        {
            get
            {
                return _colVerteilerEmailAddresses;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colVerteilerEmailAddresses = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colVerteilerFileAs
        {
            get
            {
                return _colVerteilerFileAs;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colVerteilerFileAs = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colVerteilerContactIDs
        {
            get
            {
                return _colVerteilerContactIDs;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colVerteilerContactIDs = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colVerteilerCategories
        {
            get
            {
                return _colVerteilerCategories;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colVerteilerCategories = value;
            }
        }

        internal virtual BarButtonItem BarButtonItemPrintActivities
        {
            get
            {
                return _BarButtonItemPrintActivities;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                ItemClickEventHandler EventHandler = BarButtonItemPrintActivities_ItemClick;
                if (_BarButtonItemPrintActivities is not null)
                {
                    _BarButtonItemPrintActivities.ItemClick -= EventHandler;
                }

                _BarButtonItemPrintActivities = value;
                if (_BarButtonItemPrintActivities is not null)
                {
                    _BarButtonItemPrintActivities.ItemClick += EventHandler;
                }
            }
        }

        internal virtual BarButtonItem BarButtonItemShowOutlook
        {
            get
            {
                return _BarButtonItemShowOutlook;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                ItemClickEventHandler EventHandler = BarButtonItemShowOutlook_ItemClick;
                if (_BarButtonItemShowOutlook is not null)
                {
                    _BarButtonItemShowOutlook.ItemClick -= EventHandler;
                }

                _BarButtonItemShowOutlook = value;
                if (_BarButtonItemShowOutlook is not null)
                {
                    _BarButtonItemShowOutlook.ItemClick += EventHandler;
                }
            }
        }

        internal virtual DockPanel DockPanelTasksFolge
        {
            get
            {
                return _DockPanelTasksFolge;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _DockPanelTasksFolge = value;
            }
        }

        internal virtual ControlContainer ControlContainer6
        {
            get
            {
                return _ControlContainer6;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _ControlContainer6 = value;
            }
        }

        internal virtual BarButtonItem BarButtonItemContactSyncSaveFilter
        {
            get
            {
                return _BarButtonItemContactSyncSaveFilter;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                ItemClickEventHandler EventHandler = BarButtonItemContactSyncSaveFilter_ItemClick;
                if (_BarButtonItemContactSyncSaveFilter is not null)
                {
                    _BarButtonItemContactSyncSaveFilter.ItemClick -= EventHandler;
                }

                _BarButtonItemContactSyncSaveFilter = value;
                if (_BarButtonItemContactSyncSaveFilter is not null)
                {
                    _BarButtonItemContactSyncSaveFilter.ItemClick += EventHandler;
                }
            }
        }

        internal virtual BarButtonItem BarButtonItemContactSyncStart
        {
            get
            {
                return _BarButtonItemContactSyncStart;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                ItemClickEventHandler EventHandler = BarButtonItemContactSyncStart_ItemClick;
                if (_BarButtonItemContactSyncStart is not null)
                {
                    _BarButtonItemContactSyncStart.ItemClick -= EventHandler;
                }

                _BarButtonItemContactSyncStart = value;
                if (_BarButtonItemContactSyncStart is not null)
                {
                    _BarButtonItemContactSyncStart.ItemClick += EventHandler;
                }
            }
        }

        internal virtual RibbonPageGroup RibbonPageGroupContactSync
        {
            get
            {
                return _RibbonPageGroupContactSync;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroupContactSync = value;
            }
        }

        internal virtual BarEditItem BarEditItemProgress
        {
            get
            {
                return _BarEditItemProgress;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarEditItemProgress = value;
            }
        }

        internal virtual RepositoryItemProgressBar RepositoryItemProgressBar1
        {
            get
            {
                return _RepositoryItemProgressBar1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemProgressBar1 = value;
            }
        }

        internal virtual PopupMenu PopupMenuContacts
        {
            get
            {
                return _PopupMenuContacts;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _PopupMenuContacts = value;
            }
        }

        internal virtual BarButtonItem BarButtonItemNewTask
        {
            get
            {
                return _BarButtonItemNewTask;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItemNewTask = value;
            }
        }

        internal virtual BarButtonItem BarButtonItemSetOIContactIDsAndLetterProperties
        {
            get
            {
                return _BarButtonItemSetOIContactIDsAndLetterProperties;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                ItemClickEventHandler EventHandler = BarButtonItemSetOIContactIDsAndLetterProperties_ItemClick;
                if (_BarButtonItemSetOIContactIDsAndLetterProperties is not null)
                {
                    _BarButtonItemSetOIContactIDsAndLetterProperties.ItemClick -= EventHandler;
                }

                _BarButtonItemSetOIContactIDsAndLetterProperties = value;
                if (_BarButtonItemSetOIContactIDsAndLetterProperties is not null)
                {
                    _BarButtonItemSetOIContactIDsAndLetterProperties.ItemClick += EventHandler;
                }
            }
        }

        internal virtual BarButtonItem BarButtonItemSyncAllContacts
        {
            get
            {
                return _BarButtonItemSyncAllContacts;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                ItemClickEventHandler EventHandler = BarButtonItemSyncAllContacts_ItemClick;
                if (_BarButtonItemSyncAllContacts is not null)
                {
                    _BarButtonItemSyncAllContacts.ItemClick -= EventHandler;
                }

                _BarButtonItemSyncAllContacts = value;
                if (_BarButtonItemSyncAllContacts is not null)
                {
                    _BarButtonItemSyncAllContacts.ItemClick += EventHandler;
                }
            }
        }

        internal virtual BarButtonItem BarButtonItemSyncClearFilter
        {
            get
            {
                return _BarButtonItemSyncClearFilter;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                ItemClickEventHandler EventHandler = BarButtonItemSyncClearFilter_ItemClick;
                if (_BarButtonItemSyncClearFilter is not null)
                {
                    _BarButtonItemSyncClearFilter.ItemClick -= EventHandler;
                }

                _BarButtonItemSyncClearFilter = value;
                if (_BarButtonItemSyncClearFilter is not null)
                {
                    _BarButtonItemSyncClearFilter.ItemClick += EventHandler;
                }
            }
        }

        internal virtual BarButtonItem BarButtonItemArchiveExport
        {
            get
            {
                return _BarButtonItemArchiveExport;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItemArchiveExport = value;
            }
        }

        internal virtual RibbonPageGroup RibbonPageGroupArchiveTool
        {
            get
            {
                return _RibbonPageGroupArchiveTool;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroupArchiveTool = value;
            }
        }

        internal virtual PopupMenuOutlookFolderConfig ArchiveExportFoldersPopupMenu
        {
            get
            {
                return _ArchiveExportFoldersPopupMenu;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _ArchiveExportFoldersPopupMenu = value;
            }
        }

        internal virtual BarButtonItem BarButtonItemMoveActivities
        {
            get
            {
                return _BarButtonItemMoveActivities;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItemMoveActivities = value;
            }
        }

        internal virtual RibbonPage RibbonPageArchiveTool
        {
            get
            {
                return _RibbonPageArchiveTool;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageArchiveTool = value;
            }
        }

        internal virtual RibbonPageGroup RibbonPageGroupArchiveToolFilterTask
        {
            get
            {
                return _RibbonPageGroupArchiveToolFilterTask;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroupArchiveToolFilterTask = value;
            }
        }

        internal virtual PopupMenuOutlookFolderConfig ArchiveMoveActivitiesPopupMenu
        {
            get
            {
                return _ArchiveMoveActivitiesPopupMenu;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _ArchiveMoveActivitiesPopupMenu = value;
            }
        }

        internal virtual RibbonPageGroup RibbonPageGroupArchiveToolRefresh
        {
            get
            {
                return _RibbonPageGroupArchiveToolRefresh;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroupArchiveToolRefresh = value;
            }
        }

        internal virtual BarButtonItem BarButtonItemLoadArchiveFolder
        {
            get
            {
                return _BarButtonItemLoadArchiveFolder;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                ItemClickEventHandler EventHandler = BarButtonItemLoadArchiveFolder_ItemClick;
                if (_BarButtonItemLoadArchiveFolder is not null)
                {
                    _BarButtonItemLoadArchiveFolder.ItemClick -= EventHandler;
                }

                _BarButtonItemLoadArchiveFolder = value;
                if (_BarButtonItemLoadArchiveFolder is not null)
                {
                    _BarButtonItemLoadArchiveFolder.ItemClick += EventHandler;
                }
            }
        }

        internal virtual BarButtonItem BarButtonItemExportExcel
        {
            get
            {
                return _BarButtonItemExportExcel;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                ItemClickEventHandler EventHandler = BarButtonItemExportExcel_ItemClick;
                if (_BarButtonItemExportExcel is not null)
                {
                    _BarButtonItemExportExcel.ItemClick -= EventHandler;
                }

                _BarButtonItemExportExcel = value;
                if (_BarButtonItemExportExcel is not null)
                {
                    _BarButtonItemExportExcel.ItemClick += EventHandler;
                }
            }
        }

        internal virtual PopupMenuDailer PopupMenuDailer1
        {
            get
            {
                return _PopupMenuDailer1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _PopupMenuDailer1 = value;
            }
        }

        internal virtual BarButtonItem BarButtonItemNewDocument
        {
            get
            {
                return _BarButtonItemNewDocument;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItemNewDocument = value;
            }
        }

        internal virtual PopupMenuTemplates PopupMenuTemplatesDocs
        {
            get
            {
                return _PopupMenuTemplatesDocs;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _PopupMenuTemplatesDocs = value;
            }
        }

        internal virtual RibbonPage RibbonPageOutlookSync
        {
            get
            {
                return _RibbonPageOutlookSync;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageOutlookSync = value;
            }
        }

        internal virtual BarButtonItem BarButtonItemShowWV
        {
            get
            {
                return _BarButtonItemShowWV;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                ItemClickEventHandler EventHandler = BarButtonItemShowWV_ItemClick;
                if (_BarButtonItemShowWV is not null)
                {
                    _BarButtonItemShowWV.ItemClick -= EventHandler;
                }

                _BarButtonItemShowWV = value;
                if (_BarButtonItemShowWV is not null)
                {
                    _BarButtonItemShowWV.ItemClick += EventHandler;
                }
            }
        }

        internal virtual PopupMenu PopupMenuShowWV
        {
            get
            {
                return _PopupMenuShowWV;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _PopupMenuShowWV = value;
            }
        }

        internal virtual BarButtonItem BarButtonItemOpenContact
        {
            get
            {
                return _BarButtonItemOpenContact;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                ItemClickEventHandler EventHandler = BarButtonItemOpenContact_ItemClick;
                if (_BarButtonItemOpenContact is not null)
                {
                    _BarButtonItemOpenContact.ItemClick -= EventHandler;
                }

                _BarButtonItemOpenContact = value;
                if (_BarButtonItemOpenContact is not null)
                {
                    _BarButtonItemOpenContact.ItemClick += EventHandler;
                }
            }
        }

        internal virtual PopupMenu PopupMenuActivities
        {
            get
            {
                return _PopupMenuActivities;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                CancelEventHandler EventHandler = PopupMenuActivities_BeforePopup;
                if (_PopupMenuActivities is not null)
                {
                    _PopupMenuActivities.BeforePopup -= EventHandler;
                }

                _PopupMenuActivities = value;
                if (_PopupMenuActivities is not null)
                {
                    _PopupMenuActivities.BeforePopup += EventHandler;
                }
            }
        }

        internal virtual BarButtonItem BarButtonItemExportFiles
        {
            get
            {
                return _BarButtonItemExportFiles;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                ItemClickEventHandler EventHandler = BarButtonItemExportFiles_ItemClick;
                if (_BarButtonItemExportFiles is not null)
                {
                    _BarButtonItemExportFiles.ItemClick -= EventHandler;
                }

                _BarButtonItemExportFiles = value;
                if (_BarButtonItemExportFiles is not null)
                {
                    _BarButtonItemExportFiles.ItemClick += EventHandler;
                }
            }
        }

        internal virtual RxGridViewHelperComponent RxGridViewHelperComponent1
        {
            get
            {
                return _RxGridViewHelperComponent1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RxGridViewHelperComponent1 = value;
            }
        }

        internal virtual BarEditItem BarEditItemChangeDueDate
        {
            get
            {
                return _BarEditItemChangeDueDate;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler EventHandler = BarEditItemChangeDueDate_EditValueChanged;
                if (_BarEditItemChangeDueDate is not null)
                {
                    _BarEditItemChangeDueDate.EditValueChanged -= EventHandler;
                }

                _BarEditItemChangeDueDate = value;
                if (_BarEditItemChangeDueDate is not null)
                {
                    _BarEditItemChangeDueDate.EditValueChanged += EventHandler;
                }
            }
        }

        internal virtual RepositoryItemDateEdit RepositoryItemDateEditChangeDueDate
        {
            get
            {
                return _RepositoryItemDateEditChangeDueDate;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler EventHandler = RepositoryItemDateEditChangeDueDate_BeforePopup;
                if (_RepositoryItemDateEditChangeDueDate is not null)
                {
                    _RepositoryItemDateEditChangeDueDate.BeforePopup -= EventHandler;
                }

                _RepositoryItemDateEditChangeDueDate = value;
                if (_RepositoryItemDateEditChangeDueDate is not null)
                {
                    _RepositoryItemDateEditChangeDueDate.BeforePopup += EventHandler;
                }
            }
        }

        internal virtual BarButtonItem BarButtonItemTouchMode
        {
            get
            {
                return _BarButtonItemTouchMode;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                ItemClickEventHandler EventHandler = BarButtonItemTouchMode_ItemClick;
                if (_BarButtonItemTouchMode is not null)
                {
                    _BarButtonItemTouchMode.ItemClick -= EventHandler;
                }

                _BarButtonItemTouchMode = value;
                if (_BarButtonItemTouchMode is not null)
                {
                    _BarButtonItemTouchMode.ItemClick += EventHandler;
                }
            }
        }
    }
}
