using Elledex.Core;
using PGK.Extensions;
using System.Diagnostics;
using System.Runtime.CompilerServices;
using DevExpress.XtraBars;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid.Filter;
using DevExpress.XtraLayout;
namespace Elledex.Forms
{
    public partial class ItemChangerForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {

        private BarButtonItem _BarButtonItem42;

        internal virtual BarButtonItem BarButtonItem42
        {
            [DebuggerNonUserCode()]
            get
            {
                return _BarButtonItem42;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItem42 = value;
            }
        }

        private BarStaticItem _BarStaticItem11;

        internal virtual BarStaticItem BarStaticItem11
        {
            [DebuggerNonUserCode()]
            get
            {
                return _BarStaticItem11;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarStaticItem11 = value;
            }
        }

        private BarButtonItem _BarButtonItem43;

        internal virtual BarButtonItem BarButtonItem43
        {
            [DebuggerNonUserCode()]
            get
            {
                return _BarButtonItem43;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItem43 = value;
            }
        }

        private BarButtonItem _BarButtonItem44;

        internal virtual BarButtonItem BarButtonItem44
        {
            [DebuggerNonUserCode()]
            get
            {
                return _BarButtonItem44;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItem44 = value;
            }
        }

        private BarCheckItem _BarCheckItem11;

        internal virtual BarCheckItem BarCheckItem11
        {
            [DebuggerNonUserCode()]
            get
            {
                return _BarCheckItem11;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarCheckItem11 = value;
            }
        }

        private DevExpress.XtraBars.Ribbon.RibbonPage _RibbonPage11;

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPage RibbonPage11
        {
            [DebuggerNonUserCode()]
            get
            {
                return _RibbonPage11;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPage11 = value;
            }
        }

        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroup21;

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup21
        {
            [DebuggerNonUserCode()]
            get
            {
                return _RibbonPageGroup21;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroup21 = value;
            }
        }

        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroup22;

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup22
        {
            [DebuggerNonUserCode()]
            get
            {
                return _RibbonPageGroup22;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroup22 = value;
            }
        }

        private DevExpress.XtraBars.Ribbon.RibbonStatusBar _RibbonStatusBar11;

        internal virtual DevExpress.XtraBars.Ribbon.RibbonStatusBar RibbonStatusBar11
        {
            [DebuggerNonUserCode()]
            get
            {
                return _RibbonStatusBar11;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonStatusBar11 = value;
            }
        }

        private DevExpress.XtraGrid.Views.Grid.GridView _GridView6;

        internal virtual DevExpress.XtraGrid.Views.Grid.GridView GridView6
        {
            [DebuggerNonUserCode()]
            get
            {
                return _GridView6;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _GridView6 = value;
            }
        }

        private GridLookUpEdit _GridLookUpEditIndex3VorbContact;

        internal virtual GridLookUpEdit GridLookUpEditIndex3VorbContact
        {
            [DebuggerNonUserCode()]
            get
            {
                return _GridLookUpEditIndex3VorbContact;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _GridLookUpEditIndex3VorbContact = value;
            }
        }

        private DevExpress.XtraBars.Ribbon.RibbonControl _RibbonControl12;

        internal virtual DevExpress.XtraBars.Ribbon.RibbonControl RibbonControl12
        {
            [DebuggerNonUserCode()]
            get
            {
                return _RibbonControl12;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonControl12 = value;
            }
        }

        private BarButtonItem _BarButtonItem45;

        internal virtual BarButtonItem BarButtonItem45
        {
            [DebuggerNonUserCode()]
            get
            {
                return _BarButtonItem45;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItem45 = value;
            }
        }

        private BarButtonItem _BarButtonItem46;

        internal virtual BarButtonItem BarButtonItem46
        {
            [DebuggerNonUserCode()]
            get
            {
                return _BarButtonItem46;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItem46 = value;
            }
        }

        private BarStaticItem _BarStaticItem12;

        internal virtual BarStaticItem BarStaticItem12
        {
            [DebuggerNonUserCode()]
            get
            {
                return _BarStaticItem12;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarStaticItem12 = value;
            }
        }

        private BarButtonItem _BarButtonItem47;

        internal virtual BarButtonItem BarButtonItem47
        {
            [DebuggerNonUserCode()]
            get
            {
                return _BarButtonItem47;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItem47 = value;
            }
        }

        private BarButtonItem _BarButtonItem48;

        internal virtual BarButtonItem BarButtonItem48
        {
            [DebuggerNonUserCode()]
            get
            {
                return _BarButtonItem48;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItem48 = value;
            }
        }

        private BarCheckItem _BarCheckItem12;

        internal virtual BarCheckItem BarCheckItem12
        {
            [DebuggerNonUserCode()]
            get
            {
                return _BarCheckItem12;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarCheckItem12 = value;
            }
        }

        private DevExpress.XtraBars.Ribbon.RibbonPage _RibbonPage12;

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPage RibbonPage12
        {
            [DebuggerNonUserCode()]
            get
            {
                return _RibbonPage12;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPage12 = value;
            }
        }

        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroup23;

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup23
        {
            [DebuggerNonUserCode()]
            get
            {
                return _RibbonPageGroup23;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroup23 = value;
            }
        }

        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroup24;

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup24
        {
            [DebuggerNonUserCode()]
            get
            {
                return _RibbonPageGroup24;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroup24 = value;
            }
        }

        private DevExpress.XtraBars.Ribbon.RibbonStatusBar _RibbonStatusBar12;

        internal virtual DevExpress.XtraBars.Ribbon.RibbonStatusBar RibbonStatusBar12
        {
            [DebuggerNonUserCode()]
            get
            {
                return _RibbonStatusBar12;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonStatusBar12 = value;
            }
        }

        private DevExpress.XtraGrid.Views.Grid.GridView _GridView7;

        internal virtual DevExpress.XtraGrid.Views.Grid.GridView GridView7
        {
            [DebuggerNonUserCode()]
            get
            {
                return _GridView7;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _GridView7 = value;
            }
        }

        private GridLookUpEdit _GridLookUpEditIndex4VorbContact;

        internal virtual GridLookUpEdit GridLookUpEditIndex4VorbContact
        {
            [DebuggerNonUserCode()]
            get
            {
                return _GridLookUpEditIndex4VorbContact;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _GridLookUpEditIndex4VorbContact = value;
            }
        }

        private DevExpress.XtraBars.Ribbon.RibbonControl _RibbonControl14;

        internal virtual DevExpress.XtraBars.Ribbon.RibbonControl RibbonControl14
        {
            [DebuggerNonUserCode()]
            get
            {
                return _RibbonControl14;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonControl14 = value;
            }
        }

        private BarButtonItem _BarButtonItem53;

        internal virtual BarButtonItem BarButtonItem53
        {
            [DebuggerNonUserCode()]
            get
            {
                return _BarButtonItem53;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItem53 = value;
            }
        }

        private BarButtonItem _BarButtonItem54;

        internal virtual BarButtonItem BarButtonItem54
        {
            [DebuggerNonUserCode()]
            get
            {
                return _BarButtonItem54;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItem54 = value;
            }
        }

        private BarStaticItem _BarStaticItem14;

        internal virtual BarStaticItem BarStaticItem14
        {
            [DebuggerNonUserCode()]
            get
            {
                return _BarStaticItem14;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarStaticItem14 = value;
            }
        }

        private BarButtonItem _BarButtonItem55;

        internal virtual BarButtonItem BarButtonItem55
        {
            [DebuggerNonUserCode()]
            get
            {
                return _BarButtonItem55;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItem55 = value;
            }
        }

        private BarButtonItem _BarButtonItem56;

        internal virtual BarButtonItem BarButtonItem56
        {
            [DebuggerNonUserCode()]
            get
            {
                return _BarButtonItem56;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItem56 = value;
            }
        }

        private BarCheckItem _BarCheckItem14;

        internal virtual BarCheckItem BarCheckItem14
        {
            [DebuggerNonUserCode()]
            get
            {
                return _BarCheckItem14;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarCheckItem14 = value;
            }
        }

        private DevExpress.XtraBars.Ribbon.RibbonPage _RibbonPage14;

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPage RibbonPage14
        {
            [DebuggerNonUserCode()]
            get
            {
                return _RibbonPage14;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPage14 = value;
            }
        }

        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroup27;

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup27
        {
            [DebuggerNonUserCode()]
            get
            {
                return _RibbonPageGroup27;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroup27 = value;
            }
        }

        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroup28;

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup28
        {
            [DebuggerNonUserCode()]
            get
            {
                return _RibbonPageGroup28;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroup28 = value;
            }
        }

        private DevExpress.XtraBars.Ribbon.RibbonStatusBar _RibbonStatusBar14;

        internal virtual DevExpress.XtraBars.Ribbon.RibbonStatusBar RibbonStatusBar14
        {
            [DebuggerNonUserCode()]
            get
            {
                return _RibbonStatusBar14;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonStatusBar14 = value;
            }
        }

        private DevExpress.XtraGrid.Views.Grid.GridView _GridView9;

        internal virtual DevExpress.XtraGrid.Views.Grid.GridView GridView9
        {
            [DebuggerNonUserCode()]
            get
            {
                return _GridView9;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _GridView9 = value;
            }
        }

        private GridLookUpEdit _GridLookUpEditIndex5VorbContact;

        internal virtual GridLookUpEdit GridLookUpEditIndex5VorbContact
        {
            [DebuggerNonUserCode()]
            get
            {
                return _GridLookUpEditIndex5VorbContact;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _GridLookUpEditIndex5VorbContact = value;
            }
        }

        private DevExpress.XtraBars.Ribbon.RibbonControl _RibbonControl10;

        internal virtual DevExpress.XtraBars.Ribbon.RibbonControl RibbonControl10
        {
            [DebuggerNonUserCode()]
            get
            {
                return _RibbonControl10;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonControl10 = value;
            }
        }

        private BarButtonItem _BarButtonItem37;

        internal virtual BarButtonItem BarButtonItem37
        {
            [DebuggerNonUserCode()]
            get
            {
                return _BarButtonItem37;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItem37 = value;
            }
        }

        private BarButtonItem _BarButtonItem38;

        internal virtual BarButtonItem BarButtonItem38
        {
            [DebuggerNonUserCode()]
            get
            {
                return _BarButtonItem38;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItem38 = value;
            }
        }

        private BarStaticItem _BarStaticItem10;

        internal virtual BarStaticItem BarStaticItem10
        {
            [DebuggerNonUserCode()]
            get
            {
                return _BarStaticItem10;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarStaticItem10 = value;
            }
        }

        private BarButtonItem _BarButtonItem39;

        internal virtual BarButtonItem BarButtonItem39
        {
            [DebuggerNonUserCode()]
            get
            {
                return _BarButtonItem39;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItem39 = value;
            }
        }

        private BarButtonItem _BarButtonItem40;

        internal virtual BarButtonItem BarButtonItem40
        {
            [DebuggerNonUserCode()]
            get
            {
                return _BarButtonItem40;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItem40 = value;
            }
        }

        private BarCheckItem _BarCheckItem10;

        internal virtual BarCheckItem BarCheckItem10
        {
            [DebuggerNonUserCode()]
            get
            {
                return _BarCheckItem10;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarCheckItem10 = value;
            }
        }

        private DevExpress.XtraBars.Ribbon.RibbonPage _RibbonPage10;

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPage RibbonPage10
        {
            [DebuggerNonUserCode()]
            get
            {
                return _RibbonPage10;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPage10 = value;
            }
        }

        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroup19;

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup19
        {
            [DebuggerNonUserCode()]
            get
            {
                return _RibbonPageGroup19;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroup19 = value;
            }
        }

        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroup20;

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup20
        {
            [DebuggerNonUserCode()]
            get
            {
                return _RibbonPageGroup20;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroup20 = value;
            }
        }

        private DevExpress.XtraBars.Ribbon.RibbonStatusBar _RibbonStatusBar10;

        internal virtual DevExpress.XtraBars.Ribbon.RibbonStatusBar RibbonStatusBar10
        {
            [DebuggerNonUserCode()]
            get
            {
                return _RibbonStatusBar10;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonStatusBar10 = value;
            }
        }

        private DevExpress.XtraGrid.Views.Grid.GridView _GridView4;

        internal virtual DevExpress.XtraGrid.Views.Grid.GridView GridView4
        {
            [DebuggerNonUserCode()]
            get
            {
                return _GridView4;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _GridView4 = value;
            }
        }

        private GridLookUpEdit _GridLookUpEditIndex6VorbContact;

        internal virtual GridLookUpEdit GridLookUpEditIndex6VorbContact
        {
            [DebuggerNonUserCode()]
            get
            {
                return _GridLookUpEditIndex6VorbContact;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _GridLookUpEditIndex6VorbContact = value;
            }
        }

        private DevExpress.XtraBars.Ribbon.RibbonControl _RibbonControl13;

        internal virtual DevExpress.XtraBars.Ribbon.RibbonControl RibbonControl13
        {
            [DebuggerNonUserCode()]
            get
            {
                return _RibbonControl13;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonControl13 = value;
            }
        }

        private BarButtonItem _BarButtonItem49;

        internal virtual BarButtonItem BarButtonItem49
        {
            [DebuggerNonUserCode()]
            get
            {
                return _BarButtonItem49;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItem49 = value;
            }
        }

        private BarButtonItem _BarButtonItem50;

        internal virtual BarButtonItem BarButtonItem50
        {
            [DebuggerNonUserCode()]
            get
            {
                return _BarButtonItem50;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItem50 = value;
            }
        }

        private BarStaticItem _BarStaticItem13;

        internal virtual BarStaticItem BarStaticItem13
        {
            [DebuggerNonUserCode()]
            get
            {
                return _BarStaticItem13;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarStaticItem13 = value;
            }
        }

        private BarButtonItem _BarButtonItem51;

        internal virtual BarButtonItem BarButtonItem51
        {
            [DebuggerNonUserCode()]
            get
            {
                return _BarButtonItem51;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItem51 = value;
            }
        }

        private BarButtonItem _BarButtonItem52;

        internal virtual BarButtonItem BarButtonItem52
        {
            [DebuggerNonUserCode()]
            get
            {
                return _BarButtonItem52;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItem52 = value;
            }
        }

        private BarCheckItem _BarCheckItem13;

        internal virtual BarCheckItem BarCheckItem13
        {
            [DebuggerNonUserCode()]
            get
            {
                return _BarCheckItem13;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _BarCheckItem13 = value;
            }
        }

        private DevExpress.XtraBars.Ribbon.RibbonPage _RibbonPage13;

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPage RibbonPage13
        {
            [DebuggerNonUserCode()]
            get
            {
                return _RibbonPage13;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPage13 = value;
            }
        }

        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroup25;

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup25
        {
            [DebuggerNonUserCode()]
            get
            {
                return _RibbonPageGroup25;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroup25 = value;
            }
        }

        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroup26;

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup26
        {
            [DebuggerNonUserCode()]
            get
            {
                return _RibbonPageGroup26;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroup26 = value;
            }
        }

        private DevExpress.XtraBars.Ribbon.RibbonStatusBar _RibbonStatusBar13;

        internal virtual DevExpress.XtraBars.Ribbon.RibbonStatusBar RibbonStatusBar13
        {
            [DebuggerNonUserCode()]
            get
            {
                return _RibbonStatusBar13;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RibbonStatusBar13 = value;
            }
        }

        private DevExpress.XtraGrid.Views.Grid.GridView _GridView8;

        internal virtual DevExpress.XtraGrid.Views.Grid.GridView GridView8
        {
            [DebuggerNonUserCode()]
            get
            {
                return _GridView8;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _GridView8 = value;
            }
        }

        private LayoutControlItem _LayoutControlItemIndex1VorbContact;

        internal virtual LayoutControlItem LayoutControlItemIndex1VorbContact
        {
            [DebuggerNonUserCode()]
            get
            {
                return _LayoutControlItemIndex1VorbContact;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LayoutControlItemIndex1VorbContact = value;
            }
        }

        private LayoutControlItem _LayoutControlItemIndex2VorbContact;

        internal virtual LayoutControlItem LayoutControlItemIndex2VorbContact
        {
            [DebuggerNonUserCode()]
            get
            {
                return _LayoutControlItemIndex2VorbContact;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LayoutControlItemIndex2VorbContact = value;
            }
        }

        private LayoutControlItem _LayoutControlItemIndex3VorbContact;

        internal virtual LayoutControlItem LayoutControlItemIndex3VorbContact
        {
            [DebuggerNonUserCode()]
            get
            {
                return _LayoutControlItemIndex3VorbContact;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LayoutControlItemIndex3VorbContact = value;
            }
        }

        private LayoutControlItem _LayoutControlItemIndex4VorbContact;

        internal virtual LayoutControlItem LayoutControlItemIndex4VorbContact
        {
            [DebuggerNonUserCode()]
            get
            {
                return _LayoutControlItemIndex4VorbContact;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LayoutControlItemIndex4VorbContact = value;
            }
        }

        private LayoutControlItem _LayoutControlItemIndex5VorbContact;

        internal virtual LayoutControlItem LayoutControlItemIndex5VorbContact
        {
            [DebuggerNonUserCode()]
            get
            {
                return _LayoutControlItemIndex5VorbContact;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LayoutControlItemIndex5VorbContact = value;
            }
        }

        private LayoutControlItem _LayoutControlItemIndex6VorbContact;

        internal virtual LayoutControlItem LayoutControlItemIndex6VorbContact
        {
            [DebuggerNonUserCode()]
            get
            {
                return _LayoutControlItemIndex6VorbContact;
            }

            [DebuggerNonUserCode()]
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LayoutControlItemIndex6VorbContact = value;
            }
        }
    }
}
