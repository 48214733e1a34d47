using System.Runtime.CompilerServices;
using Elledex.Enums;
using Elledex.VisualStudioHelper;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Localization;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Docking;
using DevExpress.XtraBars.Docking2010;
using DevExpress.XtraBars.Docking2010.Views;
using DevExpress.XtraBars.Docking2010.Views.NoDocuments;
using DevExpress.XtraBars.Docking2010.Views.Tabbed;
using DevExpress.XtraBars.Ribbon;

namespace Elledex.Forms
{
    public partial class ViewsForm
        : RibbonForm
    {
        #region ' Komponenten-Setup '

        private BarButtonItem _BarButtonItemShowUserConfig;
        internal virtual BarButtonItem BarButtonItemShowUserConfig
        {
            get { return _BarButtonItemShowUserConfig; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_BarButtonItemShowUserConfig != null)
                    _BarButtonItemShowUserConfig.ItemClick -= BarButtonItemShowUserConfig_ItemClick;
                _BarButtonItemShowUserConfig = value;
                if (_BarButtonItemShowUserConfig != null)
                    _BarButtonItemShowUserConfig.ItemClick += BarButtonItemShowUserConfig_ItemClick;
            }
        }

        private BarButtonItem _BarButtonItemShowConfig;
        internal virtual BarButtonItem BarButtonItemShowConfig
        {
            get { return _BarButtonItemShowConfig; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_BarButtonItemShowConfig != null)
                    _BarButtonItemShowConfig.ItemClick -= BarButtonItemShowConfig_ItemClick;
                _BarButtonItemShowConfig = value;
                if (_BarButtonItemShowConfig != null)
                    _BarButtonItemShowConfig.ItemClick += BarButtonItemShowConfig_ItemClick;
            }
        }

        private BarButtonItem _BarButtonItemCheckUpdate;
        internal virtual BarButtonItem BarButtonItemCheckUpdate
        {
            get { return _BarButtonItemCheckUpdate; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_BarButtonItemCheckUpdate != null)
                    _BarButtonItemCheckUpdate.ItemClick -= BarButtonItemCheckUpdate_ItemClick;
                _BarButtonItemCheckUpdate = value;
                if (_BarButtonItemCheckUpdate != null)
                    _BarButtonItemCheckUpdate.ItemClick += BarButtonItemCheckUpdate_ItemClick;
            }
        }

        internal virtual PopupMenu PopupMenuOther { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
        internal virtual NewItemController NewTaskItemController { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
        internal virtual PopupMenuOutlookFolderConfig PopupMenuOutlookFolderConfigTasks { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
        internal virtual NewItemController NewContactItemController { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
        internal virtual PopupMenuOutlookFolderConfig PopupMenuOutlookFolderConfigContacts { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colVerteilerIntern { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        private BarButtonItem _BarButtonItemMultiDocument;
        internal virtual BarButtonItem BarButtonItemMultiDocument
        {
            get { return _BarButtonItemMultiDocument; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_BarButtonItemMultiDocument != null)
                    _BarButtonItemMultiDocument.ItemClick -= BarButtonItemMultiDocument_ItemClick;
                _BarButtonItemMultiDocument = value;
                if (_BarButtonItemMultiDocument != null)
                    _BarButtonItemMultiDocument.ItemClick += BarButtonItemMultiDocument_ItemClick;
            }
        }

        private BarButtonItem _BarButtonItemAppointment;
        internal virtual BarButtonItem BarButtonItemAppointment
        {
            get { return _BarButtonItemAppointment; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_BarButtonItemAppointment != null)
                    _BarButtonItemAppointment.ItemClick -= BarButtonItemAppointment_ItemClick;
                _BarButtonItemAppointment = value;
                if (_BarButtonItemAppointment != null)
                    _BarButtonItemAppointment.ItemClick += BarButtonItemAppointment_ItemClick;
            }
        }

        private BarButtonItem _BarButtonItemChangeActivities;
        internal virtual BarButtonItem BarButtonItemChangeActivities
        {
            get { return _BarButtonItemChangeActivities; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_BarButtonItemChangeActivities != null)
                    _BarButtonItemChangeActivities.ItemClick -= BarButtonItemChangeActivities_ItemClick;
                _BarButtonItemChangeActivities = value;
                if (_BarButtonItemChangeActivities != null)
                    _BarButtonItemChangeActivities.ItemClick += BarButtonItemChangeActivities_ItemClick;
            }
        }

        private BarButtonItem _BarButtonItemCleanUPContactIDs;
        internal virtual BarButtonItem BarButtonItemCleanUPContactIDs
        {
            get { return _BarButtonItemCleanUPContactIDs; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_BarButtonItemCleanUPContactIDs != null)
                    _BarButtonItemCleanUPContactIDs.ItemClick -= BarButtonItemCleanUPContactIDs_ItemClick;
                _BarButtonItemCleanUPContactIDs = value;
                if (_BarButtonItemCleanUPContactIDs != null)
                    _BarButtonItemCleanUPContactIDs.ItemClick += BarButtonItemCleanUPContactIDs_ItemClick;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIsUnderage { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colNickname { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDateCompleted { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colLastDateAppointment { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colLastDateDocument { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colLastDatePhoneCall { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
        internal virtual BarStaticItem BarStaticItemAdvancedSearch { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
        internal virtual DevExpress.Xpo.XPServerCollectionSource XpServerCollectionSourceTasks { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        private BarButtonItem _BarButtonItemShowMailMergeContacts;
        internal virtual BarButtonItem BarButtonItemShowMailMergeContacts
        {
            get { return _BarButtonItemShowMailMergeContacts; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_BarButtonItemShowMailMergeContacts != null)
                    _BarButtonItemShowMailMergeContacts.ItemClick -= BarButtonItemShowMailMergeContacts_ItemClick;
                _BarButtonItemShowMailMergeContacts = value;
                if (_BarButtonItemShowMailMergeContacts != null)
                    _BarButtonItemShowMailMergeContacts.ItemClick += BarButtonItemShowMailMergeContacts_ItemClick;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSelectedMailingAddress { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colMailMergeType { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        private BarButtonItem _BarButtonItemAddressbookSelectionApply;
        internal virtual BarButtonItem BarButtonItemAddressbookSelectionApply
        {
            get { return _BarButtonItemAddressbookSelectionApply; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_BarButtonItemAddressbookSelectionApply != null)
                    _BarButtonItemAddressbookSelectionApply.ItemClick -= BarButtonItemAddressbookSelectionApply_ItemClick;
                _BarButtonItemAddressbookSelectionApply = value;
                if (_BarButtonItemAddressbookSelectionApply != null)
                    _BarButtonItemAddressbookSelectionApply.ItemClick += BarButtonItemAddressbookSelectionApply_ItemClick;
            }
        }

        private BarButtonItem _BarButtonItemRefreshAndMDBRefresh;
        internal virtual BarButtonItem BarButtonItemRefreshAndMDBRefresh
        {
            get { return _BarButtonItemRefreshAndMDBRefresh; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_BarButtonItemRefreshAndMDBRefresh != null)
                    _BarButtonItemRefreshAndMDBRefresh.ItemClick -= BarButtonItemRefreshAndMDBRefresh_ItemClick;
                _BarButtonItemRefreshAndMDBRefresh = value;
                if (_BarButtonItemRefreshAndMDBRefresh != null)
                    _BarButtonItemRefreshAndMDBRefresh.ItemClick += BarButtonItemRefreshAndMDBRefresh_ItemClick;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colReferredBy { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
        internal virtual ContainerFixComponent ContainerFixComponent1 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
        internal virtual DevExpress.Utils.Behaviors.BehaviorManager BehaviorManager1 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
        internal virtual DocumentManager DocumentManager1 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
        internal virtual NoDocumentsView NoDocumentsView1 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
        internal virtual TabbedView TabbedView1 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        private DevExpress.XtraGrid.Views.Grid.GridView _GridViewAPI;
        internal virtual DevExpress.XtraGrid.Views.Grid.GridView GridViewAPI
        {
            get { return _GridViewAPI; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_GridViewAPI != null)
                {
                    _GridViewAPI.DoubleClick -= GridViewAPI_DoubleClick;
                    _GridViewAPI.RowCountChanged -= GridViewAPI_RowCountChanged;
                    _GridViewAPI.SelectionChanged -= GridViewSearch_SelectionChanged;
                    _GridViewAPI.FocusedRowChanged -= GridViewSearch_FocusedRowChanged;
                }
                _GridViewAPI = value;
                if (_GridViewAPI != null)
                {
                    _GridViewAPI.DoubleClick += GridViewAPI_DoubleClick;
                    _GridViewAPI.RowCountChanged += GridViewAPI_RowCountChanged;
                    _GridViewAPI.SelectionChanged += GridViewSearch_SelectionChanged;
                    _GridViewAPI.FocusedRowChanged += GridViewSearch_FocusedRowChanged;
                }
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumnAPIViewExtensionIcon { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
        internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumnAPIViewExtension { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
        internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumnAPIViewFileName { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
        internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumnAPIViewFolderName { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
        internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumnAPIViewDateCreated { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
        internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumnAPIViewDateModified { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
        internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumnAPIViewFilePath { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        private DevExpress.XtraEditors.CheckEdit _CheckEditSearchFulltext;
        internal virtual DevExpress.XtraEditors.CheckEdit CheckEditSearchFulltext
        {
            get { return _CheckEditSearchFulltext; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_CheckEditSearchFulltext != null)
                    _CheckEditSearchFulltext.CheckedChanged -= CheckEditSearchFulltext_CheckedChanged;
                _CheckEditSearchFulltext = value;
                if (_CheckEditSearchFulltext != null)
                    _CheckEditSearchFulltext.CheckedChanged += CheckEditSearchFulltext_CheckedChanged;
            }
        }

        private DevExpress.XtraEditors.CheckEdit _CheckEditSearchAdditionalProterties;
        internal virtual DevExpress.XtraEditors.CheckEdit CheckEditSearchAdditionalProterties
        {
            get { return _CheckEditSearchAdditionalProterties; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_CheckEditSearchAdditionalProterties != null)
                    _CheckEditSearchAdditionalProterties.CheckedChanged -= CheckEditSearchAdditionalProterties_CheckedChanged;
                _CheckEditSearchAdditionalProterties = value;
                if (_CheckEditSearchAdditionalProterties != null)
                    _CheckEditSearchAdditionalProterties.CheckedChanged += CheckEditSearchAdditionalProterties_CheckedChanged;
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _ToolStripMenuItemOrdnerÖffnen;
        internal virtual System.Windows.Forms.ToolStripMenuItem ToolStripMenuItemOrdnerÖffnen
        {
            get { return _ToolStripMenuItemOrdnerÖffnen; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_ToolStripMenuItemOrdnerÖffnen != null)
                    _ToolStripMenuItemOrdnerÖffnen.Click -= ToolStripMenuItemOrdnerÖffnen_Click;
                _ToolStripMenuItemOrdnerÖffnen = value;
                if (_ToolStripMenuItemOrdnerÖffnen != null)
                    _ToolStripMenuItemOrdnerÖffnen.Click += ToolStripMenuItemOrdnerÖffnen_Click;
            }
        }

        internal virtual System.Windows.Forms.ToolStripSeparator ToolStripSeparator1 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
        internal virtual TaskViewControl TaskViewFolge { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
        internal virtual TaskViewControl TaskViewAp { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
        internal virtual TaskViewControl TaskViewCompany { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDeadline { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        private System.Windows.Forms.ToolStripMenuItem _ToolStripMenuItemOpenWithAPI;
        internal virtual System.Windows.Forms.ToolStripMenuItem ToolStripMenuItemOpenWithAPI
        {
            get { return _ToolStripMenuItemOpenWithAPI; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_ToolStripMenuItemOpenWithAPI != null)
                    _ToolStripMenuItemOpenWithAPI.Click -= ToolStripMenuItemOpeninWindreamDocview_Click;
                _ToolStripMenuItemOpenWithAPI = value;
                if (_ToolStripMenuItemOpenWithAPI != null)
                    _ToolStripMenuItemOpenWithAPI.Click += ToolStripMenuItemOpeninWindreamDocview_Click;
            }
        }

        #endregion ' Komponenten-Setup '
    }
}
