using System;
using System.CodeDom.Compiler;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.Utils.Drawing;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Helpers;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid;
using PGK.Extensions;

namespace Elledex.Forms
{
    public partial class ViewsForm : RibbonForm
    {
        internal virtual GridColumn colDepartment
        {
            get
            {
                return this._colDepartment;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._colDepartment = value;
            }
        }

        internal virtual RepositoryItemMarqueeProgressBar RepositoryItemMarqueeProgressBar1
        {
            get
            {
                return this._RepositoryItemMarqueeProgressBar1;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._RepositoryItemMarqueeProgressBar1 = value;
            }
        }

        internal virtual RibbonControl RibbonControl1
        {
            get
            {
                return this._RibbonControl1;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                CommandLayoutChangedEventHandler value2 = RibbonControl1_CommandLayoutChanged;
                LayoutAllowEventHandler value3 = RibbonControl1_BeforeLoadLayout;
                RibbonPageChangingEventHandler value4 = RibbonControl1_SelectedPageChanging;
                EventHandler value5 = RibbonControl1_SelectedPageChanged2;
                EventHandler value6 = RibbonControl1_SelectedPageChanged;
                RibbonControl ribbonControl = this._RibbonControl1;
                if (ribbonControl is not null)
                {
                    ribbonControl.CommandLayoutChanged -= value2;
                    ribbonControl.BeforeLoadLayout -= value3;
                    ribbonControl.SelectedPageChanging -= value4;
                    ribbonControl.SelectedPageChanged -= value5;
                    ribbonControl.SelectedPageChanged -= value6;
                }
                this._RibbonControl1 = value;
                ribbonControl = this._RibbonControl1;
                if (ribbonControl is not null)
                {
                    ribbonControl.CommandLayoutChanged += value2;
                    ribbonControl.BeforeLoadLayout += value3;
                    ribbonControl.SelectedPageChanging += value4;
                    ribbonControl.SelectedPageChanged += value5;
                    ribbonControl.SelectedPageChanged += value6;
                }
            }
        }

        internal virtual RibbonPage RibbonPageStandard
        {
            get
            {
                return this._RibbonPageStandard;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._RibbonPageStandard = value;
            }
        }

        internal virtual RibbonStatusBar RibbonStatusBar1
        {
            get
            {
                return this._RibbonStatusBar1;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._RibbonStatusBar1 = value;
            }
        }

        internal virtual RibbonPageGroup RibbonPageGroupFilterTask
        {
            get
            {
                return this._RibbonPageGroupFilterTask;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._RibbonPageGroupFilterTask = value;
            }
        }

        internal virtual BarEditItem BarEditItemFirmaAP
        {
            get
            {
                return this._BarEditItemFirmaAP;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._BarEditItemFirmaAP = value;
            }
        }

        internal virtual RibbonPageGroup RibbonPageGroupShow
        {
            get
            {
                return this._RibbonPageGroupShow;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._RibbonPageGroupShow = value;
            }
        }

        internal virtual RibbonPageGroup RibbonPageGroupRefresh
        {
            get
            {
                return this._RibbonPageGroupRefresh;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._RibbonPageGroupRefresh = value;
            }
        }

        internal virtual RibbonPageGroup RibbonPageGroupKommunikation
        {
            get
            {
                return this._RibbonPageGroupKommunikation;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._RibbonPageGroupKommunikation = value;
            }
        }

        internal virtual BarButtonItem BarButtonItemMailMerge
        {
            get
            {
                return this._BarButtonItemMailMerge;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._BarButtonItemMailMerge = value;
            }
        }

        internal virtual BarEditItem BarEditItemKategorien
        {
            get
            {
                return this._BarEditItemKategorien;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value2 = BarEditItemKategorien_EditValueChanged;
                BarEditItem barEditItemKategorien = this._BarEditItemKategorien;
                if (barEditItemKategorien is not null)
                {
                    barEditItemKategorien.EditValueChanged -= value2;
                }
                this._BarEditItemKategorien = value;
                barEditItemKategorien = this._BarEditItemKategorien;
                if (barEditItemKategorien is not null)
                {
                    barEditItemKategorien.EditValueChanged += value2;
                }
            }
        }

        internal virtual RepositoryItemComboBox RepositoryItemComboBoxKategorien
        {
            get
            {
                return this._RepositoryItemComboBoxKategorien;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                ButtonPressedEventHandler value2 = RepositoryItemComboBoxKategorien_ButtonClick;
                RepositoryItemComboBox repositoryItemComboBoxKategorien = this._RepositoryItemComboBoxKategorien;
                if (repositoryItemComboBoxKategorien is not null)
                {
                    repositoryItemComboBoxKategorien.ButtonClick -= value2;
                }
                this._RepositoryItemComboBoxKategorien = value;
                repositoryItemComboBoxKategorien = this._RepositoryItemComboBoxKategorien;
                if (repositoryItemComboBoxKategorien is not null)
                {
                    repositoryItemComboBoxKategorien.ButtonClick += value2;
                }
            }
        }

        internal virtual RibbonPage RibbonPageSeminar
        {
            get
            {
                return this._RibbonPageSeminar;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._RibbonPageSeminar = value;
            }
        }

        internal virtual BarEditItem BarEditItemIndex1
        {
            get
            {
                return this._BarEditItemIndex1;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value2 = BarEditItemIndex1_EditValueChanged;
                ItemCancelEventHandler value3 = BarEditItemIndex1_ShowingEditor;
                BarEditItem barEditItemIndex = this._BarEditItemIndex1;
                if (barEditItemIndex is not null)
                {
                    barEditItemIndex.EditValueChanged -= value2;
                    barEditItemIndex.ShowingEditor -= value3;
                }
                this._BarEditItemIndex1 = value;
                barEditItemIndex = this._BarEditItemIndex1;
                if (barEditItemIndex is not null)
                {
                    barEditItemIndex.EditValueChanged += value2;
                    barEditItemIndex.ShowingEditor += value3;
                }
            }
        }

        internal virtual BarEditItem BarEditItemIndex2
        {
            get
            {
                return this._BarEditItemIndex2;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value2 = BarEditItemIndex2_EditValueChanged;
                ItemCancelEventHandler value3 = BarEditItemIndex1_ShowingEditor;
                BarEditItem barEditItemIndex = this._BarEditItemIndex2;
                if (barEditItemIndex is not null)
                {
                    barEditItemIndex.EditValueChanged -= value2;
                    barEditItemIndex.ShowingEditor -= value3;
                }
                this._BarEditItemIndex2 = value;
                barEditItemIndex = this._BarEditItemIndex2;
                if (barEditItemIndex is not null)
                {
                    barEditItemIndex.EditValueChanged += value2;
                    barEditItemIndex.ShowingEditor += value3;
                }
            }
        }

        internal virtual BarEditItem BarEditItemIndex3
        {
            get
            {
                return this._BarEditItemIndex3;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value2 = BarEditItemIndex3_EditValueChanged;
                ItemCancelEventHandler value3 = BarEditItemIndex1_ShowingEditor;
                BarEditItem barEditItemIndex = this._BarEditItemIndex3;
                if (barEditItemIndex is not null)
                {
                    barEditItemIndex.EditValueChanged -= value2;
                    barEditItemIndex.ShowingEditor -= value3;
                }
                this._BarEditItemIndex3 = value;
                barEditItemIndex = this._BarEditItemIndex3;
                if (barEditItemIndex is not null)
                {
                    barEditItemIndex.EditValueChanged += value2;
                    barEditItemIndex.ShowingEditor += value3;
                }
            }
        }

        internal virtual BarEditItem BarEditItemIndex4
        {
            get
            {
                return this._BarEditItemIndex4;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value2 = BarEditItemIndex4_EditValueChanged;
                ItemCancelEventHandler value3 = BarEditItemIndex1_ShowingEditor;
                BarEditItem barEditItemIndex = this._BarEditItemIndex4;
                if (barEditItemIndex is not null)
                {
                    barEditItemIndex.EditValueChanged -= value2;
                    barEditItemIndex.ShowingEditor -= value3;
                }
                this._BarEditItemIndex4 = value;
                barEditItemIndex = this._BarEditItemIndex4;
                if (barEditItemIndex is not null)
                {
                    barEditItemIndex.EditValueChanged += value2;
                    barEditItemIndex.ShowingEditor += value3;
                }
            }
        }

        internal virtual BarEditItem BarEditItemIndex5
        {
            get
            {
                return this._BarEditItemIndex5;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value2 = BarEditItemIndex5_EditValueChanged;
                ItemCancelEventHandler value3 = BarEditItemIndex1_ShowingEditor;
                BarEditItem barEditItemIndex = this._BarEditItemIndex5;
                if (barEditItemIndex is not null)
                {
                    barEditItemIndex.EditValueChanged -= value2;
                    barEditItemIndex.ShowingEditor -= value3;
                }
                this._BarEditItemIndex5 = value;
                barEditItemIndex = this._BarEditItemIndex5;
                if (barEditItemIndex is not null)
                {
                    barEditItemIndex.EditValueChanged += value2;
                    barEditItemIndex.ShowingEditor += value3;
                }
            }
        }

        internal virtual BarEditItem BarEditItemIndex6
        {
            get
            {
                return this._BarEditItemIndex6;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value2 = BarEditItemIndex6_EditValueChanged;
                ItemCancelEventHandler value3 = BarEditItemIndex1_ShowingEditor;
                BarEditItem barEditItemIndex = this._BarEditItemIndex6;
                if (barEditItemIndex is not null)
                {
                    barEditItemIndex.EditValueChanged -= value2;
                    barEditItemIndex.ShowingEditor -= value3;
                }
                this._BarEditItemIndex6 = value;
                barEditItemIndex = this._BarEditItemIndex6;
                if (barEditItemIndex is not null)
                {
                    barEditItemIndex.EditValueChanged += value2;
                    barEditItemIndex.ShowingEditor += value3;
                }
            }
        }

        internal virtual BarEditItem BarEditItemBetreff
        {
            get
            {
                return this._BarEditItemBetreff;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._BarEditItemBetreff = value;
            }
        }

        internal virtual BindingSource SearchPathFilterBindingSource
        {
            get
            {
                return this._SearchPathFilterBindingSource;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._SearchPathFilterBindingSource = value;
            }
        }

        internal virtual BarEditItem BarEditItemVorgangZuständig
        {
            get
            {
                return this._BarEditItemVorgangZuständig;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._BarEditItemVorgangZuständig = value;
            }
        }

        internal virtual RibbonPageGroup RibbonPageGroupDataFilterTask
        {
            get
            {
                return this._RibbonPageGroupDataFilterTask;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._RibbonPageGroupDataFilterTask = value;
            }
        }

        internal virtual RibbonPageGroup RibbonPageGroupDataRefresh
        {
            get
            {
                return this._RibbonPageGroupDataRefresh;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._RibbonPageGroupDataRefresh = value;
            }
        }

        internal virtual GridColumn colStartDate
        {
            get
            {
                return this._colStartDate;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._colStartDate = value;
            }
        }

        internal virtual GridColumn colDueDate
        {
            get
            {
                return this._colDueDate;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._colDueDate = value;
            }
        }

        internal virtual GridColumn colSubject
        {
            get
            {
                return this._colSubject;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._colSubject = value;
            }
        }

        internal virtual GridColumn colImportance
        {
            get
            {
                return this._colImportance;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._colImportance = value;
            }
        }

        internal virtual GridColumn colVorgangZustaendig
        {
            get
            {
                return this._colVorgangZustaendig;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._colVorgangZustaendig = value;
            }
        }

        internal virtual GridColumn colStatus
        {
            get
            {
                return this._colStatus;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._colStatus = value;
            }
        }

        internal virtual RepositoryItemImageComboBox RepositoryItemImageComboBoxStatusOI
        {
            get
            {
                return this._RepositoryItemImageComboBoxStatusOI;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._RepositoryItemImageComboBoxStatusOI = value;
            }
        }

        internal virtual GridColumn colSeminarNr
        {
            get
            {
                return this._colSeminarNr;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._colSeminarNr = value;
            }
        }

        internal virtual RepositoryItemImageComboBox RepositoryItemImageComboBoxImortance
        {
            get
            {
                return this._RepositoryItemImageComboBoxImortance;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._RepositoryItemImageComboBoxImortance = value;
            }
        }

        internal virtual BarEditItem BarEditItemStartDate
        {
            get
            {
                return this._BarEditItemStartDate;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value2 = DateFilterChanged;
                BarEditItem barEditItemStartDate = this._BarEditItemStartDate;
                if (barEditItemStartDate is not null)
                {
                    barEditItemStartDate.EditValueChanged -= value2;
                }
                this._BarEditItemStartDate = value;
                barEditItemStartDate = this._BarEditItemStartDate;
                if (barEditItemStartDate is not null)
                {
                    barEditItemStartDate.EditValueChanged += value2;
                }
            }
        }

        internal virtual RepositoryItemDateEdit RepositoryItemDateEditStartDate
        {
            get
            {
                return this._RepositoryItemDateEditStartDate;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._RepositoryItemDateEditStartDate = value;
            }
        }

        internal virtual BarEditItem BarEditItemEndDate
        {
            get
            {
                return this._BarEditItemEndDate;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value2 = DateFilterChanged;
                BarEditItem barEditItemEndDate = this._BarEditItemEndDate;
                if (barEditItemEndDate is not null)
                {
                    barEditItemEndDate.EditValueChanged -= value2;
                }
                this._BarEditItemEndDate = value;
                barEditItemEndDate = this._BarEditItemEndDate;
                if (barEditItemEndDate is not null)
                {
                    barEditItemEndDate.EditValueChanged += value2;
                }
            }
        }

        internal virtual RepositoryItemDateEdit RepositoryItemDateEditEndDate
        {
            get
            {
                return this._RepositoryItemDateEditEndDate;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._RepositoryItemDateEditEndDate = value;
            }
        }

        internal virtual RibbonPageGroup RibbonPageGroupWV
        {
            get
            {
                return this._RibbonPageGroupWV;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._RibbonPageGroupWV = value;
            }
        }

        internal virtual RibbonPageGroup RibbonPageGroupDataWV
        {
            get
            {
                return this._RibbonPageGroupDataWV;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._RibbonPageGroupDataWV = value;
            }
        }

        internal virtual BarCheckItem BarCheckItemActiveTasks
        {
            get
            {
                return this._BarCheckItemActiveTasks;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                ItemClickEventHandler value2 = BarCheckItemActiveTasks_CheckedChanged;
                BarCheckItem barCheckItemActiveTasks = this._BarCheckItemActiveTasks;
                if (barCheckItemActiveTasks is not null)
                {
                    barCheckItemActiveTasks.CheckedChanged -= value2;
                }
                this._BarCheckItemActiveTasks = value;
                barCheckItemActiveTasks = this._BarCheckItemActiveTasks;
                if (barCheckItemActiveTasks is not null)
                {
                    barCheckItemActiveTasks.CheckedChanged += value2;
                }
            }
        }

        internal virtual BarButtonItem BarButtonItemWVAlleBisHeute
        {
            get
            {
                return this._BarButtonItemWVAlleBisHeute;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                ItemClickEventHandler value2 = BarButtonItemWVAlleBisHeute_ItemClick;
                BarButtonItem barButtonItemWVAlleBisHeute = this._BarButtonItemWVAlleBisHeute;
                if (barButtonItemWVAlleBisHeute is not null)
                {
                    barButtonItemWVAlleBisHeute.ItemClick -= value2;
                }
                this._BarButtonItemWVAlleBisHeute = value;
                barButtonItemWVAlleBisHeute = this._BarButtonItemWVAlleBisHeute;
                if (barButtonItemWVAlleBisHeute is not null)
                {
                    barButtonItemWVAlleBisHeute.ItemClick += value2;
                }
            }
        }

        internal virtual BarButtonItem BarButtonItemDieseWoche
        {
            get
            {
                return this._BarButtonItemDieseWoche;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                ItemClickEventHandler value2 = BarButtonItemDieseWoche_ItemClick;
                BarButtonItem barButtonItemDieseWoche = this._BarButtonItemDieseWoche;
                if (barButtonItemDieseWoche is not null)
                {
                    barButtonItemDieseWoche.ItemClick -= value2;
                }
                this._BarButtonItemDieseWoche = value;
                barButtonItemDieseWoche = this._BarButtonItemDieseWoche;
                if (barButtonItemDieseWoche is not null)
                {
                    barButtonItemDieseWoche.ItemClick += value2;
                }
            }
        }

        internal virtual BarButtonItem BarButtonItemNächsten4Wochen
        {
            get
            {
                return this._BarButtonItemNächsten4Wochen;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                ItemClickEventHandler value2 = BarButtonItemNächsten4Wochen_ItemClick;
                BarButtonItem barButtonItemNächsten4Wochen = this._BarButtonItemNächsten4Wochen;
                if (barButtonItemNächsten4Wochen is not null)
                {
                    barButtonItemNächsten4Wochen.ItemClick -= value2;
                }
                this._BarButtonItemNächsten4Wochen = value;
                barButtonItemNächsten4Wochen = this._BarButtonItemNächsten4Wochen;
                if (barButtonItemNächsten4Wochen is not null)
                {
                    barButtonItemNächsten4Wochen.ItemClick += value2;
                }
            }
        }

        internal virtual BarButtonItem BarButtonItemDateFilterClear
        {
            get
            {
                return this._BarButtonItemDateFilterClear;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                ItemClickEventHandler value2 = BarButtonItemDateFilterClear_ItemClick;
                BarButtonItem barButtonItemDateFilterClear = this._BarButtonItemDateFilterClear;
                if (barButtonItemDateFilterClear is not null)
                {
                    barButtonItemDateFilterClear.ItemClick -= value2;
                }
                this._BarButtonItemDateFilterClear = value;
                barButtonItemDateFilterClear = this._BarButtonItemDateFilterClear;
                if (barButtonItemDateFilterClear is not null)
                {
                    barButtonItemDateFilterClear.ItemClick += value2;
                }
            }
        }

        internal virtual GridColumn colVorgangID
        {
            get
            {
                return this._colVorgangID;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._colVorgangID = value;
            }
        }
    }
}
