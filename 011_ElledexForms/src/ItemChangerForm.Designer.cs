using Elledex.Core;
using PGK.Extensions;
using DevExpress.XtraBars;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Forms
{
    public partial class ItemChangerForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        // Properties
        internal virtual DevExpress.XtraGrid.Views.Grid.GridView GridViewIndex3
        {
            get { return _GridViewIndex3; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _GridViewIndex3 = value; }
        }

        internal virtual DevExpress.XtraEditors.GridLookUpEdit GridLookUpEditIndex4
        {
            get { return _GridLookUpEditIndex4; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _GridLookUpEditIndex4 = value; }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonControl RibbonControl6
        {
            get { return _RibbonControl6; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _RibbonControl6 = value; }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem21
        {
            get { return _BarButtonItem21; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _BarButtonItem21 = value; }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem22
        {
            get { return _BarButtonItem22; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _BarButtonItem22 = value; }
        }

        internal virtual DevExpress.XtraBars.BarStaticItem BarStaticItem6
        {
            get { return _BarStaticItem6; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _BarStaticItem6 = value; }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem23
        {
            get { return _BarButtonItem23; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _BarButtonItem23 = value; }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem24
        {
            get { return _BarButtonItem24; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _BarButtonItem24 = value; }
        }

        internal virtual DevExpress.XtraBars.BarCheckItem BarCheckItem6
        {
            get { return _BarCheckItem6; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _BarCheckItem6 = value; }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPage RibbonPage6
        {
            get { return _RibbonPage6; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _RibbonPage6 = value; }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup11
        {
            get { return _RibbonPageGroup11; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _RibbonPageGroup11 = value; }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup12
        {
            get { return _RibbonPageGroup12; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _RibbonPageGroup12 = value; }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonStatusBar RibbonStatusBar6
        {
            get { return _RibbonStatusBar6; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _RibbonStatusBar6 = value; }
        }

        internal virtual DevExpress.XtraGrid.Views.Grid.GridView GridViewIndex4
        {
            get { return _GridViewIndex4; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _GridViewIndex4 = value; }
        }

        internal virtual DevExpress.XtraEditors.GridLookUpEdit GridLookUpEditIndex5
        {
            get { return _GridLookUpEditIndex5; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _GridLookUpEditIndex5 = value; }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonControl RibbonControl7
        {
            get { return _RibbonControl7; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _RibbonControl7 = value; }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem25
        {
            get { return _BarButtonItem25; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _BarButtonItem25 = value; }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem26
        {
            get { return _BarButtonItem26; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _BarButtonItem26 = value; }
        }

        internal virtual DevExpress.XtraBars.BarStaticItem BarStaticItem7
        {
            get { return _BarStaticItem7; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _BarStaticItem7 = value; }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem27
        {
            get { return _BarButtonItem27; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _BarButtonItem27 = value; }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem28
        {
            get { return _BarButtonItem28; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _BarButtonItem28 = value; }
        }

        internal virtual DevExpress.XtraBars.BarCheckItem BarCheckItem7
        {
            get { return _BarCheckItem7; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _BarCheckItem7 = value; }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPage RibbonPage7
        {
            get { return _RibbonPage7; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _RibbonPage7 = value; }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup13
        {
            get { return _RibbonPageGroup13; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _RibbonPageGroup13 = value; }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup14
        {
            get { return _RibbonPageGroup14; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _RibbonPageGroup14 = value; }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonStatusBar RibbonStatusBar7
        {
            get { return _RibbonStatusBar7; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _RibbonStatusBar7 = value; }
        }

        internal virtual DevExpress.XtraGrid.Views.Grid.GridView GridViewIndex5
        {
            get { return _GridViewIndex5; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _GridViewIndex5 = value; }
        }

        internal virtual DevExpress.XtraEditors.GridLookUpEdit GridLookUpEditIndex6
        {
            get { return _GridLookUpEditIndex6; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _GridLookUpEditIndex6 = value; }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonControl RibbonControl8
        {
            get { return _RibbonControl8; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _RibbonControl8 = value; }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem29
        {
            get { return _BarButtonItem29; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _BarButtonItem29 = value; }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem30
        {
            get { return _BarButtonItem30; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _BarButtonItem30 = value; }
        }

        internal virtual DevExpress.XtraBars.BarStaticItem BarStaticItem8
        {
            get { return _BarStaticItem8; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _BarStaticItem8 = value; }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem31
        {
            get { return _BarButtonItem31; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _BarButtonItem31 = value; }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem32
        {
            get { return _BarButtonItem32; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _BarButtonItem32 = value; }
        }

        internal virtual DevExpress.XtraBars.BarCheckItem BarCheckItem8
        {
            get { return _BarCheckItem8; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _BarCheckItem8 = value; }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPage RibbonPage8
        {
            get { return _RibbonPage8; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _RibbonPage8 = value; }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup15
        {
            get { return _RibbonPageGroup15; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _RibbonPageGroup15 = value; }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup16
        {
            get { return _RibbonPageGroup16; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _RibbonPageGroup16 = value; }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonStatusBar RibbonStatusBar8
        {
            get { return _RibbonStatusBar8; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _RibbonStatusBar8 = value; }
        }

        internal virtual DevExpress.XtraGrid.Views.Grid.GridView GridViewIndex6
        {
            get { return _GridViewIndex6; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _GridViewIndex6 = value; }
        }

        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemIndex1
        {
            get { return _LayoutControlItemIndex1; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _LayoutControlItemIndex1 = value; }
        }

        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemIndex2
        {
            get { return _LayoutControlItemIndex2; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _LayoutControlItemIndex2 = value; }
        }

        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemIndex3
        {
            get { return _LayoutControlItemIndex3; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _LayoutControlItemIndex3 = value; }
        }

        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemIndex4
        {
            get { return _LayoutControlItemIndex4; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _LayoutControlItemIndex4 = value; }
        }

        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemIndex5
        {
            get { return _LayoutControlItemIndex5; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _LayoutControlItemIndex5 = value; }
        }

        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemIndex6
        {
            get { return _LayoutControlItemIndex6; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _LayoutControlItemIndex6 = value; }
        }

        internal virtual System.Windows.Forms.BindingSource Index1BindingSource
        {
            get { return _Index1BindingSource; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _Index1BindingSource = value; }
        }

        internal virtual System.Windows.Forms.BindingSource Index2BindingSource
        {
            get { return _Index2BindingSource; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _Index2BindingSource = value; }
        }

        internal virtual System.Windows.Forms.BindingSource Index3BindingSource
        {
            get { return _Index3BindingSource; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _Index3BindingSource = value; }
        }

        internal virtual System.Windows.Forms.BindingSource Index4BindingSource
        {
            get { return _Index4BindingSource; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _Index4BindingSource = value; }
        }

        internal virtual System.Windows.Forms.BindingSource Index5BindingSource
        {
            get { return _Index5BindingSource; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _Index5BindingSource = value; }
        }

        internal virtual System.Windows.Forms.BindingSource Index6BindingSource
        {
            get { return _Index6BindingSource; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _Index6BindingSource = value; }
        }

        internal virtual DevExpress.XtraEditors.GridLookUpEdit GridLookUpEditIndex1VorbContact
        {
            get { return _GridLookUpEditIndex1VorbContact; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _GridLookUpEditIndex1VorbContact = value; }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonControl RibbonControl9
        {
            get { return _RibbonControl9; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _RibbonControl9 = value; }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem33
        {
            get { return _BarButtonItem33; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _BarButtonItem33 = value; }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem34
        {
            get { return _BarButtonItem34; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _BarButtonItem34 = value; }
        }

        internal virtual DevExpress.XtraBars.BarStaticItem BarStaticItem9
        {
            get { return _BarStaticItem9; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _BarStaticItem9 = value; }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem35
        {
            get { return _BarButtonItem35; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _BarButtonItem35 = value; }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem36
        {
            get { return _BarButtonItem36; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _BarButtonItem36 = value; }
        }

        internal virtual DevExpress.XtraBars.BarCheckItem BarCheckItem9
        {
            get { return _BarCheckItem9; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _BarCheckItem9 = value; }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPage RibbonPage9
        {
            get { return _RibbonPage9; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _RibbonPage9 = value; }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup17
        {
            get { return _RibbonPageGroup17; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _RibbonPageGroup17 = value; }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup18
        {
            get { return _RibbonPageGroup18; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _RibbonPageGroup18 = value; }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonStatusBar RibbonStatusBar9
        {
            get { return _RibbonStatusBar9; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _RibbonStatusBar9 = value; }
        }

        internal virtual DevExpress.XtraGrid.Views.Grid.GridView GridView3
        {
            get { return _GridView3; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _GridView3 = value; }
        }

        internal virtual DevExpress.XtraEditors.GridLookUpEdit GridLookUpEditIndex2VorbContact
        {
            get { return _GridLookUpEditIndex2VorbContact; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _GridLookUpEditIndex2VorbContact = value; }
        }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonControl RibbonControl11
        {
            get { return _RibbonControl11; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _RibbonControl11 = value; }
        }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem41
        {
            get { return _BarButtonItem41; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _BarButtonItem41 = value; }
        }
    }
}
