using System;
using System.Runtime.CompilerServices;
using DevExpress.XtraBars;
using DevExpress.XtraGrid.Columns;

namespace Elledex.Forms;

public partial class ViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
{
    internal virtual BarButtonItem BarButtonItemMouseMode
    {
        get => _BarButtonItemMouseMode;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            ItemClickEventHandler value2 = BarButtonItemMouseMode_ItemClick;
            BarButtonItem barButtonItemMouseMode = _BarButtonItemMouseMode;
            if (barButtonItemMouseMode != null)
            {
                barButtonItemMouseMode.ItemClick -= value2;
            }

            _BarButtonItemMouseMode = value;
            barButtonItemMouseMode = _BarButtonItemMouseMode;
            if (barButtonItemMouseMode != null)
            {
                barButtonItemMouseMode.ItemClick += value2;
            }
        }
    }

    internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupTouchMouseMode
    {
        get => _RibbonPageGroupTouchMouseMode;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set => _RibbonPageGroupTouchMouseMode = value;
    }

    internal virtual IndexerConnector IndexerConnector1
    {
        get => _IndexerConnector1;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set => _IndexerConnector1 = value;
    }

    internal virtual BarEditItem BarEditItemProgressIndexer
    {
        get => _BarEditItemProgressIndexer;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set => _BarEditItemProgressIndexer = value;
    }

    internal virtual DevExpress.XtraEditors.Repository.RepositoryItemProgressBar RepositoryItemProgressBarIndexer
    {
        get => _RepositoryItemProgressBarIndexer;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set => _RepositoryItemProgressBarIndexer = value;
    }

    internal virtual PopupMenu PopupMenuRefresh
    {
        get => _PopupMenuRefresh;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set => _PopupMenuRefresh = value;
    }

    internal virtual BarButtonItem BarButtonItemRefreshClearIndex
    {
        get => _BarButtonItemRefreshClearIndex;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            ItemClickEventHandler value2 = BarButtonItemClearIndex_ItemClick;
            BarButtonItem barButtonItemRefreshClearIndex = _BarButtonItemRefreshClearIndex;
            if (barButtonItemRefreshClearIndex != null)
            {
                barButtonItemRefreshClearIndex.ItemClick -= value2;
            }

            _BarButtonItemRefreshClearIndex = value;
            barButtonItemRefreshClearIndex = _BarButtonItemRefreshClearIndex;
            if (barButtonItemRefreshClearIndex != null)
            {
                barButtonItemRefreshClearIndex.ItemClick += value2;
            }
        }
    }

    internal virtual BarButtonItem BarButtonItemRefeshContacts
    {
        get => _BarButtonItemRefeshContacts;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            ItemClickEventHandler value2 = BarButtonItemRefeshContacts_ItemClick;
            BarButtonItem barButtonItemRefeshContacts = _BarButtonItemRefeshContacts;
            if (barButtonItemRefeshContacts != null)
            {
                barButtonItemRefeshContacts.ItemClick -= value2;
            }

            _BarButtonItemRefeshContacts = value;
            barButtonItemRefeshContacts = _BarButtonItemRefeshContacts;
            if (barButtonItemRefeshContacts != null)
            {
                barButtonItemRefeshContacts.ItemClick += value2;
            }
        }
    }

    internal virtual BarButtonItem BarButtonItemRefeshTasks
    {
        get => _BarButtonItemRefeshTasks;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            ItemClickEventHandler value2 = BarButtonItemRefeshTasks_ItemClick;
            BarButtonItem barButtonItemRefeshTasks = _BarButtonItemRefeshTasks;
            if (barButtonItemRefeshTasks != null)
            {
                barButtonItemRefeshTasks.ItemClick -= value2;
            }

            _BarButtonItemRefeshTasks = value;
            barButtonItemRefeshTasks = _BarButtonItemRefeshTasks;
            if (barButtonItemRefeshTasks != null)
            {
                barButtonItemRefeshTasks.ItemClick += value2;
            }
        }
    }

    internal virtual BarSubItem BarSubItemRefreshIndex
    {
        get => _BarSubItemRefreshIndex;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set => _BarSubItemRefreshIndex = value;
    }

    internal virtual BarButtonItem BarButtonItemRefreshAllContacts
    {
        get => _BarButtonItemRefreshAllContacts;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            ItemClickEventHandler value2 = BarButtonItemRefreshAllContacts_ItemClick;
            BarButtonItem barButtonItemRefreshAllContacts = _BarButtonItemRefreshAllContacts;
            if (barButtonItemRefreshAllContacts != null)
            {
                barButtonItemRefreshAllContacts.ItemClick -= value2;
            }

            _BarButtonItemRefreshAllContacts = value;
            barButtonItemRefreshAllContacts = _BarButtonItemRefreshAllContacts;
            if (barButtonItemRefreshAllContacts != null)
            {
                barButtonItemRefreshAllContacts.ItemClick += value2;
            }
        }
    }

    internal virtual BarButtonItem BarButtonItemRefreshAllTasks
    {
        get => _BarButtonItemRefreshAllTasks;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            ItemClickEventHandler value2 = BarButtonItemRefreshAllTasks_ItemClick;
            BarButtonItem barButtonItemRefreshAllTasks = _BarButtonItemRefreshAllTasks;
            if (barButtonItemRefreshAllTasks != null)
            {
                barButtonItemRefreshAllTasks.ItemClick -= value2;
            }

            _BarButtonItemRefreshAllTasks = value;
            barButtonItemRefreshAllTasks = _BarButtonItemRefreshAllTasks;
            if (barButtonItemRefreshAllTasks != null)
            {
                barButtonItemRefreshAllTasks.ItemClick += value2;
            }
        }
    }

    internal virtual BarButtonItem BarButtonItemRefreshCheckDeletedItems
    {
        get => _BarButtonItemRefreshCheckDeletedItems;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            ItemClickEventHandler value2 = BarButtonItemRefreshCheckDeletedItems_ItemClick;
            BarButtonItem barButtonItemRefreshCheckDeletedItems = _BarButtonItemRefreshCheckDeletedItems;
            if (barButtonItemRefreshCheckDeletedItems != null)
            {
                barButtonItemRefreshCheckDeletedItems.ItemClick -= value2;
            }

            _BarButtonItemRefreshCheckDeletedItems = value;
            barButtonItemRefreshCheckDeletedItems = _BarButtonItemRefreshCheckDeletedItems;
            if (barButtonItemRefreshCheckDeletedItems != null)
            {
                barButtonItemRefreshCheckDeletedItems.ItemClick += value2;
            }
        }
    }

    internal virtual BarButtonItem BarButtonItemRefreshSelectedItems
    {
        get => _BarButtonItemRefreshSelectedItems;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            ItemClickEventHandler value2 = BarButtonItemRefreshSelectedItems_ItemClick;
            BarButtonItem barButtonItemRefreshSelectedItems = _BarButtonItemRefreshSelectedItems;
            if (barButtonItemRefreshSelectedItems != null)
            {
                barButtonItemRefreshSelectedItems.ItemClick -= value2;
            }

            _BarButtonItemRefreshSelectedItems = value;
            barButtonItemRefreshSelectedItems = _BarButtonItemRefreshSelectedItems;
            if (barButtonItemRefreshSelectedItems != null)
            {
                barButtonItemRefreshSelectedItems.ItemClick += value2;
            }
        }
    }

    internal virtual BarButtonItem BarButtonItemStartMailMerge
    {
        get => _BarButtonItemStartMailMerge;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            ItemClickEventHandler value2 = BarButtonItemStartMailMerge_ItemClick;
            BarButtonItem barButtonItemStartMailMerge = _BarButtonItemStartMailMerge;
            if (barButtonItemStartMailMerge != null)
            {
                barButtonItemStartMailMerge.ItemClick -= value2;
            }

            _BarButtonItemStartMailMerge = value;
            barButtonItemStartMailMerge = _BarButtonItemStartMailMerge;
            if (barButtonItemStartMailMerge != null)
            {
                barButtonItemStartMailMerge.ItemClick += value2;
            }
        }
    }

    internal virtual BarButtonItem BarButtonItemChangeFilteredContacts
    {
        get => _BarButtonItemChangeFilteredContacts;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            ItemClickEventHandler value2 = BarButtonItemChangeFilteredContacts_ItemClick;
            BarButtonItem barButtonItemChangeFilteredContacts = _BarButtonItemChangeFilteredContacts;
            if (barButtonItemChangeFilteredContacts != null)
            {
                barButtonItemChangeFilteredContacts.ItemClick -= value2;
            }

            _BarButtonItemChangeFilteredContacts = value;
            barButtonItemChangeFilteredContacts = _BarButtonItemChangeFilteredContacts;
            if (barButtonItemChangeFilteredContacts != null)
            {
                barButtonItemChangeFilteredContacts.ItemClick += value2;
            }
        }
    }

    internal virtual GridColumn colCustomerID
    {
        get => _colCustomerID;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set => _colCustomerID = value;
    }

    internal virtual GridColumn colReminderTime
    {
        get => _colReminderTime;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set => _colReminderTime = value;
    }

    internal virtual GridColumn colOICreationTime
    {
        get => _colOICreationTime;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set => _colOICreationTime = value;
    }

    internal virtual GridColumn colOICreator
    {
        get => _colOICreator;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set => _colOICreator = value;
    }

    internal virtual GridColumn colOIChangedBy
    {
        get => _colOIChangedBy;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set => _colOIChangedBy = value;
    }

    internal virtual GridColumn colOIChangedTime
    {
        get => _colOIChangedTime;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set => _colOIChangedTime = value;
    }

    internal virtual GridColumn colLastContactTime
    {
        get => _colLastContactTime;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set => _colLastContactTime = value;
    }

    internal virtual GridColumn colHobby
    {
        get => _colHobby;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set => _colHobby = value;
    }

    internal virtual BarButtonItem BarButtonItemAddUnboundCollumn
    {
        get => _BarButtonItemAddUnboundCollumn;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            ItemClickEventHandler value2 = BarButtonItemAddUnboundCollumn_ItemClick;
            BarButtonItem barButtonItemAddUnboundCollumn = _BarButtonItemAddUnboundCollumn;
            if (barButtonItemAddUnboundCollumn != null)
            {
                barButtonItemAddUnboundCollumn.ItemClick -= value2;
            }

            _BarButtonItemAddUnboundCollumn = value;
            barButtonItemAddUnboundCollumn = _BarButtonItemAddUnboundCollumn;
            if (barButtonItemAddUnboundCollumn != null)
            {
                barButtonItemAddUnboundCollumn.ItemClick += value2;
            }
        }
    }

    internal virtual BarButtonItem BarButtonItemSetOIContactIDsAndLetterPropertiesOverwrite
    {
        get => _BarButtonItemSetOIContactIDsAndLetterPropertiesOverwrite;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            ItemClickEventHandler value2 = BarButtonItemSetOIContactIDsAndLetterPropertiesOverwrite_ItemClick;
            BarButtonItem barButtonItemSetOIContactIDsAndLetterPropertiesOverwrite = _BarButtonItemSetOIContactIDsAndLetterPropertiesOverwrite;
            if (barButtonItemSetOIContactIDsAndLetterPropertiesOverwrite != null)
            {
                barButtonItemSetOIContactIDsAndLetterPropertiesOverwrite.ItemClick -= value2;
            }

            _BarButtonItemSetOIContactIDsAndLetterPropertiesOverwrite = value;
            barButtonItemSetOIContactIDsAndLetterPropertiesOverwrite = _BarButtonItemSetOIContactIDsAndLetterPropertiesOverwrite;
            if (barButtonItemSetOIContactIDsAndLetterPropertiesOverwrite != null)
            {
                barButtonItemSetOIContactIDsAndLetterPropertiesOverwrite.ItemClick += value2;
            }
        }
    }

    internal virtual DevExpress.XtraBars.Docking.AutoHideContainer hideContainerRight
    {
        get => _hideContainerRight;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set => _hideContainerRight = value;
    }

    internal virtual BarButtonItem BarButtonItemResetDataSource
    {
        get => _BarButtonItemResetDataSource;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set => _BarButtonItemResetDataSource = value;
    }

    internal virtual GridColumn colFromName
    {
        get => _colFromName;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set => _colFromName = value;
    }

    internal virtual GridColumn colStatusOL
    {
        get => _colStatusOL;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set => _colStatusOL = value;
    }

    internal virtual DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox RepositoryItemImageComboBoxStatusOL
    {
        get => _RepositoryItemImageComboBoxStatusOL;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            EventHandler value2 = RepositoryItemImageComboBoxStatusOL_EditValueChanged;
            DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox repositoryItemImageComboBoxStatusOL = _RepositoryItemImageComboBoxStatusOL;
            if (repositoryItemImageComboBoxStatusOL != null)
            {
                repositoryItemImageComboBoxStatusOL.EditValueChanged -= value2;
            }

            _RepositoryItemImageComboBoxStatusOL = value;
            repositoryItemImageComboBoxStatusOL = _RepositoryItemImageComboBoxStatusOL;
            if (repositoryItemImageComboBoxStatusOL != null)
            {
                repositoryItemImageComboBoxStatusOL.EditValueChanged += value2;
            }
        }
    }

    internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupProcessStart
    {
        get => _RibbonPageGroupProcessStart;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set => _RibbonPageGroupProcessStart = value;
    }

    internal virtual BarButtonItem BarButtonItemProcessStart
    {
        get => _BarButtonItemProcessStart;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            ItemClickEventHandler value2 = BarButtonItemProcessStart_ItemClick;
            BarButtonItem barButtonItemProcessStart = _BarButtonItemProcessStart;
            if (barButtonItemProcessStart != null)
            {
                barButtonItemProcessStart.ItemClick -= value2;
            }

            _BarButtonItemProcessStart = value;
            barButtonItemProcessStart = _BarButtonItemProcessStart;
            if (barButtonItemProcessStart != null)
            {
                barButtonItemProcessStart.ItemClick += value2;
            }
        }
    }

    internal virtual BarButtonItem BarButtonItemCloseApp
    {
        get => _BarButtonItemCloseApp;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            ItemClickEventHandler value2 = BarButtonItemCloseAPP_ItemClick;
            BarButtonItem barButtonItemCloseApp = _BarButtonItemCloseApp;
            if (barButtonItemCloseApp != null)
            {
                barButtonItemCloseApp.ItemClick -= value2;
            }

            _BarButtonItemCloseApp = value;
            barButtonItemCloseApp = _BarButtonItemCloseApp;
            if (barButtonItemCloseApp != null)
            {
                barButtonItemCloseApp.ItemClick += value2;
            }
        }
    }

    internal virtual BarButtonItem BarButtonItemShowMainForm
    {
        get => _BarButtonItemShowMainForm;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            ItemClickEventHandler value2 = BarButtonItemShowMainForm_ItemClick;
            BarButtonItem barButtonItemShowMainForm = _BarButtonItemShowMainForm;
            if (barButtonItemShowMainForm != null)
            {
                barButtonItemShowMainForm.ItemClick -= value2;
            }

            _BarButtonItemShowMainForm = value;
            barButtonItemShowMainForm = _BarButtonItemShowMainForm;
            if (barButtonItemShowMainForm != null)
            {
                barButtonItemShowMainForm.ItemClick += value2;
            }
        }
    }

    internal virtual BarButtonItem BarButtonItemSupportanfrage
    {
        get => _BarButtonItemSupportanfrage;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            ItemClickEventHandler value2 = BarButtonItemSupportanfrage_ItemClick;
            BarButtonItem barButtonItemSupportanfrage = _BarButtonItemSupportanfrage;
            if (barButtonItemSupportanfrage != null)
            {
                barButtonItemSupportanfrage.ItemClick -= value2;
            }

            _BarButtonItemSupportanfrage = value;
            barButtonItemSupportanfrage = _BarButtonItemSupportanfrage;
            if (barButtonItemSupportanfrage != null)
            {
                barButtonItemSupportanfrage.ItemClick += value2;
            }
        }
    }

    internal virtual BarButtonItem BarButtonItemFernwartung
    {
        get => _BarButtonItemFernwartung;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            ItemClickEventHandler value2 = BarButtonItemFernwartung_ItemClick;
            BarButtonItem barButtonItemFernwartung = _BarButtonItemFernwartung;
            if (barButtonItemFernwartung != null)
            {
                barButtonItemFernwartung.ItemClick -= value2;
            }

            _BarButtonItemFernwartung = value;
            barButtonItemFernwartung = _BarButtonItemFernwartung;
            if (barButtonItemFernwartung != null)
            {
                barButtonItemFernwartung.ItemClick += value2;
            }
        }
    }

    internal virtual BarButtonItem BarButtonItemInfo
    {
        get => _BarButtonItemInfo;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            ItemClickEventHandler value2 = BarButtonItemInfo_ItemClick;
            BarButtonItem barButtonItemInfo = _BarButtonItemInfo;
            if (barButtonItemInfo != null)
            {
                barButtonItemInfo.ItemClick -= value2;
            }

            _BarButtonItemInfo = value;
            barButtonItemInfo = _BarButtonItemInfo;
            if (barButtonItemInfo != null)
            {
                barButtonItemInfo.ItemClick += value2;
            }
        }
    }

    internal virtual BarButtonItem BarButtonItemClose
    {
        get => _BarButtonItemClose;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            ItemClickEventHandler value2 = BarButtonItemClose_ItemClick;
            BarButtonItem barButtonItemClose = _BarButtonItemClose;
            if (barButtonItemClose != null)
            {
                barButtonItemClose.ItemClick -= value2;
            }

            _BarButtonItemClose = value;
            barButtonItemClose = _BarButtonItemClose;
            if (barButtonItemClose != null)
            {
                barButtonItemClose.ItemClick += value2;
            }
        }
    }

    internal virtual BarButtonItem BarButtonItemSupport
    {
        get => _BarButtonItemSupport;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set => _BarButtonItemSupport = value;
    }

    internal virtual BarButtonItem BarButtonItemShowMasterData
    {
        get => _BarButtonItemShowMasterData;

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            ItemClickEventHandler value2 = BarButtonItemShowMasterData_ItemClick;
            BarButtonItem barButtonItemShowMasterData = _BarButtonItemShowMasterData;
            if (barButtonItemShowMasterData != null)
            {
                barButtonItemShowMasterData.ItemClick -= value2;
            }

            _BarButtonItemShowMasterData = value;
            barButtonItemShowMasterData = _BarButtonItemShowMasterData;
            if (barButtonItemShowMasterData != null)
            {
                barButtonItemShowMasterData.ItemClick += value2;
            }
        }
    }
}
