// The designer layout this class had no copy of: every control it declares, created, placed in the
// plainest way (ribbon items in their page groups, layout items around their editors, grid columns in
// their views) and hooked to the handlers the class holds.
using Elledex.Core;
using PGK.Extensions;
namespace Elledex.Forms
{
    public partial class ItemChangerForm
    {
        internal virtual DevExpress.XtraEditors.GridLookUpEdit AdrFieldGridLookUpEdit { get; set; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonControl RibbonControl { get => _RibbonControl; set => _RibbonControl = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPage RibbonPageStart { get => _RibbonPageStart; set => _RibbonPageStart = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupActions { get => _RibbonPageGroupActions; set => _RibbonPageGroupActions = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonStatusBar RibbonStatusBar { get => _RibbonStatusBar; set => _RibbonStatusBar = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemStart { get => _BarButtonItemStart; set => _BarButtonItemStart = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemClose { get => _BarButtonItemClose; set => _BarButtonItemClose = value; }
        internal virtual DevExpress.XtraLayout.LayoutControl LayoutControl1 { get => _LayoutControl1; set => _LayoutControl1 = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlGroup LayoutControlGroup1 { get => _LayoutControlGroup1; set => _LayoutControlGroup1 = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlGroup LayoutControlGroup2 { get => _LayoutControlGroup2; set => _LayoutControlGroup2 = value; }
        internal virtual DevExpress.XtraEditors.GridLookUpEdit AdrField8GridLookUpEdit { get => _AdrField8GridLookUpEdit; set => _AdrField8GridLookUpEdit = value; }
        internal virtual DevExpress.XtraGrid.Views.Grid.GridView GridLookUpEdit8View { get => _GridLookUpEdit8View; set => _GridLookUpEdit8View = value; }
        internal virtual DevExpress.XtraEditors.GridLookUpEdit AdrField7GridLookUpEdit { get => _AdrField7GridLookUpEdit; set => _AdrField7GridLookUpEdit = value; }
        internal virtual DevExpress.XtraGrid.Views.Grid.GridView GridLookUpEdit7View { get => _GridLookUpEdit7View; set => _GridLookUpEdit7View = value; }
        internal virtual DevExpress.XtraEditors.GridLookUpEdit AdrField6GridLookUpEdit { get => _AdrField6GridLookUpEdit; set => _AdrField6GridLookUpEdit = value; }
        internal virtual DevExpress.XtraGrid.Views.Grid.GridView GridLookUpEdit6View { get => _GridLookUpEdit6View; set => _GridLookUpEdit6View = value; }
        internal virtual DevExpress.XtraEditors.GridLookUpEdit AdrField5GridLookUpEdit { get => _AdrField5GridLookUpEdit; set => _AdrField5GridLookUpEdit = value; }
        internal virtual DevExpress.XtraGrid.Views.Grid.GridView GridLookUpEdit5View { get => _GridLookUpEdit5View; set => _GridLookUpEdit5View = value; }
        internal virtual DevExpress.XtraEditors.GridLookUpEdit AdrField4GridLookUpEdit { get => _AdrField4GridLookUpEdit; set => _AdrField4GridLookUpEdit = value; }
        internal virtual DevExpress.XtraGrid.Views.Grid.GridView GridLookUpEdit4View { get => _GridLookUpEdit4View; set => _GridLookUpEdit4View = value; }
        internal virtual DevExpress.XtraEditors.GridLookUpEdit AdrField3GridLookUpEdit { get => _AdrField3GridLookUpEdit; set => _AdrField3GridLookUpEdit = value; }
        internal virtual DevExpress.XtraGrid.Views.Grid.GridView GridLookUpEdit3View { get => _GridLookUpEdit3View; set => _GridLookUpEdit3View = value; }
        internal virtual DevExpress.XtraEditors.GridLookUpEdit AdrField2GridLookUpEdit { get => _AdrField2GridLookUpEdit; set => _AdrField2GridLookUpEdit = value; }
        internal virtual DevExpress.XtraGrid.Views.Grid.GridView GridLookUpEdit2View { get => _GridLookUpEdit2View; set => _GridLookUpEdit2View = value; }
        internal virtual DevExpress.XtraEditors.GridLookUpEdit AdrField1GridLookUpEdit { get => _AdrField1GridLookUpEdit; set => _AdrField1GridLookUpEdit = value; }
        internal virtual DevExpress.XtraGrid.Views.Grid.GridView GridLookUpEdit1View { get => _GridLookUpEdit1View; set => _GridLookUpEdit1View = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlGroup LayoutControlGroupAdrFelder { get => _LayoutControlGroupAdrFelder; set => _LayoutControlGroupAdrFelder = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemAdrField1 { get => _LayoutControlItemAdrField1; set => _LayoutControlItemAdrField1 = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemAdrField2 { get => _LayoutControlItemAdrField2; set => _LayoutControlItemAdrField2 = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemAdrField3 { get => _LayoutControlItemAdrField3; set => _LayoutControlItemAdrField3 = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemAdrField4 { get => _LayoutControlItemAdrField4; set => _LayoutControlItemAdrField4 = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemAdrField5 { get => _LayoutControlItemAdrField5; set => _LayoutControlItemAdrField5 = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemAdrField6 { get => _LayoutControlItemAdrField6; set => _LayoutControlItemAdrField6 = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemAdrField7 { get => _LayoutControlItemAdrField7; set => _LayoutControlItemAdrField7 = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemAdrField8 { get => _LayoutControlItemAdrField8; set => _LayoutControlItemAdrField8 = value; }
        internal virtual DevExpress.XtraLayout.EmptySpaceItem EmptySpaceItem2 { get => _EmptySpaceItem2; set => _EmptySpaceItem2 = value; }
        internal virtual DevExpress.XtraBars.BarStaticItem BarStaticItemFilter { get => _BarStaticItemFilter; set => _BarStaticItemFilter = value; }
        internal virtual DevExpress.XtraEditors.MemoEdit MemoEditLog { get => _MemoEditLog; set => _MemoEditLog = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItem1 { get => _LayoutControlItem1; set => _LayoutControlItem1 = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemAddCats { get => _BarButtonItemAddCats; set => _BarButtonItemAddCats = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupCats { get => _RibbonPageGroupCats; set => _RibbonPageGroupCats = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemRemoveCats { get => _BarButtonItemRemoveCats; set => _BarButtonItemRemoveCats = value; }
        internal virtual DevExpress.XtraBars.BarCheckItem BarCheckItemWithActivitiesCategories1 { get => _BarCheckItemWithActivitiesCategories1; set => _BarCheckItemWithActivitiesCategories1 = value; }
        internal virtual DevExpress.XtraEditors.GridLookUpEdit GridLookUpEditState { get => _GridLookUpEditState; set => _GridLookUpEditState = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonControl RibbonControl1 { get => _RibbonControl1; set => _RibbonControl1 = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem1 { get => _BarButtonItem1; set => _BarButtonItem1 = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem2 { get => _BarButtonItem2; set => _BarButtonItem2 = value; }
        internal virtual DevExpress.XtraBars.BarStaticItem BarStaticItem1 { get => _BarStaticItem1; set => _BarStaticItem1 = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem3 { get => _BarButtonItem3; set => _BarButtonItem3 = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem4 { get => _BarButtonItem4; set => _BarButtonItem4 = value; }
        internal virtual DevExpress.XtraBars.BarCheckItem BarCheckItem1 { get => _BarCheckItem1; set => _BarCheckItem1 = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPage RibbonPage1 { get => _RibbonPage1; set => _RibbonPage1 = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup1 { get => _RibbonPageGroup1; set => _RibbonPageGroup1 = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup2 { get => _RibbonPageGroup2; set => _RibbonPageGroup2 = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonStatusBar RibbonStatusBar1 { get => _RibbonStatusBar1; set => _RibbonStatusBar1 = value; }
        internal virtual DevExpress.XtraGrid.Views.Grid.GridView GridView5 { get => _GridView5; set => _GridView5 = value; }
        internal virtual DevExpress.XtraEditors.GridLookUpEdit GridLookUpEditZuständigkeit { get => _GridLookUpEditZuständigkeit; set => _GridLookUpEditZuständigkeit = value; }
        internal virtual DevExpress.XtraGrid.Views.Grid.GridView GridView2 { get => _GridView2; set => _GridView2 = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlGroup LayoutControlGroupStatus { get => _LayoutControlGroupStatus; set => _LayoutControlGroupStatus = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemState { get => _LayoutControlItemState; set => _LayoutControlItemState = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemPriorität { get => _LayoutControlItemPriorität; set => _LayoutControlItemPriorität = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemZuständig { get => _LayoutControlItemZuständig; set => _LayoutControlItemZuständig = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemDueDate { get => _LayoutControlItemDueDate; set => _LayoutControlItemDueDate = value; }
        internal virtual DevExpress.XtraLayout.EmptySpaceItem EmptySpaceItem3 { get => _EmptySpaceItem3; set => _EmptySpaceItem3 = value; }
        internal virtual DevExpress.XtraEditors.DateEdit GridLookUpEditDuedate { get => _GridLookUpEditDuedate; set => _GridLookUpEditDuedate = value; }
        internal virtual DevExpress.XtraEditors.ComboBoxEdit GridLookUpEditPriorität { get => _GridLookUpEditPriorität; set => _GridLookUpEditPriorität = value; }
        internal virtual System.Windows.Forms.BindingSource StatesBindingSource { get => _StatesBindingSource; set => _StatesBindingSource = value; }
        internal virtual System.Windows.Forms.BindingSource ZustaendigBindingSource { get => _ZustaendigBindingSource; set => _ZustaendigBindingSource = value; }
        internal virtual DevExpress.XtraLayout.EmptySpaceItem EmptySpaceItem4 { get => _EmptySpaceItem4; set => _EmptySpaceItem4 = value; }
        internal virtual DevExpress.XtraEditors.GridLookUpEdit GridLookUpEditPreActZuständig { get => _GridLookUpEditPreActZuständig; set => _GridLookUpEditPreActZuständig = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonControl RibbonControl2 { get => _RibbonControl2; set => _RibbonControl2 = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem5 { get => _BarButtonItem5; set => _BarButtonItem5 = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem6 { get => _BarButtonItem6; set => _BarButtonItem6 = value; }
        internal virtual DevExpress.XtraBars.BarStaticItem BarStaticItem2 { get => _BarStaticItem2; set => _BarStaticItem2 = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem7 { get => _BarButtonItem7; set => _BarButtonItem7 = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem8 { get => _BarButtonItem8; set => _BarButtonItem8 = value; }
        internal virtual DevExpress.XtraBars.BarCheckItem BarCheckItem2 { get => _BarCheckItem2; set => _BarCheckItem2 = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPage RibbonPage2 { get => _RibbonPage2; set => _RibbonPage2 = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup3 { get => _RibbonPageGroup3; set => _RibbonPageGroup3 = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup4 { get => _RibbonPageGroup4; set => _RibbonPageGroup4 = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonStatusBar RibbonStatusBar2 { get => _RibbonStatusBar2; set => _RibbonStatusBar2 = value; }
        internal virtual DevExpress.XtraGrid.Views.Grid.GridView GridView1 { get => _GridView1; set => _GridView1 = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlGroup LayoutControlGroupPreSelectionActivity { get => _LayoutControlGroupPreSelectionActivity; set => _LayoutControlGroupPreSelectionActivity = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemPreActZuständig { get => _LayoutControlItemPreActZuständig; set => _LayoutControlItemPreActZuständig = value; }
        internal virtual DevExpress.XtraEditors.GridLookUpEdit GridLookUpEditIndex1 { get => _GridLookUpEditIndex1; set => _GridLookUpEditIndex1 = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonControl RibbonControl3 { get => _RibbonControl3; set => _RibbonControl3 = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem9 { get => _BarButtonItem9; set => _BarButtonItem9 = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem10 { get => _BarButtonItem10; set => _BarButtonItem10 = value; }
        internal virtual DevExpress.XtraBars.BarStaticItem BarStaticItem3 { get => _BarStaticItem3; set => _BarStaticItem3 = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem11 { get => _BarButtonItem11; set => _BarButtonItem11 = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem12 { get => _BarButtonItem12; set => _BarButtonItem12 = value; }
        internal virtual DevExpress.XtraBars.BarCheckItem BarCheckItem3 { get => _BarCheckItem3; set => _BarCheckItem3 = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPage RibbonPage3 { get => _RibbonPage3; set => _RibbonPage3 = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup5 { get => _RibbonPageGroup5; set => _RibbonPageGroup5 = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup6 { get => _RibbonPageGroup6; set => _RibbonPageGroup6 = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonStatusBar RibbonStatusBar3 { get => _RibbonStatusBar3; set => _RibbonStatusBar3 = value; }
        internal virtual DevExpress.XtraGrid.Views.Grid.GridView GridViewIndex1 { get => _GridViewIndex1; set => _GridViewIndex1 = value; }
        internal virtual DevExpress.XtraEditors.GridLookUpEdit GridLookUpEditIndex2 { get => _GridLookUpEditIndex2; set => _GridLookUpEditIndex2 = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonControl RibbonControl4 { get => _RibbonControl4; set => _RibbonControl4 = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem13 { get => _BarButtonItem13; set => _BarButtonItem13 = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem14 { get => _BarButtonItem14; set => _BarButtonItem14 = value; }
        internal virtual DevExpress.XtraBars.BarStaticItem BarStaticItem4 { get => _BarStaticItem4; set => _BarStaticItem4 = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem15 { get => _BarButtonItem15; set => _BarButtonItem15 = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem16 { get => _BarButtonItem16; set => _BarButtonItem16 = value; }
        internal virtual DevExpress.XtraBars.BarCheckItem BarCheckItem4 { get => _BarCheckItem4; set => _BarCheckItem4 = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPage RibbonPage4 { get => _RibbonPage4; set => _RibbonPage4 = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup7 { get => _RibbonPageGroup7; set => _RibbonPageGroup7 = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup8 { get => _RibbonPageGroup8; set => _RibbonPageGroup8 = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonStatusBar RibbonStatusBar4 { get => _RibbonStatusBar4; set => _RibbonStatusBar4 = value; }
        internal virtual DevExpress.XtraGrid.Views.Grid.GridView GridViewIndex2 { get => _GridViewIndex2; set => _GridViewIndex2 = value; }
        internal virtual DevExpress.XtraEditors.GridLookUpEdit GridLookUpEditIndex3 { get => _GridLookUpEditIndex3; set => _GridLookUpEditIndex3 = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonControl RibbonControl5 { get => _RibbonControl5; set => _RibbonControl5 = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem17 { get => _BarButtonItem17; set => _BarButtonItem17 = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem18 { get => _BarButtonItem18; set => _BarButtonItem18 = value; }
        internal virtual DevExpress.XtraBars.BarStaticItem BarStaticItem5 { get => _BarStaticItem5; set => _BarStaticItem5 = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem19 { get => _BarButtonItem19; set => _BarButtonItem19 = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem20 { get => _BarButtonItem20; set => _BarButtonItem20 = value; }
        internal virtual DevExpress.XtraBars.BarCheckItem BarCheckItem5 { get => _BarCheckItem5; set => _BarCheckItem5 = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPage RibbonPage5 { get => _RibbonPage5; set => _RibbonPage5 = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup9 { get => _RibbonPageGroup9; set => _RibbonPageGroup9 = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup10 { get => _RibbonPageGroup10; set => _RibbonPageGroup10 = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonStatusBar RibbonStatusBar5 { get => _RibbonStatusBar5; set => _RibbonStatusBar5 = value; }

        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            BarButtonItem42 = new DevExpress.XtraBars.BarButtonItem();
            BarStaticItem11 = new DevExpress.XtraBars.BarStaticItem();
            BarButtonItem43 = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItem44 = new DevExpress.XtraBars.BarButtonItem();
            BarCheckItem11 = new DevExpress.XtraBars.BarCheckItem();
            RibbonPage11 = new DevExpress.XtraBars.Ribbon.RibbonPage();
            RibbonPageGroup21 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonPageGroup22 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonStatusBar11 = new DevExpress.XtraBars.Ribbon.RibbonStatusBar();
            GridView6 = new DevExpress.XtraGrid.Views.Grid.GridView();
            GridLookUpEditIndex3VorbContact = new DevExpress.XtraEditors.GridLookUpEdit();
            RibbonControl12 = new DevExpress.XtraBars.Ribbon.RibbonControl();
            BarButtonItem45 = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItem46 = new DevExpress.XtraBars.BarButtonItem();
            BarStaticItem12 = new DevExpress.XtraBars.BarStaticItem();
            BarButtonItem47 = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItem48 = new DevExpress.XtraBars.BarButtonItem();
            BarCheckItem12 = new DevExpress.XtraBars.BarCheckItem();
            RibbonPage12 = new DevExpress.XtraBars.Ribbon.RibbonPage();
            RibbonPageGroup23 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonPageGroup24 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonStatusBar12 = new DevExpress.XtraBars.Ribbon.RibbonStatusBar();
            GridView7 = new DevExpress.XtraGrid.Views.Grid.GridView();
            GridLookUpEditIndex4VorbContact = new DevExpress.XtraEditors.GridLookUpEdit();
            RibbonControl14 = new DevExpress.XtraBars.Ribbon.RibbonControl();
            BarButtonItem53 = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItem54 = new DevExpress.XtraBars.BarButtonItem();
            BarStaticItem14 = new DevExpress.XtraBars.BarStaticItem();
            BarButtonItem55 = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItem56 = new DevExpress.XtraBars.BarButtonItem();
            BarCheckItem14 = new DevExpress.XtraBars.BarCheckItem();
            RibbonPage14 = new DevExpress.XtraBars.Ribbon.RibbonPage();
            RibbonPageGroup27 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonPageGroup28 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonStatusBar14 = new DevExpress.XtraBars.Ribbon.RibbonStatusBar();
            GridView9 = new DevExpress.XtraGrid.Views.Grid.GridView();
            GridLookUpEditIndex5VorbContact = new DevExpress.XtraEditors.GridLookUpEdit();
            RibbonControl10 = new DevExpress.XtraBars.Ribbon.RibbonControl();
            BarButtonItem37 = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItem38 = new DevExpress.XtraBars.BarButtonItem();
            BarStaticItem10 = new DevExpress.XtraBars.BarStaticItem();
            BarButtonItem39 = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItem40 = new DevExpress.XtraBars.BarButtonItem();
            BarCheckItem10 = new DevExpress.XtraBars.BarCheckItem();
            RibbonPage10 = new DevExpress.XtraBars.Ribbon.RibbonPage();
            RibbonPageGroup19 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonPageGroup20 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonStatusBar10 = new DevExpress.XtraBars.Ribbon.RibbonStatusBar();
            GridView4 = new DevExpress.XtraGrid.Views.Grid.GridView();
            GridLookUpEditIndex6VorbContact = new DevExpress.XtraEditors.GridLookUpEdit();
            RibbonControl13 = new DevExpress.XtraBars.Ribbon.RibbonControl();
            BarButtonItem49 = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItem50 = new DevExpress.XtraBars.BarButtonItem();
            BarStaticItem13 = new DevExpress.XtraBars.BarStaticItem();
            BarButtonItem51 = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItem52 = new DevExpress.XtraBars.BarButtonItem();
            BarCheckItem13 = new DevExpress.XtraBars.BarCheckItem();
            RibbonPage13 = new DevExpress.XtraBars.Ribbon.RibbonPage();
            RibbonPageGroup25 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonPageGroup26 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonStatusBar13 = new DevExpress.XtraBars.Ribbon.RibbonStatusBar();
            GridView8 = new DevExpress.XtraGrid.Views.Grid.GridView();
            LayoutControlItemIndex1VorbContact = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemIndex2VorbContact = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemIndex3VorbContact = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemIndex4VorbContact = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemIndex5VorbContact = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemIndex6VorbContact = new DevExpress.XtraLayout.LayoutControlItem();
            RibbonControl = new DevExpress.XtraBars.Ribbon.RibbonControl();
            RibbonPageStart = new DevExpress.XtraBars.Ribbon.RibbonPage();
            RibbonPageGroupActions = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonStatusBar = new DevExpress.XtraBars.Ribbon.RibbonStatusBar();
            BarButtonItemStart = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemClose = new DevExpress.XtraBars.BarButtonItem();
            LayoutControl1 = new DevExpress.XtraLayout.LayoutControl();
            LayoutControlGroup1 = new DevExpress.XtraLayout.LayoutControlGroup();
            LayoutControlGroup2 = new DevExpress.XtraLayout.LayoutControlGroup();
            AdrField8GridLookUpEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            GridLookUpEdit8View = new DevExpress.XtraGrid.Views.Grid.GridView();
            AdrField7GridLookUpEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            GridLookUpEdit7View = new DevExpress.XtraGrid.Views.Grid.GridView();
            AdrField6GridLookUpEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            GridLookUpEdit6View = new DevExpress.XtraGrid.Views.Grid.GridView();
            AdrField5GridLookUpEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            GridLookUpEdit5View = new DevExpress.XtraGrid.Views.Grid.GridView();
            AdrField4GridLookUpEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            GridLookUpEdit4View = new DevExpress.XtraGrid.Views.Grid.GridView();
            AdrField3GridLookUpEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            GridLookUpEdit3View = new DevExpress.XtraGrid.Views.Grid.GridView();
            AdrField2GridLookUpEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            GridLookUpEdit2View = new DevExpress.XtraGrid.Views.Grid.GridView();
            AdrField1GridLookUpEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            GridLookUpEdit1View = new DevExpress.XtraGrid.Views.Grid.GridView();
            LayoutControlGroupAdrFelder = new DevExpress.XtraLayout.LayoutControlGroup();
            LayoutControlItemAdrField1 = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemAdrField2 = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemAdrField3 = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemAdrField4 = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemAdrField5 = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemAdrField6 = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemAdrField7 = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemAdrField8 = new DevExpress.XtraLayout.LayoutControlItem();
            EmptySpaceItem2 = new DevExpress.XtraLayout.EmptySpaceItem();
            BarStaticItemFilter = new DevExpress.XtraBars.BarStaticItem();
            MemoEditLog = new DevExpress.XtraEditors.MemoEdit();
            LayoutControlItem1 = new DevExpress.XtraLayout.LayoutControlItem();
            BarButtonItemAddCats = new DevExpress.XtraBars.BarButtonItem();
            RibbonPageGroupCats = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            BarButtonItemRemoveCats = new DevExpress.XtraBars.BarButtonItem();
            BarCheckItemWithActivitiesCategories1 = new DevExpress.XtraBars.BarCheckItem();
            GridLookUpEditState = new DevExpress.XtraEditors.GridLookUpEdit();
            RibbonControl1 = new DevExpress.XtraBars.Ribbon.RibbonControl();
            BarButtonItem1 = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItem2 = new DevExpress.XtraBars.BarButtonItem();
            BarStaticItem1 = new DevExpress.XtraBars.BarStaticItem();
            BarButtonItem3 = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItem4 = new DevExpress.XtraBars.BarButtonItem();
            BarCheckItem1 = new DevExpress.XtraBars.BarCheckItem();
            RibbonPage1 = new DevExpress.XtraBars.Ribbon.RibbonPage();
            RibbonPageGroup1 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonPageGroup2 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonStatusBar1 = new DevExpress.XtraBars.Ribbon.RibbonStatusBar();
            GridView5 = new DevExpress.XtraGrid.Views.Grid.GridView();
            GridLookUpEditZuständigkeit = new DevExpress.XtraEditors.GridLookUpEdit();
            GridView2 = new DevExpress.XtraGrid.Views.Grid.GridView();
            LayoutControlGroupStatus = new DevExpress.XtraLayout.LayoutControlGroup();
            LayoutControlItemState = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemPriorität = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemZuständig = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemDueDate = new DevExpress.XtraLayout.LayoutControlItem();
            EmptySpaceItem3 = new DevExpress.XtraLayout.EmptySpaceItem();
            GridLookUpEditDuedate = new DevExpress.XtraEditors.DateEdit();
            GridLookUpEditPriorität = new DevExpress.XtraEditors.ComboBoxEdit();
            StatesBindingSource = new System.Windows.Forms.BindingSource();
            ZustaendigBindingSource = new System.Windows.Forms.BindingSource();
            EmptySpaceItem4 = new DevExpress.XtraLayout.EmptySpaceItem();
            GridLookUpEditPreActZuständig = new DevExpress.XtraEditors.GridLookUpEdit();
            RibbonControl2 = new DevExpress.XtraBars.Ribbon.RibbonControl();
            BarButtonItem5 = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItem6 = new DevExpress.XtraBars.BarButtonItem();
            BarStaticItem2 = new DevExpress.XtraBars.BarStaticItem();
            BarButtonItem7 = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItem8 = new DevExpress.XtraBars.BarButtonItem();
            BarCheckItem2 = new DevExpress.XtraBars.BarCheckItem();
            RibbonPage2 = new DevExpress.XtraBars.Ribbon.RibbonPage();
            RibbonPageGroup3 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonPageGroup4 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonStatusBar2 = new DevExpress.XtraBars.Ribbon.RibbonStatusBar();
            GridView1 = new DevExpress.XtraGrid.Views.Grid.GridView();
            LayoutControlGroupPreSelectionActivity = new DevExpress.XtraLayout.LayoutControlGroup();
            LayoutControlItemPreActZuständig = new DevExpress.XtraLayout.LayoutControlItem();
            GridLookUpEditIndex1 = new DevExpress.XtraEditors.GridLookUpEdit();
            RibbonControl3 = new DevExpress.XtraBars.Ribbon.RibbonControl();
            BarButtonItem9 = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItem10 = new DevExpress.XtraBars.BarButtonItem();
            BarStaticItem3 = new DevExpress.XtraBars.BarStaticItem();
            BarButtonItem11 = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItem12 = new DevExpress.XtraBars.BarButtonItem();
            BarCheckItem3 = new DevExpress.XtraBars.BarCheckItem();
            RibbonPage3 = new DevExpress.XtraBars.Ribbon.RibbonPage();
            RibbonPageGroup5 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonPageGroup6 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonStatusBar3 = new DevExpress.XtraBars.Ribbon.RibbonStatusBar();
            GridViewIndex1 = new DevExpress.XtraGrid.Views.Grid.GridView();
            GridLookUpEditIndex2 = new DevExpress.XtraEditors.GridLookUpEdit();
            RibbonControl4 = new DevExpress.XtraBars.Ribbon.RibbonControl();
            BarButtonItem13 = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItem14 = new DevExpress.XtraBars.BarButtonItem();
            BarStaticItem4 = new DevExpress.XtraBars.BarStaticItem();
            BarButtonItem15 = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItem16 = new DevExpress.XtraBars.BarButtonItem();
            BarCheckItem4 = new DevExpress.XtraBars.BarCheckItem();
            RibbonPage4 = new DevExpress.XtraBars.Ribbon.RibbonPage();
            RibbonPageGroup7 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonPageGroup8 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonStatusBar4 = new DevExpress.XtraBars.Ribbon.RibbonStatusBar();
            GridViewIndex2 = new DevExpress.XtraGrid.Views.Grid.GridView();
            GridLookUpEditIndex3 = new DevExpress.XtraEditors.GridLookUpEdit();
            RibbonControl5 = new DevExpress.XtraBars.Ribbon.RibbonControl();
            BarButtonItem17 = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItem18 = new DevExpress.XtraBars.BarButtonItem();
            BarStaticItem5 = new DevExpress.XtraBars.BarStaticItem();
            BarButtonItem19 = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItem20 = new DevExpress.XtraBars.BarButtonItem();
            BarCheckItem5 = new DevExpress.XtraBars.BarCheckItem();
            RibbonPage5 = new DevExpress.XtraBars.Ribbon.RibbonPage();
            RibbonPageGroup9 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonPageGroup10 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonStatusBar5 = new DevExpress.XtraBars.Ribbon.RibbonStatusBar();
            GridViewIndex3 = new DevExpress.XtraGrid.Views.Grid.GridView();
            GridLookUpEditIndex4 = new DevExpress.XtraEditors.GridLookUpEdit();
            RibbonControl6 = new DevExpress.XtraBars.Ribbon.RibbonControl();
            BarButtonItem21 = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItem22 = new DevExpress.XtraBars.BarButtonItem();
            BarStaticItem6 = new DevExpress.XtraBars.BarStaticItem();
            BarButtonItem23 = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItem24 = new DevExpress.XtraBars.BarButtonItem();
            BarCheckItem6 = new DevExpress.XtraBars.BarCheckItem();
            RibbonPage6 = new DevExpress.XtraBars.Ribbon.RibbonPage();
            RibbonPageGroup11 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonPageGroup12 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonStatusBar6 = new DevExpress.XtraBars.Ribbon.RibbonStatusBar();
            GridViewIndex4 = new DevExpress.XtraGrid.Views.Grid.GridView();
            GridLookUpEditIndex5 = new DevExpress.XtraEditors.GridLookUpEdit();
            RibbonControl7 = new DevExpress.XtraBars.Ribbon.RibbonControl();
            BarButtonItem25 = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItem26 = new DevExpress.XtraBars.BarButtonItem();
            BarStaticItem7 = new DevExpress.XtraBars.BarStaticItem();
            BarButtonItem27 = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItem28 = new DevExpress.XtraBars.BarButtonItem();
            BarCheckItem7 = new DevExpress.XtraBars.BarCheckItem();
            RibbonPage7 = new DevExpress.XtraBars.Ribbon.RibbonPage();
            RibbonPageGroup13 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonPageGroup14 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonStatusBar7 = new DevExpress.XtraBars.Ribbon.RibbonStatusBar();
            GridViewIndex5 = new DevExpress.XtraGrid.Views.Grid.GridView();
            GridLookUpEditIndex6 = new DevExpress.XtraEditors.GridLookUpEdit();
            RibbonControl8 = new DevExpress.XtraBars.Ribbon.RibbonControl();
            BarButtonItem29 = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItem30 = new DevExpress.XtraBars.BarButtonItem();
            BarStaticItem8 = new DevExpress.XtraBars.BarStaticItem();
            BarButtonItem31 = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItem32 = new DevExpress.XtraBars.BarButtonItem();
            BarCheckItem8 = new DevExpress.XtraBars.BarCheckItem();
            RibbonPage8 = new DevExpress.XtraBars.Ribbon.RibbonPage();
            RibbonPageGroup15 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonPageGroup16 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonStatusBar8 = new DevExpress.XtraBars.Ribbon.RibbonStatusBar();
            GridViewIndex6 = new DevExpress.XtraGrid.Views.Grid.GridView();
            LayoutControlItemIndex1 = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemIndex2 = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemIndex3 = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemIndex4 = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemIndex5 = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemIndex6 = new DevExpress.XtraLayout.LayoutControlItem();
            Index1BindingSource = new System.Windows.Forms.BindingSource();
            Index2BindingSource = new System.Windows.Forms.BindingSource();
            Index3BindingSource = new System.Windows.Forms.BindingSource();
            Index4BindingSource = new System.Windows.Forms.BindingSource();
            Index5BindingSource = new System.Windows.Forms.BindingSource();
            Index6BindingSource = new System.Windows.Forms.BindingSource();
            GridLookUpEditIndex1VorbContact = new DevExpress.XtraEditors.GridLookUpEdit();
            RibbonControl9 = new DevExpress.XtraBars.Ribbon.RibbonControl();
            BarButtonItem33 = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItem34 = new DevExpress.XtraBars.BarButtonItem();
            BarStaticItem9 = new DevExpress.XtraBars.BarStaticItem();
            BarButtonItem35 = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItem36 = new DevExpress.XtraBars.BarButtonItem();
            BarCheckItem9 = new DevExpress.XtraBars.BarCheckItem();
            RibbonPage9 = new DevExpress.XtraBars.Ribbon.RibbonPage();
            RibbonPageGroup17 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonPageGroup18 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonStatusBar9 = new DevExpress.XtraBars.Ribbon.RibbonStatusBar();
            GridView3 = new DevExpress.XtraGrid.Views.Grid.GridView();
            GridLookUpEditIndex2VorbContact = new DevExpress.XtraEditors.GridLookUpEdit();
            RibbonControl11 = new DevExpress.XtraBars.Ribbon.RibbonControl();
            BarButtonItem41 = new DevExpress.XtraBars.BarButtonItem();
            ContainerFixComponent1 = new Elledex.VisualStudioHelper.ContainerFixComponent();
            BarCheckItemAPIUpload = new DevExpress.XtraBars.BarCheckItem();
            RibbonPageGroupAPIOI = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            BarCheckItemWithActivities = new DevExpress.XtraBars.BarCheckItem();
            RibbonPageGroupOther = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            GridLookUpEditDeadLine = new DevExpress.XtraEditors.DateEdit();
            LayoutControlItemDeadLine = new DevExpress.XtraLayout.LayoutControlItem();
            SearchLookUpEditContactSelection = new DevExpress.XtraEditors.SearchLookUpEdit();
            ItemChangerFormSearchLookUpEditContactView = new DevExpress.XtraGrid.Views.Grid.GridView();
            LayoutControlItemContactSelection = new DevExpress.XtraLayout.LayoutControlItem();
            XpCollectionContacts = new DevExpress.Xpo.XPCollection();
            TimeSpanEditTotalWorkTarget = new DevExpress.XtraEditors.TimeSpanEdit();
            LayoutControlItemTotalWorkTarget = new DevExpress.XtraLayout.LayoutControlItem();
            XpCollectionContacts1 = new DevExpress.Xpo.XPCollection();
            AdrFieldGridLookUpEdit = new DevExpress.XtraEditors.GridLookUpEdit();

            Controls.Add(RibbonControl);
            Ribbon = RibbonControl;
            RibbonControl.Pages.Add(RibbonPage11);
            RibbonControl.Pages.Add(RibbonPage12);
            RibbonControl.Pages.Add(RibbonPage14);
            RibbonControl.Pages.Add(RibbonPage10);
            RibbonControl.Pages.Add(RibbonPage13);
            RibbonControl.Pages.Add(RibbonPageStart);
            RibbonControl.Pages.Add(RibbonPage1);
            RibbonControl.Pages.Add(RibbonPage2);
            RibbonControl.Pages.Add(RibbonPage3);
            RibbonControl.Pages.Add(RibbonPage4);
            RibbonControl.Pages.Add(RibbonPage5);
            RibbonControl.Pages.Add(RibbonPage6);
            RibbonControl.Pages.Add(RibbonPage7);
            RibbonControl.Pages.Add(RibbonPage8);
            RibbonControl.Pages.Add(RibbonPage9);
            RibbonPage11.Groups.Add(RibbonPageGroup21);
            RibbonPage11.Groups.Add(RibbonPageGroup22);
            RibbonPage12.Groups.Add(RibbonPageGroup23);
            RibbonPage12.Groups.Add(RibbonPageGroup24);
            RibbonPage14.Groups.Add(RibbonPageGroup27);
            RibbonPage14.Groups.Add(RibbonPageGroup28);
            RibbonPage10.Groups.Add(RibbonPageGroup19);
            RibbonPage10.Groups.Add(RibbonPageGroup20);
            RibbonPage13.Groups.Add(RibbonPageGroup25);
            RibbonPage13.Groups.Add(RibbonPageGroup26);
            RibbonPageStart.Groups.Add(RibbonPageGroupActions);
            RibbonPageStart.Groups.Add(RibbonPageGroupCats);
            RibbonPage1.Groups.Add(RibbonPageGroup1);
            RibbonPage1.Groups.Add(RibbonPageGroup2);
            RibbonPage2.Groups.Add(RibbonPageGroup3);
            RibbonPage2.Groups.Add(RibbonPageGroup4);
            RibbonPage3.Groups.Add(RibbonPageGroup5);
            RibbonPage3.Groups.Add(RibbonPageGroup6);
            RibbonPage4.Groups.Add(RibbonPageGroup7);
            RibbonPage4.Groups.Add(RibbonPageGroup8);
            RibbonPage5.Groups.Add(RibbonPageGroup9);
            RibbonPage5.Groups.Add(RibbonPageGroup10);
            RibbonPage6.Groups.Add(RibbonPageGroup11);
            RibbonPage6.Groups.Add(RibbonPageGroup12);
            RibbonPage7.Groups.Add(RibbonPageGroup13);
            RibbonPage7.Groups.Add(RibbonPageGroup14);
            RibbonPage8.Groups.Add(RibbonPageGroup15);
            RibbonPage8.Groups.Add(RibbonPageGroup16);
            RibbonPage9.Groups.Add(RibbonPageGroup17);
            RibbonPage9.Groups.Add(RibbonPageGroup18);
            RibbonPage9.Groups.Add(RibbonPageGroupAPIOI);
            RibbonPage9.Groups.Add(RibbonPageGroupOther);
            RibbonControl.Items.Add(BarButtonItem42);
            RibbonPageGroup21.ItemLinks.Add(BarButtonItem42);
            RibbonControl.Items.Add(BarStaticItem11);
            RibbonPageGroup21.ItemLinks.Add(BarStaticItem11);
            RibbonControl.Items.Add(BarButtonItem43);
            RibbonPageGroup21.ItemLinks.Add(BarButtonItem43);
            RibbonControl.Items.Add(BarButtonItem44);
            RibbonPageGroup21.ItemLinks.Add(BarButtonItem44);
            RibbonControl.Items.Add(BarCheckItem11);
            RibbonPageGroup21.ItemLinks.Add(BarCheckItem11);
            RibbonControl.Items.Add(BarButtonItem45);
            RibbonPageGroup22.ItemLinks.Add(BarButtonItem45);
            RibbonControl.Items.Add(BarButtonItem46);
            RibbonPageGroup22.ItemLinks.Add(BarButtonItem46);
            RibbonControl.Items.Add(BarStaticItem12);
            RibbonPageGroup22.ItemLinks.Add(BarStaticItem12);
            RibbonControl.Items.Add(BarButtonItem47);
            RibbonPageGroup22.ItemLinks.Add(BarButtonItem47);
            RibbonControl.Items.Add(BarButtonItem48);
            RibbonPageGroup22.ItemLinks.Add(BarButtonItem48);
            RibbonControl.Items.Add(BarCheckItem12);
            RibbonPageGroup22.ItemLinks.Add(BarCheckItem12);
            RibbonControl.Items.Add(BarButtonItem53);
            RibbonPageGroup24.ItemLinks.Add(BarButtonItem53);
            RibbonControl.Items.Add(BarButtonItem54);
            RibbonPageGroup24.ItemLinks.Add(BarButtonItem54);
            RibbonControl.Items.Add(BarStaticItem14);
            RibbonPageGroup24.ItemLinks.Add(BarStaticItem14);
            RibbonControl.Items.Add(BarButtonItem55);
            RibbonPageGroup24.ItemLinks.Add(BarButtonItem55);
            RibbonControl.Items.Add(BarButtonItem56);
            RibbonPageGroup24.ItemLinks.Add(BarButtonItem56);
            RibbonControl.Items.Add(BarCheckItem14);
            RibbonPageGroup24.ItemLinks.Add(BarCheckItem14);
            RibbonControl.Items.Add(BarButtonItem37);
            RibbonPageGroup28.ItemLinks.Add(BarButtonItem37);
            RibbonControl.Items.Add(BarButtonItem38);
            RibbonPageGroup28.ItemLinks.Add(BarButtonItem38);
            RibbonControl.Items.Add(BarStaticItem10);
            RibbonPageGroup28.ItemLinks.Add(BarStaticItem10);
            RibbonControl.Items.Add(BarButtonItem39);
            RibbonPageGroup28.ItemLinks.Add(BarButtonItem39);
            RibbonControl.Items.Add(BarButtonItem40);
            RibbonPageGroup28.ItemLinks.Add(BarButtonItem40);
            RibbonControl.Items.Add(BarCheckItem10);
            RibbonPageGroup28.ItemLinks.Add(BarCheckItem10);
            RibbonControl.Items.Add(BarButtonItem49);
            RibbonPageGroup20.ItemLinks.Add(BarButtonItem49);
            RibbonControl.Items.Add(BarButtonItem50);
            RibbonPageGroup20.ItemLinks.Add(BarButtonItem50);
            RibbonControl.Items.Add(BarStaticItem13);
            RibbonPageGroup20.ItemLinks.Add(BarStaticItem13);
            RibbonControl.Items.Add(BarButtonItem51);
            RibbonPageGroup20.ItemLinks.Add(BarButtonItem51);
            RibbonControl.Items.Add(BarButtonItem52);
            RibbonPageGroup20.ItemLinks.Add(BarButtonItem52);
            RibbonControl.Items.Add(BarCheckItem13);
            RibbonPageGroup20.ItemLinks.Add(BarCheckItem13);
            RibbonControl.Items.Add(BarButtonItemStart);
            RibbonPageGroupActions.ItemLinks.Add(BarButtonItemStart);
            RibbonControl.Items.Add(BarButtonItemClose);
            RibbonPageGroupActions.ItemLinks.Add(BarButtonItemClose);
            RibbonControl.Items.Add(BarStaticItemFilter);
            RibbonPageGroupActions.ItemLinks.Add(BarStaticItemFilter);
            RibbonControl.Items.Add(BarButtonItemAddCats);
            RibbonPageGroupActions.ItemLinks.Add(BarButtonItemAddCats);
            RibbonControl.Items.Add(BarButtonItemRemoveCats);
            RibbonPageGroupCats.ItemLinks.Add(BarButtonItemRemoveCats);
            RibbonControl.Items.Add(BarCheckItemWithActivitiesCategories1);
            RibbonPageGroupCats.ItemLinks.Add(BarCheckItemWithActivitiesCategories1);
            RibbonControl.Items.Add(BarButtonItem1);
            RibbonPageGroupCats.ItemLinks.Add(BarButtonItem1);
            RibbonControl.Items.Add(BarButtonItem2);
            RibbonPageGroupCats.ItemLinks.Add(BarButtonItem2);
            RibbonControl.Items.Add(BarStaticItem1);
            RibbonPageGroupCats.ItemLinks.Add(BarStaticItem1);
            RibbonControl.Items.Add(BarButtonItem3);
            RibbonPageGroupCats.ItemLinks.Add(BarButtonItem3);
            RibbonControl.Items.Add(BarButtonItem4);
            RibbonPageGroupCats.ItemLinks.Add(BarButtonItem4);
            RibbonControl.Items.Add(BarCheckItem1);
            RibbonPageGroupCats.ItemLinks.Add(BarCheckItem1);
            RibbonControl.Items.Add(BarButtonItem5);
            RibbonPageGroup2.ItemLinks.Add(BarButtonItem5);
            RibbonControl.Items.Add(BarButtonItem6);
            RibbonPageGroup2.ItemLinks.Add(BarButtonItem6);
            RibbonControl.Items.Add(BarStaticItem2);
            RibbonPageGroup2.ItemLinks.Add(BarStaticItem2);
            RibbonControl.Items.Add(BarButtonItem7);
            RibbonPageGroup2.ItemLinks.Add(BarButtonItem7);
            RibbonControl.Items.Add(BarButtonItem8);
            RibbonPageGroup2.ItemLinks.Add(BarButtonItem8);
            RibbonControl.Items.Add(BarCheckItem2);
            RibbonPageGroup2.ItemLinks.Add(BarCheckItem2);
            RibbonControl.Items.Add(BarButtonItem9);
            RibbonPageGroup4.ItemLinks.Add(BarButtonItem9);
            RibbonControl.Items.Add(BarButtonItem10);
            RibbonPageGroup4.ItemLinks.Add(BarButtonItem10);
            RibbonControl.Items.Add(BarStaticItem3);
            RibbonPageGroup4.ItemLinks.Add(BarStaticItem3);
            RibbonControl.Items.Add(BarButtonItem11);
            RibbonPageGroup4.ItemLinks.Add(BarButtonItem11);
            RibbonControl.Items.Add(BarButtonItem12);
            RibbonPageGroup4.ItemLinks.Add(BarButtonItem12);
            RibbonControl.Items.Add(BarCheckItem3);
            RibbonPageGroup4.ItemLinks.Add(BarCheckItem3);
            RibbonControl.Items.Add(BarButtonItem13);
            RibbonPageGroup6.ItemLinks.Add(BarButtonItem13);
            RibbonControl.Items.Add(BarButtonItem14);
            RibbonPageGroup6.ItemLinks.Add(BarButtonItem14);
            RibbonControl.Items.Add(BarStaticItem4);
            RibbonPageGroup6.ItemLinks.Add(BarStaticItem4);
            RibbonControl.Items.Add(BarButtonItem15);
            RibbonPageGroup6.ItemLinks.Add(BarButtonItem15);
            RibbonControl.Items.Add(BarButtonItem16);
            RibbonPageGroup6.ItemLinks.Add(BarButtonItem16);
            RibbonControl.Items.Add(BarCheckItem4);
            RibbonPageGroup6.ItemLinks.Add(BarCheckItem4);
            RibbonControl.Items.Add(BarButtonItem17);
            RibbonPageGroup8.ItemLinks.Add(BarButtonItem17);
            RibbonControl.Items.Add(BarButtonItem18);
            RibbonPageGroup8.ItemLinks.Add(BarButtonItem18);
            RibbonControl.Items.Add(BarStaticItem5);
            RibbonPageGroup8.ItemLinks.Add(BarStaticItem5);
            RibbonControl.Items.Add(BarButtonItem19);
            RibbonPageGroup8.ItemLinks.Add(BarButtonItem19);
            RibbonControl.Items.Add(BarButtonItem20);
            RibbonPageGroup8.ItemLinks.Add(BarButtonItem20);
            RibbonControl.Items.Add(BarCheckItem5);
            RibbonPageGroup8.ItemLinks.Add(BarCheckItem5);
            RibbonControl.Items.Add(BarButtonItem21);
            RibbonPageGroup10.ItemLinks.Add(BarButtonItem21);
            RibbonControl.Items.Add(BarButtonItem22);
            RibbonPageGroup10.ItemLinks.Add(BarButtonItem22);
            RibbonControl.Items.Add(BarStaticItem6);
            RibbonPageGroup10.ItemLinks.Add(BarStaticItem6);
            RibbonControl.Items.Add(BarButtonItem23);
            RibbonPageGroup10.ItemLinks.Add(BarButtonItem23);
            RibbonControl.Items.Add(BarButtonItem24);
            RibbonPageGroup10.ItemLinks.Add(BarButtonItem24);
            RibbonControl.Items.Add(BarCheckItem6);
            RibbonPageGroup10.ItemLinks.Add(BarCheckItem6);
            RibbonControl.Items.Add(BarButtonItem25);
            RibbonPageGroup12.ItemLinks.Add(BarButtonItem25);
            RibbonControl.Items.Add(BarButtonItem26);
            RibbonPageGroup12.ItemLinks.Add(BarButtonItem26);
            RibbonControl.Items.Add(BarStaticItem7);
            RibbonPageGroup12.ItemLinks.Add(BarStaticItem7);
            RibbonControl.Items.Add(BarButtonItem27);
            RibbonPageGroup12.ItemLinks.Add(BarButtonItem27);
            RibbonControl.Items.Add(BarButtonItem28);
            RibbonPageGroup12.ItemLinks.Add(BarButtonItem28);
            RibbonControl.Items.Add(BarCheckItem7);
            RibbonPageGroup12.ItemLinks.Add(BarCheckItem7);
            RibbonControl.Items.Add(BarButtonItem29);
            RibbonPageGroup14.ItemLinks.Add(BarButtonItem29);
            RibbonControl.Items.Add(BarButtonItem30);
            RibbonPageGroup14.ItemLinks.Add(BarButtonItem30);
            RibbonControl.Items.Add(BarStaticItem8);
            RibbonPageGroup14.ItemLinks.Add(BarStaticItem8);
            RibbonControl.Items.Add(BarButtonItem31);
            RibbonPageGroup14.ItemLinks.Add(BarButtonItem31);
            RibbonControl.Items.Add(BarButtonItem32);
            RibbonPageGroup14.ItemLinks.Add(BarButtonItem32);
            RibbonControl.Items.Add(BarCheckItem8);
            RibbonPageGroup14.ItemLinks.Add(BarCheckItem8);
            RibbonControl.Items.Add(BarButtonItem33);
            RibbonPageGroup16.ItemLinks.Add(BarButtonItem33);
            RibbonControl.Items.Add(BarButtonItem34);
            RibbonPageGroup16.ItemLinks.Add(BarButtonItem34);
            RibbonControl.Items.Add(BarStaticItem9);
            RibbonPageGroup16.ItemLinks.Add(BarStaticItem9);
            RibbonControl.Items.Add(BarButtonItem35);
            RibbonPageGroup16.ItemLinks.Add(BarButtonItem35);
            RibbonControl.Items.Add(BarButtonItem36);
            RibbonPageGroup16.ItemLinks.Add(BarButtonItem36);
            RibbonControl.Items.Add(BarCheckItem9);
            RibbonPageGroup16.ItemLinks.Add(BarCheckItem9);
            RibbonControl.Items.Add(BarButtonItem41);
            RibbonPageGroup18.ItemLinks.Add(BarButtonItem41);
            RibbonControl.Items.Add(BarCheckItemAPIUpload);
            RibbonPageGroup18.ItemLinks.Add(BarCheckItemAPIUpload);
            RibbonControl.Items.Add(BarCheckItemWithActivities);
            RibbonPageGroupAPIOI.ItemLinks.Add(BarCheckItemWithActivities);
            RibbonStatusBar.Ribbon = RibbonControl;
            Controls.Add(RibbonStatusBar);
            StatusBar = RibbonStatusBar;
            LayoutControl1.Root = LayoutControlGroup1;
            LayoutControlGroup1.AddItem(LayoutControlGroup2);
            LayoutControlGroup1.AddItem(LayoutControlGroupAdrFelder);
            LayoutControlGroup1.AddItem(LayoutControlGroupStatus);
            LayoutControlGroup1.AddItem(LayoutControlGroupPreSelectionActivity);
            LayoutControlGroup1.AddItem(LayoutControlItemIndex1VorbContact);
            LayoutControl1.Controls.Add(GridLookUpEditIndex1VorbContact);
            LayoutControlItemIndex1VorbContact.Control = GridLookUpEditIndex1VorbContact;
            LayoutControlGroup1.AddItem(LayoutControlItemIndex2VorbContact);
            LayoutControl1.Controls.Add(GridLookUpEditIndex2VorbContact);
            LayoutControlItemIndex2VorbContact.Control = GridLookUpEditIndex2VorbContact;
            LayoutControlGroup1.AddItem(LayoutControlItemIndex3VorbContact);
            LayoutControl1.Controls.Add(GridLookUpEditIndex3VorbContact);
            LayoutControlItemIndex3VorbContact.Control = GridLookUpEditIndex3VorbContact;
            LayoutControlGroup1.AddItem(LayoutControlItemIndex4VorbContact);
            LayoutControl1.Controls.Add(GridLookUpEditIndex4VorbContact);
            LayoutControlItemIndex4VorbContact.Control = GridLookUpEditIndex4VorbContact;
            LayoutControlGroup1.AddItem(LayoutControlItemIndex5VorbContact);
            LayoutControl1.Controls.Add(GridLookUpEditIndex5VorbContact);
            LayoutControlItemIndex5VorbContact.Control = GridLookUpEditIndex5VorbContact;
            LayoutControlGroup1.AddItem(LayoutControlItemIndex6VorbContact);
            LayoutControl1.Controls.Add(GridLookUpEditIndex6VorbContact);
            LayoutControlItemIndex6VorbContact.Control = GridLookUpEditIndex6VorbContact;
            LayoutControlGroupAdrFelder.AddItem(LayoutControlItemAdrField1);
            LayoutControl1.Controls.Add(AdrField1GridLookUpEdit);
            LayoutControlItemAdrField1.Control = AdrField1GridLookUpEdit;
            LayoutControlGroupAdrFelder.AddItem(LayoutControlItemAdrField2);
            LayoutControl1.Controls.Add(AdrField2GridLookUpEdit);
            LayoutControlItemAdrField2.Control = AdrField2GridLookUpEdit;
            LayoutControlGroupAdrFelder.AddItem(LayoutControlItemAdrField3);
            LayoutControl1.Controls.Add(AdrField3GridLookUpEdit);
            LayoutControlItemAdrField3.Control = AdrField3GridLookUpEdit;
            LayoutControlGroupAdrFelder.AddItem(LayoutControlItemAdrField4);
            LayoutControl1.Controls.Add(AdrField4GridLookUpEdit);
            LayoutControlItemAdrField4.Control = AdrField4GridLookUpEdit;
            LayoutControlGroupAdrFelder.AddItem(LayoutControlItemAdrField5);
            LayoutControl1.Controls.Add(AdrField5GridLookUpEdit);
            LayoutControlItemAdrField5.Control = AdrField5GridLookUpEdit;
            LayoutControlGroupAdrFelder.AddItem(LayoutControlItemAdrField6);
            LayoutControl1.Controls.Add(AdrField6GridLookUpEdit);
            LayoutControlItemAdrField6.Control = AdrField6GridLookUpEdit;
            LayoutControlGroupAdrFelder.AddItem(LayoutControlItemAdrField7);
            LayoutControl1.Controls.Add(AdrField7GridLookUpEdit);
            LayoutControlItemAdrField7.Control = AdrField7GridLookUpEdit;
            LayoutControlGroupAdrFelder.AddItem(LayoutControlItemAdrField8);
            LayoutControl1.Controls.Add(AdrField8GridLookUpEdit);
            LayoutControlItemAdrField8.Control = AdrField8GridLookUpEdit;
            LayoutControlGroupAdrFelder.AddItem(EmptySpaceItem2);
            LayoutControlGroupAdrFelder.AddItem(LayoutControlItem1);
            LayoutControl1.Controls.Add(GridLookUpEditState);
            LayoutControlItem1.Control = GridLookUpEditState;
            LayoutControlGroupStatus.AddItem(LayoutControlItemState);
            LayoutControl1.Controls.Add(GridLookUpEditDuedate);
            LayoutControlItemState.Control = GridLookUpEditDuedate;
            LayoutControlGroupStatus.AddItem(LayoutControlItemPriorität);
            LayoutControl1.Controls.Add(GridLookUpEditPriorität);
            LayoutControlItemPriorität.Control = GridLookUpEditPriorität;
            LayoutControlGroupStatus.AddItem(LayoutControlItemZuständig);
            LayoutControl1.Controls.Add(GridLookUpEditZuständigkeit);
            LayoutControlItemZuständig.Control = GridLookUpEditZuständigkeit;
            LayoutControlGroupStatus.AddItem(LayoutControlItemDueDate);
            LayoutControl1.Controls.Add(GridLookUpEditPreActZuständig);
            LayoutControlItemDueDate.Control = GridLookUpEditPreActZuständig;
            LayoutControlGroupStatus.AddItem(EmptySpaceItem3);
            LayoutControlGroupStatus.AddItem(EmptySpaceItem4);
            LayoutControlGroupPreSelectionActivity.AddItem(LayoutControlItemPreActZuständig);
            LayoutControl1.Controls.Add(GridLookUpEditIndex1);
            LayoutControlItemPreActZuständig.Control = GridLookUpEditIndex1;
            LayoutControlGroupPreSelectionActivity.AddItem(LayoutControlItemIndex1);
            LayoutControl1.Controls.Add(GridLookUpEditDeadLine);
            LayoutControlItemIndex1.Control = GridLookUpEditDeadLine;
            LayoutControlGroupPreSelectionActivity.AddItem(LayoutControlItemIndex2);
            LayoutControl1.Controls.Add(GridLookUpEditIndex2);
            LayoutControlItemIndex2.Control = GridLookUpEditIndex2;
            LayoutControlGroupPreSelectionActivity.AddItem(LayoutControlItemIndex3);
            LayoutControl1.Controls.Add(GridLookUpEditIndex3);
            LayoutControlItemIndex3.Control = GridLookUpEditIndex3;
            LayoutControlGroupPreSelectionActivity.AddItem(LayoutControlItemIndex4);
            LayoutControl1.Controls.Add(GridLookUpEditIndex4);
            LayoutControlItemIndex4.Control = GridLookUpEditIndex4;
            LayoutControlGroupPreSelectionActivity.AddItem(LayoutControlItemIndex5);
            LayoutControl1.Controls.Add(GridLookUpEditIndex5);
            LayoutControlItemIndex5.Control = GridLookUpEditIndex5;
            LayoutControlGroupPreSelectionActivity.AddItem(LayoutControlItemIndex6);
            LayoutControl1.Controls.Add(GridLookUpEditIndex6);
            LayoutControlItemIndex6.Control = GridLookUpEditIndex6;
            LayoutControlGroupPreSelectionActivity.AddItem(LayoutControlItemDeadLine);
            LayoutControl1.Controls.Add(SearchLookUpEditContactSelection);
            LayoutControlItemDeadLine.Control = SearchLookUpEditContactSelection;
            LayoutControlGroupPreSelectionActivity.AddItem(LayoutControlItemContactSelection);
            LayoutControl1.Controls.Add(TimeSpanEditTotalWorkTarget);
            LayoutControlItemContactSelection.Control = TimeSpanEditTotalWorkTarget;
            LayoutControlGroupPreSelectionActivity.AddItem(LayoutControlItemTotalWorkTarget);
            LayoutControl1.Controls.Add(AdrFieldGridLookUpEdit);
            LayoutControlItemTotalWorkTarget.Control = AdrFieldGridLookUpEdit;
            Controls.Add(LayoutControl1);
            LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill;
            Controls.Add(MemoEditLog);
            AdrFieldGridLookUpEdit.Validated += AdrFieldGridLookUpEdit_Validated;
            BarButtonItemAddCats.ItemClick += BarButtonItemAddCats_ItemClick;
            BarButtonItemClose.ItemClick += BarButtonItemClose_ItemClick;
            BarButtonItemRemoveCats.ItemClick += BarButtonItemRemoveCats_ItemClick;
            BarButtonItemStart.ItemClick += BarButtonItemStart_ItemClick;
            GridLookUpEditState.Popup += GridLookUpEditState_Popup;

            Name = "ItemChangerForm";
            ClientSize = new System.Drawing.Size(1000, 700);
        }
    }
}
