namespace Elledex.Forms
{
    public partial class ElledexRecorderForm : DevExpress.XtraBars.Ribbon.RibbonForm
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
                if (_RibbonControl is not null)
                {
                    _RibbonControl.PreviewKeyDown -= RibbonControl_PreviewKeyDown;
                }

                _RibbonControl = value;
                if (_RibbonControl is not null)
                {
                    _RibbonControl.PreviewKeyDown += RibbonControl_PreviewKeyDown;
                }
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPage RibbonPageRecord
        {
            get
            {
                return _RibbonPageRecord;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageRecord = value;
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupAction
        {
            get
            {
                return _RibbonPageGroupAction;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroupAction = value;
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

        internal virtual AxWMPLib.AxWindowsMediaPlayer AxWindowsMediaPlayer1
        {
            get
            {
                return _AxWindowsMediaPlayer1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_AxWindowsMediaPlayer1 is not null)
                {
                    _AxWindowsMediaPlayer1.KeyDownEvent -= AxWindowsMediaPlayer1_KeyDownEvent;
                    _AxWindowsMediaPlayer1.LostFocus -= AxWindowsMediaPlayer1_GotFocus;
                }

                _AxWindowsMediaPlayer1 = value;
                if (_AxWindowsMediaPlayer1 is not null)
                {
                    _AxWindowsMediaPlayer1.KeyDownEvent += AxWindowsMediaPlayer1_KeyDownEvent;
                    _AxWindowsMediaPlayer1.LostFocus += AxWindowsMediaPlayer1_GotFocus;
                }
            }
        }

        internal virtual DevExpress.XtraEditors.LabelControl LabelControlCurrentTime
        {
            get
            {
                return _LabelControlCurrentTime;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _LabelControlCurrentTime = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemSaveAndClose
        {
            get
            {
                return _BarButtonItemSaveAndClose;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_BarButtonItemSaveAndClose is not null)
                {
                    _BarButtonItemSaveAndClose.ItemClick -= BarButtonItemSaveAndClose_ItemClick;
                }

                _BarButtonItemSaveAndClose = value;
                if (_BarButtonItemSaveAndClose is not null)
                {
                    _BarButtonItemSaveAndClose.ItemClick += BarButtonItemSaveAndClose_ItemClick;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemChangeRecStatus
        {
            get
            {
                return _BarButtonItemChangeRecStatus;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_BarButtonItemChangeRecStatus is not null)
                {
                    _BarButtonItemChangeRecStatus.ItemClick -= BarButtonItemChangeRecStatus_Click;
                }

                _BarButtonItemChangeRecStatus = value;
                if (_BarButtonItemChangeRecStatus is not null)
                {
                    _BarButtonItemChangeRecStatus.ItemClick += BarButtonItemChangeRecStatus_Click;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemActivatePhilipsConfig
        {
            get
            {
                return _BarButtonItemActivatePhilipsConfig;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_BarButtonItemActivatePhilipsConfig is not null)
                {
                    _BarButtonItemActivatePhilipsConfig.ItemClick -= BarButtonItemActivatePhilipsConfig_ItemClick;
                }

                _BarButtonItemActivatePhilipsConfig = value;
                if (_BarButtonItemActivatePhilipsConfig is not null)
                {
                    _BarButtonItemActivatePhilipsConfig.ItemClick += BarButtonItemActivatePhilipsConfig_ItemClick;
                }
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPage RibbonPageConfig
        {
            get
            {
                return _RibbonPageConfig;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageConfig = value;
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupPhilips
        {
            get
            {
                return _RibbonPageGroupPhilips;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroupPhilips = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemComboBox RepositoryItemComboBoxHotKey
        {
            get
            {
                return _RepositoryItemComboBoxHotKey;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemComboBoxHotKey = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarEditItem BarEditItemModKey
        {
            get
            {
                return _BarEditItemModKey;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_BarEditItemModKey is not null)
                {
                    _BarEditItemModKey.EditValueChanged -= BarEditItemModKey_EditValueChanged;
                }

                _BarEditItemModKey = value;
                if (_BarEditItemModKey is not null)
                {
                    _BarEditItemModKey.EditValueChanged += BarEditItemModKey_EditValueChanged;
                }
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemComboBox RepositoryItemComboBoxModKey
        {
            get
            {
                return _RepositoryItemComboBoxModKey;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemComboBoxModKey = value;
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupGlobleHotkey
        {
            get
            {
                return _RibbonPageGroupGlobleHotkey;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroupGlobleHotkey = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemTextEdit RepositoryItemTextEditSkipTime
        {
            get
            {
                return _RepositoryItemTextEditSkipTime;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemTextEditSkipTime = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarStaticItem BarStaticItemPlayState
        {
            get
            {
                return _BarStaticItemPlayState;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _BarStaticItemPlayState = value;
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupStatus
        {
            get
            {
                return _RibbonPageGroupStatus;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroupStatus = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarEditItem BarEditItemProgressBarRec
        {
            get
            {
                return _BarEditItemProgressBarRec;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _BarEditItemProgressBarRec = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemProgressBar RepositoryItemProgressBar1
        {
            get
            {
                return _RepositoryItemProgressBar1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemProgressBar1 = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarStaticItem BarStaticItemText
        {
            get
            {
                return _BarStaticItemText;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _BarStaticItemText = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarEditItem BarEditItemSkipTime
        {
            get
            {
                return _BarEditItemSkipTime;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_BarEditItemSkipTime is not null)
                {
                    _BarEditItemSkipTime.EditValueChanged -= BarEditItemSkipTime_EditValueChanged;
                }

                _BarEditItemSkipTime = value;
                if (_BarEditItemSkipTime is not null)
                {
                    _BarEditItemSkipTime.EditValueChanged += BarEditItemSkipTime_EditValueChanged;
                }
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemComboBox RepositoryItemComboBoxSkipTime
        {
            get
            {
                return _RepositoryItemComboBoxSkipTime;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemComboBoxSkipTime = value;
            }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupRecorderSettings
        {
            get
            {
                return _RibbonPageGroupRecorderSettings;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroupRecorderSettings = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemTrackBar RepositoryItemTrackBar1
        {
            get
            {
                return _RepositoryItemTrackBar1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemTrackBar1 = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem xxxBarButtonItemModusAnfügen
        {
            get
            {
                return _xxxBarButtonItemModusAnfügen;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _xxxBarButtonItemModusAnfügen = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemActivateSonyFS85USB
        {
            get
            {
                return _BarButtonItemActivateSonyFS85USB;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_BarButtonItemActivateSonyFS85USB is not null)
                {
                    _BarButtonItemActivateSonyFS85USB.ItemClick -= BarButtonItemActivateSonyFS85USB_ItemClick;
                }

                _BarButtonItemActivateSonyFS85USB = value;
                if (_BarButtonItemActivateSonyFS85USB is not null)
                {
                    _BarButtonItemActivateSonyFS85USB.ItemClick += BarButtonItemActivateSonyFS85USB_ItemClick;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem xxxBarButtonItemModusEinfügen
        {
            get
            {
                return _xxxBarButtonItemModusEinfügen;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _xxxBarButtonItemModusEinfügen = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem1
        {
            get
            {
                return _BarButtonItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItem1 = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem2
        {
            get
            {
                return _BarButtonItem2;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItem2 = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem xxxxBarButtonItemModusUEberschreiben
        {
            get
            {
                return _xxxxBarButtonItemModusUEberschreiben;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _xxxxBarButtonItemModusUEberschreiben = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarEditItem BarEditItemHotKey
        {
            get
            {
                return _BarEditItemHotKey;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_BarEditItemHotKey is not null)
                {
                    _BarEditItemHotKey.EditValueChanged -= BarEditItemHotKey_EditValueChanged;
                }

                _BarEditItemHotKey = value;
                if (_BarEditItemHotKey is not null)
                {
                    _BarEditItemHotKey.EditValueChanged += BarEditItemHotKey_EditValueChanged;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarEditItem BarEditItem1
        {
            get
            {
                return _BarEditItem1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _BarEditItem1 = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit RepositoryItemButtonEdit1
        {
            get
            {
                return _RepositoryItemButtonEdit1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemButtonEdit1 = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarCheckItem xxxBarButtonItemModusUeberschreiben
        {
            get
            {
                return _xxxBarButtonItemModusUeberschreiben;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _xxxBarButtonItemModusUeberschreiben = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem3
        {
            get
            {
                return _BarButtonItem3;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItem3 = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarEditItem BarEditItem2
        {
            get
            {
                return _BarEditItem2;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _BarEditItem2 = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit RepositoryItemCheckEdit1
        {
            get
            {
                return _RepositoryItemCheckEdit1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemCheckEdit1 = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarEditItem BarEditItem3
        {
            get
            {
                return _BarEditItem3;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _BarEditItem3 = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit RepositoryItemButtonEdit2
        {
            get
            {
                return _RepositoryItemButtonEdit2;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemButtonEdit2 = value;
            }
        }

        internal virtual DevExpress.XtraBars.BarCheckItem BarButtonItemModusEinfügen
        {
            get
            {
                return _BarButtonItemModusEinfügen;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_BarButtonItemModusEinfügen is not null)
                {
                    _BarButtonItemModusEinfügen.ItemClick -= BarButtonItemModus_ItemClickE;
                }

                _BarButtonItemModusEinfügen = value;
                if (_BarButtonItemModusEinfügen is not null)
                {
                    _BarButtonItemModusEinfügen.ItemClick += BarButtonItemModus_ItemClickE;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarCheckItem BarButtonItemModusUeberschreiben
        {
            get
            {
                return _BarButtonItemModusUeberschreiben;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_BarButtonItemModusUeberschreiben is not null)
                {
                    _BarButtonItemModusUeberschreiben.ItemClick -= BarButtonItemModus_ItemClickUE;
                }

                _BarButtonItemModusUeberschreiben = value;
                if (_BarButtonItemModusUeberschreiben is not null)
                {
                    _BarButtonItemModusUeberschreiben.ItemClick += BarButtonItemModus_ItemClickUE;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarCheckItem BarButtonItemModusAnfügen
        {
            get
            {
                return _BarButtonItemModusAnfügen;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_BarButtonItemModusAnfügen is not null)
                {
                    _BarButtonItemModusAnfügen.ItemClick -= BarButtonItemModus_ItemClickA;
                }

                _BarButtonItemModusAnfügen = value;
                if (_BarButtonItemModusAnfügen is not null)
                {
                    _BarButtonItemModusAnfügen.ItemClick += BarButtonItemModus_ItemClickA;
                }
            }
        }

        internal virtual DevExpress.XtraBars.BarCheckItem BarCheckItemJumpToStartAfterRecord
        {
            get
            {
                return _BarCheckItemJumpToStartAfterRecord;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_BarCheckItemJumpToStartAfterRecord is not null)
                {
                    _BarCheckItemJumpToStartAfterRecord.CheckedChanged -= BarCheckItemJumpToStartAfterRecord_CheckedChanged;
                }

                _BarCheckItemJumpToStartAfterRecord = value;
                if (_BarCheckItemJumpToStartAfterRecord is not null)
                {
                    _BarCheckItemJumpToStartAfterRecord.CheckedChanged += BarCheckItemJumpToStartAfterRecord_CheckedChanged;
                }
            }
        }

        internal virtual Elledex.VisualStudioHelper.ContainerFixComponent ContainerFixComponent1
        {
            get
            {
                return _ContainerFixComponent1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ContainerFixComponent1 = value;
            }
        }

        public string Subject
        {
            get
            {
                return _Subject;
            }

            set
            {
                _Subject = value;
            }
        }

        public string WavFilePath
        {
            get
            {
                return _WavFilePath;
            }

            set
            {
                _WavFilePath = value;
            }
        }
    }
}
