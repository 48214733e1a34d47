/*
 * Exposes the ribbon buttons, editor repository items, grid columns, dock panels and other
 * components of this ribbon form as properties over backing fields. Most button properties wire
 * their ItemClick event in the setter, and DockPanelPreview wires its Expanding event the same
 * way, so event wiring follows the field. Each setter first detaches the handler from the
 * component the field currently holds, then stores the new value, then attaches the handler to
 * that new value. The remaining properties only store and return their field. Every setter is
 * marked Synchronized, so two setters on the same form instance never run at the same time.
 */
using System.Runtime.CompilerServices;
using DevExpress.XtraBars.Ribbon;

namespace Elledex.Forms
{

    public partial class AppointmentViewsForm : RibbonForm
    {
        #region Windows Form Designer generated code
        /// <summary>
        /// Ribbon button whose clicks go to BarButtonItemMark_ItemClick. Assigning a new button
        /// moves that handler from the old button to the new one, so only the button currently
        /// stored in the field raises it.
        /// </summary>
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemMarkStorno
        {
            get
            {
                return _BarButtonItemMarkStorno;
            }

            // Synchronized on an instance accessor takes a lock on this form instance for the
            // whole setter. The detach, store and attach steps therefore run as one unit against
            // other synchronized setters. The getter has no such attribute, so reads take no lock.
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // Each call builds a new delegate object. Removing it below still detaches the
                // handler attached on an earlier call, because delegates with the same target and
                // method compare equal.
                DevExpress.XtraBars.ItemClickEventHandler eventHandler = BarButtonItemMark_ItemClick;
                var item = _BarButtonItemMarkStorno;
                // On the first assignment the field is still null, so there is nothing to detach.
                // The null check keeps the -= from running on a missing button.
                if (item is object)
                {
                    // The old button must lose the handler before the field is overwritten.
                    // Afterwards there is no reference left to reach it, and it would keep calling
                    // the handler on every click.
                    item.ItemClick -= eventHandler;
                }

                // The order is remove, store, add. If the same button is assigned twice, it first
                // loses the handler and then gets it back, so it ends up with one subscription,
                // not two.
                _BarButtonItemMarkStorno = value;
                item = _BarButtonItemMarkStorno;
                // Assigning null stops at this check. The old button has already been detached, so
                // the form is left with no button and no subscription.
                if (item is object)
                {
                    item.ItemClick += eventHandler;
                }
            }
        }

        /// <summary>
        /// Same detach, store and attach sequence as above, binding
        /// BarButtonItemShowMasterData_ItemClick to whichever button the field holds.
        /// </summary>
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemShowMasterData
        {
            get
            {
                return _BarButtonItemShowMasterData;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // A fresh delegate for the same handler; it matches the one attached earlier, so
                // the removal below finds it.
                DevExpress.XtraBars.ItemClickEventHandler eventHandler = BarButtonItemShowMasterData_ItemClick;
                var item = _BarButtonItemShowMasterData;
                if (item is object)
                {
                    item.ItemClick -= eventHandler;
                }

                _BarButtonItemShowMasterData = value;
                item = _BarButtonItemShowMasterData;
                if (item is object)
                {
                    item.ItemClick += eventHandler;
                }
            }
        }

        /// <summary>
        /// Binds BarButtonItemShowUserConfig_ItemClick to the stored button using the same remove,
        /// store, add order.
        /// </summary>
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemShowUserConfig
        {
            get
            {
                return _BarButtonItemShowUserConfig;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler eventHandler = BarButtonItemShowUserConfig_ItemClick;
                var item = _BarButtonItemShowUserConfig;
                if (item is object)
                {
                    item.ItemClick -= eventHandler;
                }

                _BarButtonItemShowUserConfig = value;
                item = _BarButtonItemShowUserConfig;
                if (item is object)
                {
                    item.ItemClick += eventHandler;
                }
            }
        }

        /// <summary>
        /// Binds BarButtonItemShowConfig_ItemClick. Replacing the button moves the subscription, so
        /// clicks on the previous button no longer reach this form.
        /// </summary>
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemShowConfig
        {
            get
            {
                return _BarButtonItemShowConfig;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler eventHandler = BarButtonItemShowConfig_ItemClick;
                var item = _BarButtonItemShowConfig;
                if (item is object)
                {
                    item.ItemClick -= eventHandler;
                }

                _BarButtonItemShowConfig = value;
                item = _BarButtonItemShowConfig;
                if (item is object)
                {
                    item.ItemClick += eventHandler;
                }
            }
        }

        /// <summary>
        /// Binds BarButtonItemSupportanfrage_ItemClick to the current button, with the null checks
        /// covering both the first assignment and clearing the property.
        /// </summary>
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemSupportanfrage
        {
            get
            {
                return _BarButtonItemSupportanfrage;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler eventHandler = BarButtonItemSupportanfrage_ItemClick;
                var item = _BarButtonItemSupportanfrage;
                if (item is object)
                {
                    item.ItemClick -= eventHandler;
                }

                _BarButtonItemSupportanfrage = value;
                item = _BarButtonItemSupportanfrage;
                if (item is object)
                {
                    item.ItemClick += eventHandler;
                }
            }
        }

        /// <summary>
        /// Binds BarButtonItemFernwartung_ItemClick. Assigning the same button again leaves exactly
        /// one subscription.
        /// </summary>
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemFernwartung
        {
            get
            {
                return _BarButtonItemFernwartung;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler eventHandler = BarButtonItemFernwartung_ItemClick;
                var item = _BarButtonItemFernwartung;
                if (item is object)
                {
                    item.ItemClick -= eventHandler;
                }

                _BarButtonItemFernwartung = value;
                item = _BarButtonItemFernwartung;
                if (item is object)
                {
                    item.ItemClick += eventHandler;
                }
            }
        }

        /// <summary>
        /// Binds BarButtonItemCheckUpdate_ItemClick using the shared pattern of detach from old,
        /// store, attach to new.
        /// </summary>
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemCheckUpdate
        {
            get
            {
                return _BarButtonItemCheckUpdate;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler eventHandler = BarButtonItemCheckUpdate_ItemClick;
                var item = _BarButtonItemCheckUpdate;
                if (item is object)
                {
                    item.ItemClick -= eventHandler;
                }

                _BarButtonItemCheckUpdate = value;
                item = _BarButtonItemCheckUpdate;
                if (item is object)
                {
                    item.ItemClick += eventHandler;
                }
            }
        }

        /// <summary>
        /// Binds BarButtonItemInfo_ItemClick to the button in the field.
        /// </summary>
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemInfo
        {
            get
            {
                return _BarButtonItemInfo;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler eventHandler = BarButtonItemInfo_ItemClick;
                var item = _BarButtonItemInfo;
                if (item is object)
                {
                    item.ItemClick -= eventHandler;
                }

                _BarButtonItemInfo = value;
                item = _BarButtonItemInfo;
                if (item is object)
                {
                    item.ItemClick += eventHandler;
                }
            }
        }

        /// <summary>
        /// The handler wired here is BarButtonItemCloseAPP_ItemClick, whose spelling differs from
        /// the property name. Rename it together with its method or the setter will not compile.
        /// </summary>
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemCloseApp
        {
            get
            {
                return _BarButtonItemCloseApp;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // The delegate points at BarButtonItemCloseAPP_ItemClick; removal and addition
                // both use this same method, so they stay paired.
                DevExpress.XtraBars.ItemClickEventHandler eventHandler = BarButtonItemCloseAPP_ItemClick;
                var item = _BarButtonItemCloseApp;
                if (item is object)
                {
                    item.ItemClick -= eventHandler;
                }

                _BarButtonItemCloseApp = value;
                item = _BarButtonItemCloseApp;
                if (item is object)
                {
                    item.ItemClick += eventHandler;
                }
            }
        }

        /// <summary>
        /// Binds BarButtonItemClose_ItemClick. This property is separate from
        /// BarButtonItemCloseApp, and each property carries its own handler.
        /// </summary>
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemClose
        {
            get
            {
                return _BarButtonItemClose;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler eventHandler = BarButtonItemClose_ItemClick;
                var item = _BarButtonItemClose;
                if (item is object)
                {
                    item.ItemClick -= eventHandler;
                }

                _BarButtonItemClose = value;
                item = _BarButtonItemClose;
                if (item is object)
                {
                    item.ItemClick += eventHandler;
                }
            }
        }

        /// <summary>
        /// Ribbon page group held with no event wiring. The setter only stores the value, under the
        /// same instance lock as the others.
        /// </summary>
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupShow
        {
            get
            {
                return _RibbonPageGroupShow;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroupShow = value;
            }
        }

        /// <summary>
        /// Binds BarButtonItemOutlook_ItemClick with the detach, store, attach sequence.
        /// </summary>
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemOutlook
        {
            get
            {
                return _BarButtonItemOutlook;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler eventHandler = BarButtonItemOutlook_ItemClick;
                var item = _BarButtonItemOutlook;
                if (item is object)
                {
                    item.ItemClick -= eventHandler;
                }

                _BarButtonItemOutlook = value;
                item = _BarButtonItemOutlook;
                if (item is object)
                {
                    item.ItemClick += eventHandler;
                }
            }
        }

        /// <summary>
        /// Binds BarButtonItemDashboard_ItemClick to the stored button.
        /// </summary>
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemDashboard
        {
            get
            {
                return _BarButtonItemDashboard;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler eventHandler = BarButtonItemDashboard_ItemClick;
                var item = _BarButtonItemDashboard;
                if (item is object)
                {
                    item.ItemClick -= eventHandler;
                }

                _BarButtonItemDashboard = value;
                item = _BarButtonItemDashboard;
                if (item is object)
                {
                    item.ItemClick += eventHandler;
                }
            }
        }

        /// <summary>
        /// Binds BarButtonItemContacts_ItemClick. A null assignment leaves no subscription behind.
        /// </summary>
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemContacts
        {
            get
            {
                return _BarButtonItemContacts;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler eventHandler = BarButtonItemContacts_ItemClick;
                var item = _BarButtonItemContacts;
                if (item is object)
                {
                    item.ItemClick -= eventHandler;
                }

                _BarButtonItemContacts = value;
                item = _BarButtonItemContacts;
                if (item is object)
                {
                    item.ItemClick += eventHandler;
                }
            }
        }

        /// <summary>
        /// Binds BarButtonItemTasks_ItemClick to the stored button.
        /// </summary>
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemTasks
        {
            get
            {
                return _BarButtonItemTasks;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler eventHandler = BarButtonItemTasks_ItemClick;
                var item = _BarButtonItemTasks;
                if (item is object)
                {
                    item.ItemClick -= eventHandler;
                }

                _BarButtonItemTasks = value;
                item = _BarButtonItemTasks;
                if (item is object)
                {
                    item.ItemClick += eventHandler;
                }
            }
        }

        /// <summary>
        /// Binds BarButtonItemWV_ItemClick to the stored button.
        /// </summary>
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemWV
        {
            get
            {
                return _BarButtonItemWV;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler eventHandler = BarButtonItemWV_ItemClick;
                var item = _BarButtonItemWV;
                if (item is object)
                {
                    item.ItemClick -= eventHandler;
                }

                _BarButtonItemWV = value;
                item = _BarButtonItemWV;
                if (item is object)
                {
                    item.ItemClick += eventHandler;
                }
            }
        }

        /// <summary>
        /// Memo editor repository item, stored and returned with no event wiring.
        /// </summary>
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit RepositoryItemMemoEdit1
        {
            get
            {
                return _RepositoryItemMemoEdit1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemMemoEdit1 = value;
            }
        }

        /// <summary>
        /// Popup menu held as a plain field. No events are attached here, so any menu handlers must
        /// be wired elsewhere.
        /// </summary>
        internal virtual DevExpress.XtraBars.PopupMenu PopupMenuRefresh
        {
            get
            {
                return _PopupMenuRefresh;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _PopupMenuRefresh = value;
            }
        }

        /// <summary>
        /// Date editor repository item kept as a plain stored value.
        /// </summary>
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemDateEdit RepositoryItemDateEdit3
        {
            get
            {
                return _RepositoryItemDateEdit3;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemDateEdit3 = value;
            }
        }

        /// <summary>
        /// Combo box repository item for Abrechnungsstatus. Like the other combo box repository
        /// items below, its setter only stores the value.
        /// </summary>
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemComboBox RepositoryItemComboBoxAbrechnungsstatus
        {
            get
            {
                return _RepositoryItemComboBoxAbrechnungsstatus;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemComboBoxAbrechnungsstatus = value;
            }
        }

        /// <summary>
        /// Combo box repository item for Typ, with plain storage.
        /// </summary>
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemComboBox RepositoryItemComboBoxTyp
        {
            get
            {
                return _RepositoryItemComboBoxTyp;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemComboBoxTyp = value;
            }
        }

        /// <summary>
        /// Combo box repository item for Tätigkeit. The identifier contains a non-ASCII letter, so
        /// every reference must use the exact same spelling.
        /// </summary>
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemComboBox RepositoryItemComboBoxTätigkeit
        {
            get
            {
                return _RepositoryItemComboBoxTätigkeit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemComboBoxTätigkeit = value;
            }
        }

        /// <summary>
        /// Combo box repository item for Zuständig, also using a non-ASCII identifier and plain
        /// storage.
        /// </summary>
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemComboBox RepositoryItemComboBoxZuständig
        {
            get
            {
                return _RepositoryItemComboBoxZuständig;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemComboBoxZuständig = value;
            }
        }

        /// <summary>
        /// The first of six numbered Index combo box repository items, each with its own field and
        /// the same plain accessors.
        /// </summary>
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemComboBox RepositoryItemComboBoxIndex1
        {
            get
            {
                return _RepositoryItemComboBoxIndex1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemComboBoxIndex1 = value;
            }
        }

        /// <summary>
        /// Second Index combo box repository item.
        /// </summary>
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemComboBox RepositoryItemComboBoxIndex2
        {
            get
            {
                return _RepositoryItemComboBoxIndex2;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemComboBoxIndex2 = value;
            }
        }

        /// <summary>
        /// Third Index combo box repository item.
        /// </summary>
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemComboBox RepositoryItemComboBoxIndex3
        {
            get
            {
                return _RepositoryItemComboBoxIndex3;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemComboBoxIndex3 = value;
            }
        }

        /// <summary>
        /// Fourth Index combo box repository item.
        /// </summary>
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemComboBox RepositoryItemComboBoxIndex4
        {
            get
            {
                return _RepositoryItemComboBoxIndex4;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemComboBoxIndex4 = value;
            }
        }

        /// <summary>
        /// Fifth Index combo box repository item.
        /// </summary>
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemComboBox RepositoryItemComboBoxIndex5
        {
            get
            {
                return _RepositoryItemComboBoxIndex5;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemComboBoxIndex5 = value;
            }
        }

        /// <summary>
        /// Sixth Index combo box repository item.
        /// </summary>
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemComboBox RepositoryItemComboBoxIndex6
        {
            get
            {
                return _RepositoryItemComboBoxIndex6;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemComboBoxIndex6 = value;
            }
        }

        /// <summary>
        /// Grid column stored without events. Its type is written with global:: so the name
        /// resolves from the root namespace.
        /// </summary>
        internal virtual global::DevExpress.XtraGrid.Columns.GridColumn colDuration1
        {
            get
            {
                return _colDuration1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colDuration1 = value;
            }
        }

        /// <summary>
        /// Grid column for TerminDifferenz, a plain stored value with a global::-qualified type.
        /// </summary>
        internal virtual global::DevExpress.XtraGrid.Columns.GridColumn colTerminDifferenz1
        {
            get
            {
                return _colTerminDifferenz1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colTerminDifferenz1 = value;
            }
        }

        /// <summary>
        /// Grid column for TerminFahrzeit, a plain stored value with a global::-qualified type.
        /// </summary>
        internal virtual global::DevExpress.XtraGrid.Columns.GridColumn colTerminFahrzeit1
        {
            get
            {
                return _colTerminFahrzeit1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colTerminFahrzeit1 = value;
            }
        }

        /// <summary>
        /// Binds BarButtonItemAddUnboundCollumn_ItemClick. The doubled l in the name appears in
        /// both the property and the handler, and they must match.
        /// </summary>
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemAddUnboundCollumn
        {
            get
            {
                return _BarButtonItemAddUnboundCollumn;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler eventHandler = BarButtonItemAddUnboundCollumn_ItemClick;
                var item = _BarButtonItemAddUnboundCollumn;
                if (item is object)
                {
                    item.ItemClick -= eventHandler;
                }

                _BarButtonItemAddUnboundCollumn = value;
                item = _BarButtonItemAddUnboundCollumn;
                if (item is object)
                {
                    item.ItemClick += eventHandler;
                }
            }
        }

        /// <summary>
        /// Progress bar repository item held with no event wiring.
        /// </summary>
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemProgressBar RepositoryItemProgressBar1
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

        /// <summary>
        /// Binds BarButtonItemResetDesign_ItemClick to the stored button with the shared setter
        /// pattern.
        /// </summary>
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemResetDesign
        {
            get
            {
                return _BarButtonItemResetDesign;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler eventHandler = BarButtonItemResetDesign_ItemClick;
                var item = _BarButtonItemResetDesign;
                if (item is object)
                {
                    item.ItemClick -= eventHandler;
                }

                _BarButtonItemResetDesign = value;
                item = _BarButtonItemResetDesign;
                if (item is object)
                {
                    item.ItemClick += eventHandler;
                }
            }
        }

        /// <summary>
        /// Grid column for FullLoaded, stored without events.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colFullLoaded
        {
            get
            {
                return _colFullLoaded;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colFullLoaded = value;
            }
        }

        /// <summary>
        /// Binds BarButtonItemReloadAppointments_ItemClick, moving the subscription whenever a
        /// different button is assigned.
        /// </summary>
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemReloadAppointments
        {
            get
            {
                return _BarButtonItemReloadAppointments;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler eventHandler = BarButtonItemReloadAppointments_ItemClick;
                var item = _BarButtonItemReloadAppointments;
                if (item is object)
                {
                    item.ItemClick -= eventHandler;
                }

                _BarButtonItemReloadAppointments = value;
                item = _BarButtonItemReloadAppointments;
                if (item is object)
                {
                    item.ItemClick += eventHandler;
                }
            }
        }

        /// <summary>
        /// Dock manager stored as a plain field. The dock panel and containers below are separate
        /// properties.
        /// </summary>
        internal virtual DevExpress.XtraBars.Docking.DockManager DockManager1
        {
            get
            {
                return _DockManager1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _DockManager1 = value;
            }
        }

        /// <summary>
        /// The dock panel here is wired to DockPanelPreview_Expanding rather than an ItemClick. It
        /// uses the same detach, store, attach order, so only the panel in the field raises it.
        /// </summary>
        internal virtual DevExpress.XtraBars.Docking.DockPanel DockPanelPreview
        {
            get
            {
                return _DockPanelPreview;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // The handler type is DockPanelCancelEventHandler, matching the signature of the
                // panel's Expanding event.
                DevExpress.XtraBars.Docking.DockPanelCancelEventHandler eventHandler = DockPanelPreview_Expanding;
                var panel = _DockPanelPreview;
                if (panel is object)
                {
                    // Detach from the outgoing panel first, or a replaced panel would keep
                    // invoking DockPanelPreview_Expanding.
                    panel.Expanding -= eventHandler;
                }

                _DockPanelPreview = value;
                panel = _DockPanelPreview;
                if (panel is object)
                {
                    // Attaching after the store ties the handler to the value now in the field. A
                    // null assignment skips this step.
                    panel.Expanding += eventHandler;
                }
            }
        }

        /// <summary>
        /// Control container stored without events.
        /// </summary>
        internal virtual DevExpress.XtraBars.Docking.ControlContainer DockPanel1_Container
        {
            get
            {
                return _DockPanel1_Container;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _DockPanel1_Container = value;
            }
        }

        /// <summary>
        /// Auto-hide container stored as a plain field.
        /// </summary>
        internal virtual DevExpress.XtraBars.Docking.AutoHideContainer hideContainerRight
        {
            get
            {
                return _hideContainerRight;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _hideContainerRight = value;
            }
        }

        /// <summary>
        /// PreviewControl instance held with no event wiring in this setter.
        /// </summary>
        internal virtual PreviewControl PreviewControl1
        {
            get
            {
                return _PreviewControl1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _PreviewControl1 = value;
            }
        }

        /// <summary>
        /// Component of type ContainerFixComponent, stored and returned unchanged.
        /// </summary>
        internal virtual Elledex.VisualStudioHelper.ContainerFixComponent ContainerFixComponent1
        {
            get
            {
                return _ContainerFixComponent1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _ContainerFixComponent1 = value;
            }
        }

        /// <summary>
        /// Ribbon edit item for the progress bar, stored without events.
        /// </summary>
        internal virtual DevExpress.XtraBars.BarEditItem BarEditItemProgressBar
        {
            get
            {
                return _BarEditItemProgressBar;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarEditItemProgressBar = value;
            }
        }

        /// <summary>
        /// A second progress bar repository item, distinct from RepositoryItemProgressBar1, with
        /// the same plain accessors.
        /// </summary>
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemProgressBar RepositoryItemProgressBar2
        {
            get
            {
                return _RepositoryItemProgressBar2;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemProgressBar2 = value;
            }
        }
        #endregion
    }
}
