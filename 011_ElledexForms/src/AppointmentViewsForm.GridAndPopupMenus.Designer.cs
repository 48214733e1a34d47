using System;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraGrid.Views.Grid;

namespace Elledex.Forms
{
    public partial class AppointmentViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemComboBox RepositoryItemComboBoxReportSelection
        {
            get
            {
                return _RepositoryItemComboBoxReportSelection;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemComboBoxReportSelection = value;
            }
        }

        private DevExpress.XtraEditors.Repository.RepositoryItemComboBox _RepositoryItemComboBoxReportSelection;
        internal virtual DevExpress.XtraBars.PopupMenu PopupmenuSelectReport
        {
            get
            {
                return _PopupmenuSelectReport;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _PopupmenuSelectReport = value;
            }
        }

        private DevExpress.XtraBars.PopupMenu _PopupmenuSelectReport;
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem1
        {
            get
            {
                return _BarButtonItem1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItem1 = value;
            }
        }

        private DevExpress.XtraBars.BarButtonItem _BarButtonItem1;
        internal virtual DevExpress.XtraBars.PopupMenu PopupMenuActivityEntriesGridView
        {
            get
            {
                return _PopupMenuActivityEntriesGridView;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _PopupMenuActivityEntriesGridView = value;
            }
        }

        private DevExpress.XtraBars.PopupMenu _PopupMenuActivityEntriesGridView;
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemImportAppointments
        {
            get
            {
                return _BarButtonItemImportAppointments;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                ItemClickEventHandler handler = BarButtonItemImportAppointments_ItemClick;
                if (_BarButtonItemImportAppointments is not null)
                {
                    _BarButtonItemImportAppointments.ItemClick -= handler;
                }

                _BarButtonItemImportAppointments = value;
                if (_BarButtonItemImportAppointments is not null)
                {
                    _BarButtonItemImportAppointments.ItemClick += handler;
                }
            }
        }

        private DevExpress.XtraBars.BarButtonItem _BarButtonItemImportAppointments;
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemExportExcel
        {
            get
            {
                return _BarButtonItemExportExcel;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                ItemClickEventHandler handler = BarButtonItemExportExcel_ItemClick;
                if (_BarButtonItemExportExcel is not null)
                {
                    _BarButtonItemExportExcel.ItemClick -= handler;
                }

                _BarButtonItemExportExcel = value;
                if (_BarButtonItemExportExcel is not null)
                {
                    _BarButtonItemExportExcel.ItemClick += handler;
                }
            }
        }

        private DevExpress.XtraBars.BarButtonItem _BarButtonItemExportExcel;
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemProcessStartExport
        {
            get
            {
                return _BarButtonItemProcessStartExport;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                ItemClickEventHandler handler = BarButtonItemProcessStartExport_ItemClick;
                if (_BarButtonItemProcessStartExport is not null)
                {
                    _BarButtonItemProcessStartExport.ItemClick -= handler;
                }

                _BarButtonItemProcessStartExport = value;
                if (_BarButtonItemProcessStartExport is not null)
                {
                    _BarButtonItemProcessStartExport.ItemClick += handler;
                }
            }
        }

        private DevExpress.XtraBars.BarButtonItem _BarButtonItemProcessStartExport;
        internal virtual DevExpress.XtraGrid.GridControl GridControlAppointment
        {
            get
            {
                return _GridControlAppointment;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _GridControlAppointment = value;
            }
        }

        private DevExpress.XtraGrid.GridControl _GridControlAppointment;
        internal virtual DevExpress.XtraGrid.Views.Grid.GridView GridViewTermine
        {
            get
            {
                return _GridViewTermine;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler dataSourceChanged = ActivityEntriesGridView_DataSourceChanged;
                KeyEventHandler keyDown = GridViewTermine_KeyDown1;
                EventHandler click = GridViewTermine_Click;
                EventHandler topRowChanged = GridViewTermine_TopRowChanged;
                PopupMenuShowingEventHandler popupMenuShowing = GridViewTermine_PopupMenuShowing;
                EventHandler rowCountChanged = dwn;
                EventHandler doubleClick = GridViewTermine_DoubleClick;
                KeyEventHandler keyDown1 = GridViewTermine_KeyDown;
                EventHandler showCustomizationForm = gridView1_ShowCustomizationForm;
                if (_GridViewTermine is not null)
                {
                    _GridViewTermine.DataSourceChanged -= dataSourceChanged;
                    _GridViewTermine.KeyDown -= keyDown;
                    _GridViewTermine.Click -= click;
                    _GridViewTermine.TopRowChanged -= topRowChanged;
                    _GridViewTermine.PopupMenuShowing -= popupMenuShowing;
                    _GridViewTermine.RowCountChanged -= rowCountChanged;
                    _GridViewTermine.DoubleClick -= doubleClick;
                    _GridViewTermine.KeyDown -= keyDown1;
                    _GridViewTermine.ShowCustomizationForm -= showCustomizationForm;
                }

                _GridViewTermine = value;
                if (_GridViewTermine is not null)
                {
                    _GridViewTermine.DataSourceChanged += dataSourceChanged;
                    _GridViewTermine.KeyDown += keyDown;
                    _GridViewTermine.Click += click;
                    _GridViewTermine.TopRowChanged += topRowChanged;
                    _GridViewTermine.PopupMenuShowing += popupMenuShowing;
                    _GridViewTermine.RowCountChanged += rowCountChanged;
                    _GridViewTermine.DoubleClick += doubleClick;
                    _GridViewTermine.KeyDown += keyDown1;
                    _GridViewTermine.ShowCustomizationForm += showCustomizationForm;
                }
            }
        }

        private DevExpress.XtraGrid.Views.Grid.GridView _GridViewTermine;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colEntryID
        {
            get
            {
                return _colEntryID;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colEntryID = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colEntryID;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSubject
        {
            get
            {
                return _colSubject;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colSubject = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colSubject;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colCompanyName
        {
            get
            {
                return _colCompanyName;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colCompanyName = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colCompanyName;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDepartment
        {
            get
            {
                return _colDepartment;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colDepartment = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colDepartment;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colOfficeLocation
        {
            get
            {
                return _colOfficeLocation;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colOfficeLocation = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colOfficeLocation;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colLocation
        {
            get
            {
                return _colLocation;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colLocation = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colLocation;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colStart
        {
            get
            {
                return _colStart;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colStart = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colStart;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colEnd
        {
            get
            {
                return _colEnd;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colEnd = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colEnd;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDuration
        {
            get
            {
                return _colDuration;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colDuration = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colDuration;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colTerminDifferenz
        {
            get
            {
                return _colTerminDifferenz;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colTerminDifferenz = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colTerminDifferenz;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colTerminAbrechnungsStatus
        {
            get
            {
                return _colTerminAbrechnungsStatus;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colTerminAbrechnungsStatus = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colTerminAbrechnungsStatus;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colTerminIntern
        {
            get
            {
                return _colTerminIntern;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colTerminIntern = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colTerminIntern;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colTerminFahrzeit
        {
            get
            {
                return _colTerminFahrzeit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colTerminFahrzeit = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colTerminFahrzeit;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colTerminKm
        {
            get
            {
                return _colTerminKm;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colTerminKm = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colTerminKm;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colTerminKostenh
        {
            get
            {
                return _colTerminKostenh;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colTerminKostenh = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colTerminKostenh;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colTerminKostenKm
        {
            get
            {
                return _colTerminKostenKm;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colTerminKostenKm = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colTerminKostenKm;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colTerminRabatt
        {
            get
            {
                return _colTerminRabatt;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colTerminRabatt = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colTerminRabatt;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colTerminTaetigkeit
        {
            get
            {
                return _colTerminTaetigkeit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colTerminTaetigkeit = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colTerminTaetigkeit;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colTerminKostensatz
        {
            get
            {
                return _colTerminKostensatz;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colTerminKostensatz = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colTerminKostensatz;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colTerminKostensatzIntern
        {
            get
            {
                return _colTerminKostensatzIntern;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colTerminKostensatzIntern = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colTerminKostensatzIntern;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colTerminKostensatzMA
        {
            get
            {
                return _colTerminKostensatzMA;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colTerminKostensatzMA = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colTerminKostensatzMA;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colVorgangZustaendig
        {
            get
            {
                return _colVorgangZustaendig;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colVorgangZustaendig = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colVorgangZustaendig;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colVorgangBetreff
        {
            get
            {
                return _colVorgangBetreff;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colVorgangBetreff = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colVorgangBetreff;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSpesen
        {
            get
            {
                return _colSpesen;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colSpesen = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colSpesen;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSpesenTextKurz
        {
            get
            {
                return _colSpesenTextKurz;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colSpesenTextKurz = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colSpesenTextKurz;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colTerminText
        {
            get
            {
                return _colTerminText;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colTerminText = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colTerminText;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colFullName
        {
            get
            {
                return _colFullName;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colFullName = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colFullName;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colFirstName
        {
            get
            {
                return _colFirstName;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colFirstName = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colFirstName;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colLastName
        {
            get
            {
                return _colLastName;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colLastName = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colLastName;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIndex1
        {
            get
            {
                return _colIndex1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colIndex1 = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colIndex1;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIndex2
        {
            get
            {
                return _colIndex2;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colIndex2 = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colIndex2;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIndex3
        {
            get
            {
                return _colIndex3;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colIndex3 = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colIndex3;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIndex4
        {
            get
            {
                return _colIndex4;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colIndex4 = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colIndex4;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIndex5
        {
            get
            {
                return _colIndex5;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colIndex5 = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colIndex5;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIndex6
        {
            get
            {
                return _colIndex6;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colIndex6 = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colIndex6;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colTerminType
        {
            get
            {
                return _colTerminType;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colTerminType = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colTerminType;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colOITaskID
        {
            get
            {
                return _colOITaskID;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colOITaskID = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colOITaskID;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colOIAppointmentID
        {
            get
            {
                return _colOIAppointmentID;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colOIAppointmentID = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colOIAppointmentID;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colCategories
        {
            get
            {
                return _colCategories;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colCategories = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colCategories;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colBusyStatus
        {
            get
            {
                return _colBusyStatus;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colBusyStatus = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colBusyStatus;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colAllDayEvent
        {
            get
            {
                return _colAllDayEvent;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colAllDayEvent = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colAllDayEvent;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colLabel
        {
            get
            {
                return _colLabel;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colLabel = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colLabel;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colFolderPathName
        {
            get
            {
                return _colFolderPathName;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colFolderPathName = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colFolderPathName;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colMailingAddressCity
        {
            get
            {
                return _colMailingAddressCity;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colMailingAddressCity = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colMailingAddressCity;
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colOIContactID
        {
            get
            {
                return _colOIContactID;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colOIContactID = value;
            }
        }

        private DevExpress.XtraGrid.Columns.GridColumn _colOIContactID;
        internal virtual DevExpress.XtraBars.PopupMenu PopupMenuMarkDropdown
        {
            get
            {
                return _PopupMenuMarkDropdown;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _PopupMenuMarkDropdown = value;
            }
        }

        private DevExpress.XtraBars.PopupMenu _PopupMenuMarkDropdown;
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemMarkOffen
        {
            get
            {
                return _BarButtonItemMarkOffen;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                ItemClickEventHandler handler = BarButtonItemMark_ItemClick;
                if (_BarButtonItemMarkOffen is not null)
                {
                    _BarButtonItemMarkOffen.ItemClick -= handler;
                }

                _BarButtonItemMarkOffen = value;
                if (_BarButtonItemMarkOffen is not null)
                {
                    _BarButtonItemMarkOffen.ItemClick += handler;
                }
            }
        }

        private DevExpress.XtraBars.BarButtonItem _BarButtonItemMarkOffen;
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemMarkFreigegeben
        {
            get
            {
                return _BarButtonItemMarkFreigegeben;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                ItemClickEventHandler handler = BarButtonItemMark_ItemClick;
                if (_BarButtonItemMarkFreigegeben is not null)
                {
                    _BarButtonItemMarkFreigegeben.ItemClick -= handler;
                }

                _BarButtonItemMarkFreigegeben = value;
                if (_BarButtonItemMarkFreigegeben is not null)
                {
                    _BarButtonItemMarkFreigegeben.ItemClick += handler;
                }
            }
        }

        private DevExpress.XtraBars.BarButtonItem _BarButtonItemMarkFreigegeben;
    }
}
