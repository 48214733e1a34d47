#pragma warning disable CS1591

namespace Elledex.Forms
{
    public partial class AppointmentViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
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
                DevExpress.XtraBars.Ribbon.CommandLayoutChangedEventHandler handler = new DevExpress.XtraBars.Ribbon.CommandLayoutChangedEventHandler(RibbonControl_CommandLayoutChanged);
                if (_RibbonControl != null)
                {
                    _RibbonControl.CommandLayoutChanged -= handler;
                }

                _RibbonControl = value;
                if (_RibbonControl != null)
                {
                    _RibbonControl.CommandLayoutChanged += handler;
                }
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPage RibbonPageReport
        {
            get
            {
                return _RibbonPageReport;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageReport = value;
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

        internal virtual DevExpress.XtraBars.BarEditItem BarEditItemStart
        {
            get
            {
                return _BarEditItemStart;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = new System.EventHandler(BarEditItemStart_EditValueChanged);
                if (_BarEditItemStart != null)
                {
                    _BarEditItemStart.EditValueChanged -= handler;
                }

                _BarEditItemStart = value;
                if (_BarEditItemStart != null)
                {
                    _BarEditItemStart.EditValueChanged += handler;
                }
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

        internal virtual DevExpress.XtraBars.BarEditItem BarEditItemEnd
        {
            get
            {
                return _BarEditItemEnd;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = new System.EventHandler(BarEditItemEnd_EditValueChanged);
                if (_BarEditItemEnd != null)
                {
                    _BarEditItemEnd.EditValueChanged -= handler;
                }

                _BarEditItemEnd = value;
                if (_BarEditItemEnd != null)
                {
                    _BarEditItemEnd.EditValueChanged += handler;
                }
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemDateEdit RepositoryItemDateEdit2
        {
            get
            {
                return _RepositoryItemDateEdit2;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemDateEdit2 = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemResetDateFilter
        {
            get
            {
                return _BarButtonItemResetDateFilter;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler handler = new DevExpress.XtraBars.ItemClickEventHandler(BarButtonItemResetDateFilter_ItemClick);
                if (_BarButtonItemResetDateFilter != null)
                {
                    _BarButtonItemResetDateFilter.ItemClick -= handler;
                }

                _BarButtonItemResetDateFilter = value;
                if (_BarButtonItemResetDateFilter != null)
                {
                    _BarButtonItemResetDateFilter.ItemClick += handler;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemFilterDateLast4Weeks
        {
            get
            {
                return _BarButtonItemFilterDateLast4Weeks;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler handler = new DevExpress.XtraBars.ItemClickEventHandler(BarButtonItemFilterDateLast4Weeks_ItemClick);
                if (_BarButtonItemFilterDateLast4Weeks != null)
                {
                    _BarButtonItemFilterDateLast4Weeks.ItemClick -= handler;
                }

                _BarButtonItemFilterDateLast4Weeks = value;
                if (_BarButtonItemFilterDateLast4Weeks != null)
                {
                    _BarButtonItemFilterDateLast4Weeks.ItemClick += handler;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemFilterDateThisMonth
        {
            get
            {
                return _BarButtonItemFilterDateThisMonth;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler handler = new DevExpress.XtraBars.ItemClickEventHandler(BarButtonItemFilterDateThisMonth_ItemClick);
                if (_BarButtonItemFilterDateThisMonth != null)
                {
                    _BarButtonItemFilterDateThisMonth.ItemClick -= handler;
                }

                _BarButtonItemFilterDateThisMonth = value;
                if (_BarButtonItemFilterDateThisMonth != null)
                {
                    _BarButtonItemFilterDateThisMonth.ItemClick += handler;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemDateFilter
        {
            get
            {
                return _BarButtonItemDateFilter;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItemDateFilter = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarEditItem BarEditItemFilterIndex
        {
            get
            {
                return _BarEditItemFilterIndex;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _BarEditItemFilterIndex = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit RepositoryItemCheckedComboBoxEdit1
        {
            get
            {
                return _RepositoryItemCheckedComboBoxEdit1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemCheckedComboBoxEdit1 = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemRefresh
        {
            get
            {
                return _BarButtonItemRefresh;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler handler = new DevExpress.XtraBars.ItemClickEventHandler(BarButtonItemRefresh_ItemClick);
                if (_BarButtonItemRefresh != null)
                {
                    _BarButtonItemRefresh.ItemClick -= handler;
                }

                _BarButtonItemRefresh = value;
                if (_BarButtonItemRefresh != null)
                {
                    _BarButtonItemRefresh.ItemClick += handler;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemAuswertung
        {
            get
            {
                return _BarButtonItemAuswertung;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItemAuswertung = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemMarkBezahlt
        {
            get
            {
                return _BarButtonItemMarkBezahlt;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler handler = new DevExpress.XtraBars.ItemClickEventHandler(BarButtonItemMark_ItemClick);
                if (_BarButtonItemMarkBezahlt != null)
                {
                    _BarButtonItemMarkBezahlt.ItemClick -= handler;
                }

                _BarButtonItemMarkBezahlt = value;
                if (_BarButtonItemMarkBezahlt != null)
                {
                    _BarButtonItemMarkBezahlt.ItemClick += handler;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemMarkAbgerechnetDropDown
        {
            get
            {
                return _BarButtonItemMarkAbgerechnetDropDown;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler handler = new DevExpress.XtraBars.ItemClickEventHandler(BarButtonItemMark_ItemClick);
                if (_BarButtonItemMarkAbgerechnetDropDown != null)
                {
                    _BarButtonItemMarkAbgerechnetDropDown.ItemClick -= handler;
                }

                _BarButtonItemMarkAbgerechnetDropDown = value;
                if (_BarButtonItemMarkAbgerechnetDropDown != null)
                {
                    _BarButtonItemMarkAbgerechnetDropDown.ItemClick += handler;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarStaticItem BarStaticItem1
        {
            get
            {
                return _BarStaticItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _BarStaticItem1 = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemResetAllFilter
        {
            get
            {
                return _BarButtonItemResetAllFilter;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler handler = new DevExpress.XtraBars.ItemClickEventHandler(BarButtonItemResetAllFilter_ItemClick);
                if (_BarButtonItemResetAllFilter != null)
                {
                    _BarButtonItemResetAllFilter.ItemClick -= handler;
                }

                _BarButtonItemResetAllFilter = value;
                if (_BarButtonItemResetAllFilter != null)
                {
                    _BarButtonItemResetAllFilter.ItemClick += handler;
                }
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupAuswertung
        {
            get
            {
                return _RibbonPageGroupAuswertung;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroupAuswertung = value;
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupZeitraum
        {
            get
            {
                return _RibbonPageGroupZeitraum;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroupZeitraum = value;
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupReload
        {
            get
            {
                return _RibbonPageGroupReload;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroupReload = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup RepositoryItemRadioGroup1
        {
            get
            {
                return _RepositoryItemRadioGroup1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemRadioGroup1 = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarEditItem BarEditItemMarquee
        {
            get
            {
                return _BarEditItemMarquee;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _BarEditItemMarquee = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar RepositoryItemMarqueeProgressBar1
        {
            get
            {
                return _RepositoryItemMarqueeProgressBar1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemMarqueeProgressBar1 = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemFilterDateLastMonth
        {
            get
            {
                return _BarButtonItemFilterDateLastMonth;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler handler = new DevExpress.XtraBars.ItemClickEventHandler(BarButtonItemFilterDateLastMonth_ItemClick);
                if (_BarButtonItemFilterDateLastMonth != null)
                {
                    _BarButtonItemFilterDateLastMonth.ItemClick -= handler;
                }

                _BarButtonItemFilterDateLastMonth = value;
                if (_BarButtonItemFilterDateLastMonth != null)
                {
                    _BarButtonItemFilterDateLastMonth.ItemClick += handler;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemFilterDateLastQuartal
        {
            get
            {
                return _BarButtonItemFilterDateLastQuartal;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler handler = new DevExpress.XtraBars.ItemClickEventHandler(BarButtonItemFilterDateLastQuartal_ItemClick);
                if (_BarButtonItemFilterDateLastQuartal != null)
                {
                    _BarButtonItemFilterDateLastQuartal.ItemClick -= handler;
                }

                _BarButtonItemFilterDateLastQuartal = value;
                if (_BarButtonItemFilterDateLastQuartal != null)
                {
                    _BarButtonItemFilterDateLastQuartal.ItemClick += handler;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemFilterDateCurrentQuartal
        {
            get
            {
                return _BarButtonItemFilterDateCurrentQuartal;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler handler = new DevExpress.XtraBars.ItemClickEventHandler(BarButtonItemFilterDateCurrentQuartal_ItemClick);
                if (_BarButtonItemFilterDateCurrentQuartal != null)
                {
                    _BarButtonItemFilterDateCurrentQuartal.ItemClick -= handler;
                }

                _BarButtonItemFilterDateCurrentQuartal = value;
                if (_BarButtonItemFilterDateCurrentQuartal != null)
                {
                    _BarButtonItemFilterDateCurrentQuartal.ItemClick += handler;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemFilterDateLastYear
        {
            get
            {
                return _BarButtonItemFilterDateLastYear;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler handler = new DevExpress.XtraBars.ItemClickEventHandler(BarButtonItemFilterDateLastYear_ItemClick);
                if (_BarButtonItemFilterDateLastYear != null)
                {
                    _BarButtonItemFilterDateLastYear.ItemClick -= handler;
                }

                _BarButtonItemFilterDateLastYear = value;
                if (_BarButtonItemFilterDateLastYear != null)
                {
                    _BarButtonItemFilterDateLastYear.ItemClick += handler;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemFilterDateCurrentYear
        {
            get
            {
                return _BarButtonItemFilterDateCurrentYear;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler handler = new DevExpress.XtraBars.ItemClickEventHandler(BarButtonItemFilterDateCurrentYear_ItemClick);
                if (_BarButtonItemFilterDateCurrentYear != null)
                {
                    _BarButtonItemFilterDateCurrentYear.ItemClick -= handler;
                }

                _BarButtonItemFilterDateCurrentYear = value;
                if (_BarButtonItemFilterDateCurrentYear != null)
                {
                    _BarButtonItemFilterDateCurrentYear.ItemClick += handler;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemTA
        {
            get
            {
                return _BarButtonItemTA;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler handler = new DevExpress.XtraBars.ItemClickEventHandler(BarButtonItemTA_ItemClick);
                if (_BarButtonItemTA != null)
                {
                    _BarButtonItemTA.ItemClick -= handler;
                }

                _BarButtonItemTA = value;
                if (_BarButtonItemTA != null)
                {
                    _BarButtonItemTA.ItemClick += handler;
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

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemZN
        {
            get
            {
                return _BarButtonItemZN;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler handler = new DevExpress.XtraBars.ItemClickEventHandler(BarButtonItemZN_ItemClick);
                if (_BarButtonItemZN != null)
                {
                    _BarButtonItemZN.ItemClick -= handler;
                }

                _BarButtonItemZN = value;
                if (_BarButtonItemZN != null)
                {
                    _BarButtonItemZN.ItemClick += handler;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemTAZN
        {
            get
            {
                return _BarButtonItemTAZN;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler handler = new DevExpress.XtraBars.ItemClickEventHandler(BarButtonItemTAZN_ItemClick);
                if (_BarButtonItemTAZN != null)
                {
                    _BarButtonItemTAZN.ItemClick -= handler;
                }

                _BarButtonItemTAZN = value;
                if (_BarButtonItemTAZN != null)
                {
                    _BarButtonItemTAZN.ItemClick += handler;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemAll
        {
            get
            {
                return _BarButtonItemAll;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler handler = new DevExpress.XtraBars.ItemClickEventHandler(BarButtonItemAll_ItemClick);
                if (_BarButtonItemAll != null)
                {
                    _BarButtonItemAll.ItemClick -= handler;
                }

                _BarButtonItemAll = value;
                if (_BarButtonItemAll != null)
                {
                    _BarButtonItemAll.ItemClick += handler;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarStaticItem BarStaticItemsCount
        {
            get
            {
                return _BarStaticItemsCount;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _BarStaticItemsCount = value;
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.ApplicationMenu ApplicationMenu1
        {
            get
            {
                return _ApplicationMenu1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ApplicationMenu1 = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemComboBox RepositoryItemComboBoxAddReport
        {
            get
            {
                return _RepositoryItemComboBoxAddReport;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemComboBoxAddReport = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit RepositoryItemCheckedComboBoxEditSelectReport
        {
            get
            {
                return _RepositoryItemCheckedComboBoxEditSelectReport;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemCheckedComboBoxEditSelectReport = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemComboBox RepositoryItemComboBoxOpenDesigner
        {
            get
            {
                return _RepositoryItemComboBoxOpenDesigner;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemComboBoxOpenDesigner = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemOpenReport
        {
            get
            {
                return _BarButtonItemOpenReport;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler handler = new DevExpress.XtraBars.ItemClickEventHandler(OpenReport);
                if (_BarButtonItemOpenReport != null)
                {
                    _BarButtonItemOpenReport.ItemClick -= handler;
                }

                _BarButtonItemOpenReport = value;
                if (_BarButtonItemOpenReport != null)
                {
                    _BarButtonItemOpenReport.ItemClick += handler;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemOpenDesigner
        {
            get
            {
                return _BarButtonItemOpenDesigner;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler handler = new DevExpress.XtraBars.ItemClickEventHandler(OpenDesigner);
                if (_BarButtonItemOpenDesigner != null)
                {
                    _BarButtonItemOpenDesigner.ItemClick -= handler;
                }

                _BarButtonItemOpenDesigner = value;
                if (_BarButtonItemOpenDesigner != null)
                {
                    _BarButtonItemOpenDesigner.ItemClick += handler;
                }
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit RepositoryItemSpinEditReportSelection
        {
            get
            {
                return _RepositoryItemSpinEditReportSelection;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemSpinEditReportSelection = value;
            }
        }
    }
}

#pragma warning restore CS1591
