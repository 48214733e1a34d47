namespace Elledex.Forms
{
    public partial class ViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarTrainer
        {
            get
            {
                return _colSeminarTrainer;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarTrainer = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarZugesagt
        {
            get
            {
                return _colSeminarZugesagt;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarZugesagt = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarZugesagtAm
        {
            get
            {
                return _colSeminarZugesagtAm;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarZugesagtAm = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarStornoBis
        {
            get
            {
                return _colSeminarStornoBis;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarStornoBis = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarTeilnehmerliste
        {
            get
            {
                return _colSeminarTeilnehmerliste;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarTeilnehmerliste = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarTeilgenommen
        {
            get
            {
                return _colSeminarTeilgenommen;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarTeilgenommen = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarRechnungFaellig
        {
            get
            {
                return _colSeminarRechnungFaellig;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarRechnungFaellig = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarRechnungsdatum
        {
            get
            {
                return _colSeminarRechnungsdatum;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarRechnungsdatum = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarBezahlt
        {
            get
            {
                return _colSeminarBezahlt;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarBezahlt = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarRechnungBezahltAm
        {
            get
            {
                return _colSeminarRechnungBezahltAm;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarRechnungBezahltAm = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIsConferenceMaster
        {
            get
            {
                return _colIsConferenceMaster;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colIsConferenceMaster = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemTeilnehmerliste
        {
            get
            {
                return _BarButtonItemTeilnehmerliste;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler value_1 = BarButtonItemTeilnehmerliste_ItemClick;
                var value_2 = _BarButtonItemTeilnehmerliste;
                if (value_2 is not null)
                {
                    ((DevExpress.XtraBars.BarItem)value_2).ItemClick -= value_1;
                }

                _BarButtonItemTeilnehmerliste = value;
                value_2 = _BarButtonItemTeilnehmerliste;
                if (value_2 is not null)
                {
                    ((DevExpress.XtraBars.BarItem)value_2).ItemClick += value_1;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemTeilgenommen
        {
            get
            {
                return _BarButtonItemTeilgenommen;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler value_1 = BarButtonItemTeilgenommen_ItemClick;
                var value_2 = _BarButtonItemTeilgenommen;
                if (value_2 is not null)
                {
                    ((DevExpress.XtraBars.BarItem)value_2).ItemClick -= value_1;
                }

                _BarButtonItemTeilgenommen = value;
                value_2 = _BarButtonItemTeilgenommen;
                if (value_2 is not null)
                {
                    ((DevExpress.XtraBars.BarItem)value_2).ItemClick += value_1;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarEditItem BarEditItemSeminarNr
        {
            get
            {
                return _BarEditItemSeminarNr;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _BarEditItemSeminarNr = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemTextEdit RepositoryItemTextEditSeminarNr
        {
            get
            {
                return _RepositoryItemTextEditSeminarNr;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                global::System.EventHandler value_1 = RepositoryItemTextEditSeminarNr_EditValueChanged;
                var value_2 = _RepositoryItemTextEditSeminarNr;
                if (value_2 is not null)
                {
                    ((DevExpress.XtraEditors.Repository.RepositoryItem)value_2).EditValueChanged -= value_1;
                }

                _RepositoryItemTextEditSeminarNr = value;
                value_2 = _RepositoryItemTextEditSeminarNr;
                if (value_2 is not null)
                {
                    ((DevExpress.XtraEditors.Repository.RepositoryItem)value_2).EditValueChanged += value_1;
                }
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupSeminar
        {
            get
            {
                return _RibbonPageGroupSeminar;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroupSeminar = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemZusage
        {
            get
            {
                return _BarButtonItemZusage;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler value_1 = BarButtonItemZusage_ItemClick;
                var value_2 = _BarButtonItemZusage;
                if (value_2 is not null)
                {
                    ((DevExpress.XtraBars.BarItem)value_2).ItemClick -= value_1;
                }

                _BarButtonItemZusage = value;
                value_2 = _BarButtonItemZusage;
                if (value_2 is not null)
                {
                    ((DevExpress.XtraBars.BarItem)value_2).ItemClick += value_1;
                }
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarDauer
        {
            get
            {
                return _colSeminarDauer;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarDauer = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarGebuehr
        {
            get
            {
                return _colSeminarGebuehr;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarGebuehr = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarKurzBeschr
        {
            get
            {
                return _colSeminarKurzBeschr;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarKurzBeschr = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarStornoGebuehr
        {
            get
            {
                return _colSeminarStornoGebuehr;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarStornoGebuehr = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarNotiz
        {
            get
            {
                return _colSeminarNotiz;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarNotiz = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit RepositoryItemCheckEdit1
        {
            get
            {
                return _RepositoryItemCheckEdit1;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemCheckEdit1 = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemTextEdit RepositoryItemTextEditCurrency
        {
            get
            {
                return _RepositoryItemTextEditCurrency;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemTextEditCurrency = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colFolderPath
        {
            get
            {
                return _colFolderPath;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colFolderPath = value;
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

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colOITaskID
        {
            get
            {
                return _colOITaskID;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colOITaskID = value;
            }
        }

        internal virtual global::System.Windows.Forms.ToolStripSeparator ToolStripSeparator2
        {
            get
            {
                return _ToolStripSeparator2;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ToolStripSeparator2 = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit RepositoryItemButtonEditBetreff
        {
            get
            {
                return _RepositoryItemButtonEditBetreff;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraEditors.Controls.ButtonPressedEventHandler value_1 = RepositoryItemButtonEdit_ButtonClick;
                global::System.EventHandler value_2 = RepositoryItemButtonEditBetreff_EditValueChanged;
                var value_3 = _RepositoryItemButtonEditBetreff;
                if (value_3 is not null)
                {
                    value_3.ButtonClick -= value_1;
                    ((DevExpress.XtraEditors.Repository.RepositoryItem)value_3).EditValueChanged -= value_2;
                }

                _RepositoryItemButtonEditBetreff = value;
                value_3 = _RepositoryItemButtonEditBetreff;
                if (value_3 is not null)
                {
                    value_3.ButtonClick += value_1;
                    ((DevExpress.XtraEditors.Repository.RepositoryItem)value_3).EditValueChanged += value_2;
                }
            }
        }

        internal virtual DevExpress.XtraNavBar.NavBarGroupControlContainer NavBarGroupControlContainer1
        {
            get
            {
                return _NavBarGroupControlContainer1;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _NavBarGroupControlContainer1 = value;
            }
        }

        internal virtual DevExpress.XtraNavBar.NavBarGroup NavBarGroupActions
        {
            get
            {
                return _NavBarGroupActions;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _NavBarGroupActions = value;
            }
        }

        internal virtual DevExpress.Xpo.UnitOfWork UnitOfWork1
        {
            get
            {
                return _UnitOfWork1;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _UnitOfWork1 = value;
            }
        }

        internal virtual DevExpress.Xpo.XPInstantFeedbackSource XpInstantFeedbackSourceTask
        {
            get
            {
                return _XpInstantFeedbackSourceTask;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                global::System.EventHandler<DevExpress.Xpo.ResolveSessionEventArgs> value_1 = XpInstantFeedbackSource_DismissSession;
                global::System.EventHandler<DevExpress.Xpo.ResolveSessionEventArgs> value_2 = XpInstantFeedbackSource_ResolveSession;
                var value_3 = _XpInstantFeedbackSourceTask;
                if (value_3 is not null)
                {
                    value_3.DismissSession -= value_1;
                    value_3.ResolveSession -= value_2;
                }

                _XpInstantFeedbackSourceTask = value;
                value_3 = _XpInstantFeedbackSourceTask;
                if (value_3 is not null)
                {
                    value_3.DismissSession += value_1;
                    value_3.ResolveSession += value_2;
                }
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colEntryID
        {
            get
            {
                return _colEntryID;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colEntryID = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colOid
        {
            get
            {
                return _colOid;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colOid = value;
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPage RibbonPageView
        {
            get
            {
                return _RibbonPageView;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageView = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarEditItem BarEditItemMarqueeSearch
        {
            get
            {
                return _BarEditItemMarqueeSearch;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _BarEditItemMarqueeSearch = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar RepositoryItemMarqueeProgressBarSearch
        {
            get
            {
                return _RepositoryItemMarqueeProgressBarSearch;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemMarqueeProgressBarSearch = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemFormatCondition
        {
            get
            {
                return _BarButtonItemFormatCondition;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler value_1 = BarButtonItemFormatCondition_ItemClick;
                var value_2 = _BarButtonItemFormatCondition;
                if (value_2 is not null)
                {
                    ((DevExpress.XtraBars.BarItem)value_2).ItemClick -= value_1;
                }

                _BarButtonItemFormatCondition = value;
                value_2 = _BarButtonItemFormatCondition;
                if (value_2 is not null)
                {
                    ((DevExpress.XtraBars.BarItem)value_2).ItemClick += value_1;
                }
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupViewSettings
        {
            get
            {
                return _RibbonPageGroupViewSettings;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroupViewSettings = value;
            }
        }

        internal virtual DevExpress.XtraEditors.LabelControl LabelControlSearchPathFilter
        {
            get
            {
                return _LabelControlSearchPathFilter;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _LabelControlSearchPathFilter = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colKeyword
        {
            get
            {
                return _colKeyword;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colKeyword = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colComment
        {
            get
            {
                return _colComment;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colComment = value;
            }
        }

        internal virtual DevExpress.XtraEditors.CheckEdit CheckEditSearchOnlyOIDocs
        {
            get
            {
                return _CheckEditSearchOnlyOIDocs;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                global::System.EventHandler value_1 = CheckEditSearchOnlyOIDocs_CheckedChanged;
                var value_2 = _CheckEditSearchOnlyOIDocs;
                if (value_2 is not null)
                {
                    value_2.CheckedChanged -= value_1;
                }

                _CheckEditSearchOnlyOIDocs = value;
                value_2 = _CheckEditSearchOnlyOIDocs;
                if (value_2 is not null)
                {
                    value_2.CheckedChanged += value_1;
                }
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn1
        {
            get
            {
                return _GridColumn1;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _GridColumn1 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSelection
        {
            get
            {
                return _colSelection;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSelection = value;
            }
        }

        internal virtual DevExpress.Xpo.XPCollection XpCollectionContacts
        {
            get
            {
                return _XpCollectionContacts;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _XpCollectionContacts = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarStaticItem BarStaticItemSelectionCount
        {
            get
            {
                return _BarStaticItemSelectionCount;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _BarStaticItemSelectionCount = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemSelectionClear
        {
            get
            {
                return _BarButtonItemSelectionClear;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler value_1 = BarButtonItemSelectionClear_ItemClick;
                var value_2 = _BarButtonItemSelectionClear;
                if (value_2 is not null)
                {
                    ((DevExpress.XtraBars.BarItem)value_2).ItemClick -= value_1;
                }

                _BarButtonItemSelectionClear = value;
                value_2 = _BarButtonItemSelectionClear;
                if (value_2 is not null)
                {
                    ((DevExpress.XtraBars.BarItem)value_2).ItemClick += value_1;
                }
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupSelection
        {
            get
            {
                return _RibbonPageGroupSelection;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroupSelection = value;
            }
        }

        internal virtual DevExpress.XtraBars.PopupMenu PopupMenuNewMail
        {
            get
            {
                return _PopupMenuNewMail;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _PopupMenuNewMail = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemNewMailBCC
        {
            get
            {
                return _BarButtonItemNewMailBCC;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler value_1 = BarButtonItemNewMailBCC_ItemClick;
                var value_2 = _BarButtonItemNewMailBCC;
                if (value_2 is not null)
                {
                    ((DevExpress.XtraBars.BarItem)value_2).ItemClick -= value_1;
                }

                _BarButtonItemNewMailBCC = value;
                value_2 = _BarButtonItemNewMailBCC;
                if (value_2 is not null)
                {
                    ((DevExpress.XtraBars.BarItem)value_2).ItemClick += value_1;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemNewMaiCC
        {
            get
            {
                return _BarButtonItemNewMaiCC;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler value_1 = BarButtonItemNewMaiCC_ItemClick;
                var value_2 = _BarButtonItemNewMaiCC;
                if (value_2 is not null)
                {
                    ((DevExpress.XtraBars.BarItem)value_2).ItemClick -= value_1;
                }

                _BarButtonItemNewMaiCC = value;
                value_2 = _BarButtonItemNewMaiCC;
                if (value_2 is not null)
                {
                    ((DevExpress.XtraBars.BarItem)value_2).ItemClick += value_1;
                }
            }
        }
    }
}
