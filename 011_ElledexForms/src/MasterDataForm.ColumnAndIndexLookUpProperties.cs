/*
 * Exposes the form's grid columns, look-up editors, ribbon items and binding sources as internal
 * virtual properties over private backing fields. Column, ribbon-group and binding-source
 * properties only store and return their value. Properties for components whose events the form
 * handles also move the handler subscriptions from the old instance to the new one when assigned,
 * so assigning such a property is what connects that component to the form's handlers. Every
 * setter is marked Synchronized, which serializes concurrent assignments on the same form, while
 * getters take no lock. The five grid look-up editors and their drop-down views all feed one
 * shared KeyUp handler, and the editors also share one Popup handler.
 */
namespace Elledex.Forms
{
    using System.Runtime.CompilerServices;
    using Microsoft.VisualBasic;
    using Microsoft.VisualBasic.CompilerServices;
    public partial class MasterDataForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {

        /// <summary>
        /// Column properties like this one store whatever they are given, null included, with no
        /// check, so a later read can return null. Being internal virtual, a derived class in the
        /// same assembly may override either accessor.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colFax
        {
            get
            {
                return _colFax;
            }
            // Synchronized on an instance accessor makes the runtime lock the form instance itself
            // for the whole setter body. Two threads assigning this property at once therefore run
            // one after the other, while the getter above is not marked and reads without that
            // lock.
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // No handler is attached to a column, so nothing on the previous column needs
                // detaching before it is replaced here.
                _colFax = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colMobil
        {
            get
            {
                return _colMobil;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colMobil = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colEMail
        {
            get
            {
                return _colEMail;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colEMail = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colStreet
        {
            get
            {
                return _colStreet;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colStreet = value;
            }
        }

        /// <summary>
        /// Same store-only pattern as the columns above. colPLZCity is used under its own name
        /// here, and whatever it displays is configured on the column object, not in this property.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colPLZCity
        {
            get
            {
                return _colPLZCity;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colPLZCity = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colShortSign
        {
            get
            {
                return _colShortSign;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colShortSign = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colCostEmployee
        {
            get
            {
                return _colCostEmployee;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colCostEmployee = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colElledexTime
        {
            get
            {
                return _colElledexTime;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colElledexTime = value;
            }
        }

        /// <summary>
        /// Store-only like the other columns. Replacing the column here does not remove the
        /// previous column object from any grid view that already holds it.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarverwaltung
        {
            get
            {
                return _colSeminarverwaltung;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarverwaltung = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colImportance
        {
            get
            {
                return _colImportance;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colImportance = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colStatusOI
        {
            get
            {
                return _colStatusOI;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colStatusOI = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colUser
        {
            get
            {
                return _colUser;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colUser = value;
            }
        }

        /// <summary>
        /// colDueDate and colReminder below follow the same pattern. Reads return the last assigned
        /// column, or null before the first assignment.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDueDate
        {
            get
            {
                return _colDueDate;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colDueDate = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colReminder
        {
            get
            {
                return _colReminder;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colReminder = value;
            }
        }

        /// <summary>
        /// Unlike the plain columns, this look-up editor raises an event the form handles, so its
        /// setter rewires KeyUp whenever the reference changes.
        /// </summary>
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit RepositoryItemLookUpEditZuständigkeit
        {
            get
            {
                return _RepositoryItemLookUpEditZuständigkeit;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // A new delegate is built on each assignment. Removing it from the old editor
                // still works, because delegates compare equal when they name the same method on
                // the same target, which here is this form.
                System.Windows.Forms.KeyEventHandler eventHandler = RepositoryItemLookUpEditZuständigkeit_KeyUp;
                // Detach from the outgoing editor first. Otherwise an editor that has been
                // replaced would keep calling RepositoryItemLookUpEditZuständigkeit_KeyUp after
                // the form no longer refers to it.
                if (_RepositoryItemLookUpEditZuständigkeit != null)
                {
                    _RepositoryItemLookUpEditZuständigkeit.KeyUp -= eventHandler;
                }

                // For example, assigning the same editor twice runs -= and then += on it, which
                // leaves exactly one subscription rather than two, so the handler fires once per
                // key release.
                _RepositoryItemLookUpEditZuständigkeit = value;
                // Assigning null skips this block, so null is how the handler is unhooked without
                // attaching any new editor.
                if (_RepositoryItemLookUpEditZuständigkeit != null)
                {
                    _RepositoryItemLookUpEditZuständigkeit.KeyUp += eventHandler;
                }
            }
        }

        /// <summary>
        /// The ribbon page group is only stored, and no event of it is handled through this
        /// property.
        /// </summary>
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupUsers
        {
            get
            {
                return _RibbonPageGroupUsers;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroupUsers = value;
            }
        }

        /// <summary>
        /// The close button's ItemClick is routed to BarButtonItemClose_ItemClick. The property and
        /// the handler are named differently, so a search for one name will not find the other.
        /// </summary>
        internal virtual DevExpress.XtraBars.BarButtonItem btnClose
        {
            get
            {
                return _btnClose;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // The handler is bound as an ItemClickEventHandler, the DevExpress bar item
                // delegate, rather than a plain EventHandler, so its signature must match that
                // delegate type.
                DevExpress.XtraBars.ItemClickEventHandler eventHandler = BarButtonItemClose_ItemClick;
                // The same detach-then-attach order as above keeps at most one subscription per
                // button, even if the property is reassigned to the same button.
                if (_btnClose != null)
                {
                    _btnClose.ItemClick -= eventHandler;
                }

                _btnClose = value;
                if (_btnClose != null)
                {
                    _btnClose.ItemClick += eventHandler;
                }
            }
        }

        /// <summary>
        /// Button presses on the index editor go to RepositoryItemButtonEditIndex_ButtonClick.
        /// ButtonPressedEventArgs carries the pressed EditorButton, which is how one handler can
        /// serve several buttons on the same editor.
        /// </summary>
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit RepositoryItemButtonEditIndex
        {
            get
            {
                return _RepositoryItemButtonEditIndex;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraEditors.Controls.ButtonPressedEventHandler eventHandler = RepositoryItemButtonEditIndex_ButtonClick;
                if (_RepositoryItemButtonEditIndex != null)
                {
                    _RepositoryItemButtonEditIndex.ButtonClick -= eventHandler;
                }

                // The field changes only after the old editor has been unhooked. A handler already
                // running on another thread for the old editor sees the old reference until this
                // line.
                _RepositoryItemButtonEditIndex = value;
                if (_RepositoryItemButtonEditIndex != null)
                {
                    _RepositoryItemButtonEditIndex.ButtonClick += eventHandler;
                }
            }
        }

        /// <summary>
        /// Replacing the binding source here only changes what this property returns. Controls that
        /// were bound to the previous BindingSource instance keep that instance.
        /// </summary>
        internal virtual System.Windows.Forms.BindingSource UsersBindingSource
        {
            get
            {
                return _UsersBindingSource;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _UsersBindingSource = value;
            }
        }

        /// <summary>
        /// colIndex1Default through colIndex6Default are store-only columns, numbered alongside
        /// Index1BindingSource through Index6BindingSource below.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIndex1Default
        {
            get
            {
                return _colIndex1Default;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colIndex1Default = value;
            }
        }

        /// <summary>
        /// Index1BindingSource to Index6BindingSource are six separate store-only properties. Each
        /// has its own backing field, so changing one never affects the others.
        /// </summary>
        internal virtual System.Windows.Forms.BindingSource Index1BindingSource
        {
            get
            {
                return _Index1BindingSource;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Index1BindingSource = value;
            }
        }

        internal virtual System.Windows.Forms.BindingSource Index2BindingSource
        {
            get
            {
                return _Index2BindingSource;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Index2BindingSource = value;
            }
        }

        internal virtual System.Windows.Forms.BindingSource Index3BindingSource
        {
            get
            {
                return _Index3BindingSource;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Index3BindingSource = value;
            }
        }

        internal virtual System.Windows.Forms.BindingSource Index4BindingSource
        {
            get
            {
                return _Index4BindingSource;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Index4BindingSource = value;
            }
        }

        internal virtual System.Windows.Forms.BindingSource Index5BindingSource
        {
            get
            {
                return _Index5BindingSource;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Index5BindingSource = value;
            }
        }

        internal virtual System.Windows.Forms.BindingSource Index6BindingSource
        {
            get
            {
                return _Index6BindingSource;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Index6BindingSource = value;
            }
        }

        /// <summary>
        /// Like colIndex1Default, the column is stored as given. Null is accepted, and the property
        /// does no lookup.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIndex2Default
        {
            get
            {
                return _colIndex2Default;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colIndex2Default = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIndex3Default
        {
            get
            {
                return _colIndex3Default;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colIndex3Default = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIndex4Default
        {
            get
            {
                return _colIndex4Default;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colIndex4Default = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIndex5Default
        {
            get
            {
                return _colIndex5Default;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colIndex5Default = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIndex6Default
        {
            get
            {
                return _colIndex6Default;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colIndex6Default = value;
            }
        }

        /// <summary>
        /// Each grid look-up editor wires two events, KeyUp and Popup. Both are removed together
        /// and added together, so an editor never carries one subscription without the other.
        /// </summary>
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit RepositoryItemGridLookUpEdit1
        {
            get
            {
                return _RepositoryItemGridLookUpEdit1;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // Two delegates are needed because KeyUp uses KeyEventHandler while Popup uses the
                // plain EventHandler signature.
                System.Windows.Forms.KeyEventHandler keyUpEventHandler = RepositoryItemGridLookUpEdit_KeyUp;
                System.EventHandler eventHandler = RepositoryItemGridLookUpEdit_Popup;
                // Unhooking the previous editor stops RepositoryItemGridLookUpEdit_Popup from
                // firing for an editor this property no longer holds.
                if (_RepositoryItemGridLookUpEdit1 != null)
                {
                    _RepositoryItemGridLookUpEdit1.KeyUp -= keyUpEventHandler;
                    _RepositoryItemGridLookUpEdit1.Popup -= eventHandler;
                }

                // Setting the field between the removal and the addition means that an assignment
                // of null ends with no subscriptions and a null field.
                _RepositoryItemGridLookUpEdit1 = value;
                if (_RepositoryItemGridLookUpEdit1 != null)
                {
                    _RepositoryItemGridLookUpEdit1.KeyUp += keyUpEventHandler;
                    _RepositoryItemGridLookUpEdit1.Popup += eventHandler;
                }
            }
        }

        /// <summary>
        /// The drop-down view gets the same KeyUp handler as its editor. One handler method
        /// therefore receives key releases from both the editor and its grid, and only the sender
        /// argument shows which of them raised the event.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Views.Grid.GridView RepositoryItemGridLookUpEdit1View
        {
            get
            {
                return _RepositoryItemGridLookUpEdit1View;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // Only KeyUp is wired for the view. Popup belongs to the editor, not the view.
                System.Windows.Forms.KeyEventHandler eventHandler = RepositoryItemGridLookUpEdit_KeyUp;
                if (_RepositoryItemGridLookUpEdit1View != null)
                {
                    _RepositoryItemGridLookUpEdit1View.KeyUp -= eventHandler;
                }

                // If the same view is reassigned, it ends with a single KeyUp subscription, for
                // the same remove-then-add reason as the editors.
                _RepositoryItemGridLookUpEdit1View = value;
                if (_RepositoryItemGridLookUpEdit1View != null)
                {
                    _RepositoryItemGridLookUpEdit1View.KeyUp += eventHandler;
                }
            }
        }

        /// <summary>
        /// colName1 and colDescription1 are store-only columns. Nothing in this property ties them
        /// to RepositoryItemGridLookUpEdit1View.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colName1
        {
            get
            {
                return _colName1;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colName1 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDescription1
        {
            get
            {
                return _colDescription1;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colDescription1 = value;
            }
        }

        /// <summary>
        /// This editor repeats the wiring of RepositoryItemGridLookUpEdit1 and points to the very
        /// same handler methods. The handlers can tell the five editors apart only through the
        /// sender argument.
        /// </summary>
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit RepositoryItemGridLookUpEdit2
        {
            get
            {
                return _RepositoryItemGridLookUpEdit2;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.Windows.Forms.KeyEventHandler keyUpEventHandler = RepositoryItemGridLookUpEdit_KeyUp;
                System.EventHandler eventHandler = RepositoryItemGridLookUpEdit_Popup;
                if (_RepositoryItemGridLookUpEdit2 != null)
                {
                    _RepositoryItemGridLookUpEdit2.KeyUp -= keyUpEventHandler;
                    _RepositoryItemGridLookUpEdit2.Popup -= eventHandler;
                }

                // Swapping this field does not touch RepositoryItemGridLookUpEdit1 or its
                // subscriptions, because each editor property unhooks only its own previous
                // instance.
                _RepositoryItemGridLookUpEdit2 = value;
                if (_RepositoryItemGridLookUpEdit2 != null)
                {
                    _RepositoryItemGridLookUpEdit2.KeyUp += keyUpEventHandler;
                    _RepositoryItemGridLookUpEdit2.Popup += eventHandler;
                }
            }
        }

        /// <summary>
        /// This view, like the other four views, reuses RepositoryItemGridLookUpEdit_KeyUp, so that
        /// one method receives key releases from ten possible sources.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Views.Grid.GridView RepositoryItemGridLookUpEdit2View
        {
            get
            {
                return _RepositoryItemGridLookUpEdit2View;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.Windows.Forms.KeyEventHandler eventHandler = RepositoryItemGridLookUpEdit_KeyUp;
                if (_RepositoryItemGridLookUpEdit2View != null)
                {
                    _RepositoryItemGridLookUpEdit2View.KeyUp -= eventHandler;
                }

                _RepositoryItemGridLookUpEdit2View = value;
                if (_RepositoryItemGridLookUpEdit2View != null)
                {
                    _RepositoryItemGridLookUpEdit2View.KeyUp += eventHandler;
                }
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colName2
        {
            get
            {
                return _colName2;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colName2 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDescription2
        {
            get
            {
                return _colDescription2;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colDescription2 = value;
            }
        }

        /// <summary>
        /// Same wiring as editors 1 and 2. Assigning null here detaches both KeyUp and Popup from
        /// the previous editor and attaches nothing.
        /// </summary>
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit RepositoryItemGridLookUpEdit3
        {
            get
            {
                return _RepositoryItemGridLookUpEdit3;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.Windows.Forms.KeyEventHandler keyUpEventHandler = RepositoryItemGridLookUpEdit_KeyUp;
                System.EventHandler eventHandler = RepositoryItemGridLookUpEdit_Popup;
                if (_RepositoryItemGridLookUpEdit3 != null)
                {
                    _RepositoryItemGridLookUpEdit3.KeyUp -= keyUpEventHandler;
                    _RepositoryItemGridLookUpEdit3.Popup -= eventHandler;
                }

                _RepositoryItemGridLookUpEdit3 = value;
                if (_RepositoryItemGridLookUpEdit3 != null)
                {
                    _RepositoryItemGridLookUpEdit3.KeyUp += keyUpEventHandler;
                    _RepositoryItemGridLookUpEdit3.Popup += eventHandler;
                }
            }
        }

        /// <summary>
        /// The view's setter is synchronized on the form, just like the editor's. Assigning an
        /// editor and its view from two threads still runs the two setters one at a time.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Views.Grid.GridView RepositoryItemGridLookUpEdit3View
        {
            get
            {
                return _RepositoryItemGridLookUpEdit3View;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.Windows.Forms.KeyEventHandler eventHandler = RepositoryItemGridLookUpEdit_KeyUp;
                if (_RepositoryItemGridLookUpEdit3View != null)
                {
                    _RepositoryItemGridLookUpEdit3View.KeyUp -= eventHandler;
                }

                _RepositoryItemGridLookUpEdit3View = value;
                if (_RepositoryItemGridLookUpEdit3View != null)
                {
                    _RepositoryItemGridLookUpEdit3View.KeyUp += eventHandler;
                }
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colName3
        {
            get
            {
                return _colName3;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colName3 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDescription3
        {
            get
            {
                return _colDescription3;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colDescription3 = value;
            }
        }

        /// <summary>
        /// The fourth grid look-up editor keeps the same remove-then-add order. Reassigning the
        /// same instance leaves one KeyUp and one Popup subscription.
        /// </summary>
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit RepositoryItemGridLookUpEdit4
        {
            get
            {
                return _RepositoryItemGridLookUpEdit4;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.Windows.Forms.KeyEventHandler keyUpEventHandler = RepositoryItemGridLookUpEdit_KeyUp;
                System.EventHandler eventHandler = RepositoryItemGridLookUpEdit_Popup;
                if (_RepositoryItemGridLookUpEdit4 != null)
                {
                    _RepositoryItemGridLookUpEdit4.KeyUp -= keyUpEventHandler;
                    _RepositoryItemGridLookUpEdit4.Popup -= eventHandler;
                }

                _RepositoryItemGridLookUpEdit4 = value;
                if (_RepositoryItemGridLookUpEdit4 != null)
                {
                    _RepositoryItemGridLookUpEdit4.KeyUp += keyUpEventHandler;
                    _RepositoryItemGridLookUpEdit4.Popup += eventHandler;
                }
            }
        }

        /// <summary>
        /// The view's KeyUp is independent of editor 4's. Replacing the editor does not unhook this
        /// view, and replacing the view does not unhook the editor.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Views.Grid.GridView RepositoryItemGridLookUpEdit4View
        {
            get
            {
                return _RepositoryItemGridLookUpEdit4View;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.Windows.Forms.KeyEventHandler eventHandler = RepositoryItemGridLookUpEdit_KeyUp;
                if (_RepositoryItemGridLookUpEdit4View != null)
                {
                    _RepositoryItemGridLookUpEdit4View.KeyUp -= eventHandler;
                }

                _RepositoryItemGridLookUpEdit4View = value;
                if (_RepositoryItemGridLookUpEdit4View != null)
                {
                    _RepositoryItemGridLookUpEdit4View.KeyUp += eventHandler;
                }
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colName4
        {
            get
            {
                return _colName4;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colName4 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDescription4
        {
            get
            {
                return _colDescription4;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colDescription4 = value;
            }
        }

        /// <summary>
        /// The fifth editor repeats the pattern. Its Popup events go to the same
        /// RepositoryItemGridLookUpEdit_Popup as the other four editors.
        /// </summary>
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit RepositoryItemGridLookUpEdit5
        {
            get
            {
                return _RepositoryItemGridLookUpEdit5;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.Windows.Forms.KeyEventHandler keyUpEventHandler = RepositoryItemGridLookUpEdit_KeyUp;
                System.EventHandler eventHandler = RepositoryItemGridLookUpEdit_Popup;
                if (_RepositoryItemGridLookUpEdit5 != null)
                {
                    _RepositoryItemGridLookUpEdit5.KeyUp -= keyUpEventHandler;
                    _RepositoryItemGridLookUpEdit5.Popup -= eventHandler;
                }

                // Removal happens before this line, so even an exception thrown by += below would
                // leave the previous editor already unhooked.
                _RepositoryItemGridLookUpEdit5 = value;
                if (_RepositoryItemGridLookUpEdit5 != null)
                {
                    _RepositoryItemGridLookUpEdit5.KeyUp += keyUpEventHandler;
                    _RepositoryItemGridLookUpEdit5.Popup += eventHandler;
                }
            }
        }

        /// <summary>
        /// The fifth view shares the KeyUp handler with all the other editors and views.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Views.Grid.GridView RepositoryItemGridLookUpEdit5View
        {
            get
            {
                return _RepositoryItemGridLookUpEdit5View;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.Windows.Forms.KeyEventHandler eventHandler = RepositoryItemGridLookUpEdit_KeyUp;
                if (_RepositoryItemGridLookUpEdit5View != null)
                {
                    _RepositoryItemGridLookUpEdit5View.KeyUp -= eventHandler;
                }

                // With the old view unhooked before this assignment, only the view now stored here
                // reports KeyUp to the form.
                _RepositoryItemGridLookUpEdit5View = value;
                if (_RepositoryItemGridLookUpEdit5View != null)
                {
                    _RepositoryItemGridLookUpEdit5View.KeyUp += eventHandler;
                }
            }
        }
    }
}
