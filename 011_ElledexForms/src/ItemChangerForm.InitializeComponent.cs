// The designer layout this class had no copy of: every control it declares, created, captioned and placed
// once (ribbon items in their page groups, each editor in its own layout item in the group its name belongs
// to), and hooked to the handlers the class holds.
using Elledex.Core;
using PGK.Extensions;
namespace Elledex.Forms
{
    public partial class ItemChangerForm
    {
        /// <summary>
        /// Wraps the backing field _RibbonControl. InitializeComponent adds it to Controls and
        /// makes it the form's Ribbon, and AddRibbonGroup registers every captioned item in its
        /// Items collection, so it must exist before the first AddRibbonGroup call.
        /// </summary>
        internal virtual DevExpress.XtraBars.Ribbon.RibbonControl RibbonControl { get => _RibbonControl; set => _RibbonControl = value; }
        /// <summary>
        /// This is the only page InitializeComponent adds to RibbonControl. AddRibbonGroup appends
        /// each group here, so the groups appear in call order: Aktionen, Kategorien, API, Weitere.
        /// </summary>
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPage RibbonPageStart { get => _RibbonPageStart; set => _RibbonPageStart = value; }
        /// <summary>
        /// First group on the start page, captioned Aktionen, linking BarButtonItemStart and then
        /// BarButtonItemClose.
        /// </summary>
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupActions { get => _RibbonPageGroupActions; set => _RibbonPageGroupActions = value; }
        /// <summary>
        /// Bound to RibbonControl through its Ribbon property and set as the form's StatusBar. Its
        /// one link is BarStaticItemFilter, which is registered in RibbonControl.Items before the
        /// link is added.
        /// </summary>
        internal virtual DevExpress.XtraBars.Ribbon.RibbonStatusBar RibbonStatusBar { get => _RibbonStatusBar; set => _RibbonStatusBar = value; }
        /// <summary>
        /// Captioned Änderungen ausführen; its ItemClick goes to BarButtonItemStart_ItemClick.
        /// </summary>
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemStart { get => _BarButtonItemStart; set => _BarButtonItemStart = value; }
        /// <summary>
        /// Captioned Schließen; its ItemClick goes to BarButtonItemClose_ItemClick.
        /// </summary>
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemClose { get => _BarButtonItemClose; set => _BarButtonItemClose = value; }
        /// <summary>
        /// Hosts every layout group; InitializeComponent adds it to Controls last, docks it to Fill
        /// and brings it to the front. DoWork and DoWorkActivities also inspect its Controls: any
        /// GridLookUpEdit there, or for DoWorkActivities any BaseEdit, on its own satisfies their
        /// "anything to do" test.
        /// </summary>
        internal virtual DevExpress.XtraLayout.LayoutControl LayoutControl1 { get => _LayoutControl1; set => _LayoutControl1 = value; }
        /// <summary>
        /// Root of LayoutControl1, with its caption text and borders hidden. It receives four
        /// groups in the order Vorbelegung der Kontakte, Adressfelder, Vorbelegung neuer Vorgänge,
        /// Vorgänge, followed by the Soll-Arbeitszeit and Protokoll fields.
        /// </summary>
        internal virtual DevExpress.XtraLayout.LayoutControlGroup LayoutControlGroup1 { get => _LayoutControlGroup1; set => _LayoutControlGroup1 = value; }
        /// <summary>
        /// Captioned Vorbelegung der Kontakte; it takes the six Index…VorbContact lookups, Index1
        /// to Index6 in order, and is the first group added to the root.
        /// </summary>
        internal virtual DevExpress.XtraLayout.LayoutControlGroup LayoutControlGroup2 { get => _LayoutControlGroup2; set => _LayoutControlGroup2 = value; }
        /// <summary>
        /// The eight address-field lookups share one setup. Each gets DisplayMember and ValueMember
        /// set to Name but no DataSource here, because their row in the binding table has a null
        /// source. Each one's Validated event goes to AdrFieldGridLookUpEdit_Validated.
        /// </summary>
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
        /// <summary>
        /// Captioned Adressfelder; it holds AdrFeld 1 to 8 in ascending order, even though the
        /// editors are declared from 8 down to 1. It is the second group added to the root.
        /// </summary>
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
        /// <summary>
        /// Captioned Filter; it is registered in RibbonControl.Items and linked into
        /// RibbonStatusBar rather than into a ribbon group.
        /// </summary>
        internal virtual DevExpress.XtraBars.BarStaticItem BarStaticItemFilter { get => _BarStaticItemFilter; set => _BarStaticItemFilter = value; }
        /// <summary>
        /// Last field in the root group, captioned Protokoll, and placed after the Soll-Arbeitszeit
        /// editor.
        /// </summary>
        internal virtual DevExpress.XtraEditors.MemoEdit MemoEditLog { get => _MemoEditLog; set => _MemoEditLog = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItem1 { get => _LayoutControlItem1; set => _LayoutControlItem1 = value; }
        /// <summary>
        /// Captioned Kategorien hinzufügen in the Kategorien group; its ItemClick goes to
        /// BarButtonItemAddCats_ItemClick. DoWork and DoWorkActivities clear CatsToAdd and
        /// CatsToRemove in their finally blocks, so a chosen category set lasts for one run only.
        /// </summary>
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemAddCats { get => _BarButtonItemAddCats; set => _BarButtonItemAddCats = value; }
        /// <summary>
        /// Second group on the start page, captioned Kategorien. It links the add button, the
        /// remove button and the activities check item, in that order.
        /// </summary>
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupCats { get => _RibbonPageGroupCats; set => _RibbonPageGroupCats = value; }
        /// <summary>
        /// Captioned Kategorien entfernen; its ItemClick goes to BarButtonItemRemoveCats_ItemClick.
        /// </summary>
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemRemoveCats { get => _BarButtonItemRemoveCats; set => _BarButtonItemRemoveCats = value; }
        /// <summary>
        /// Captioned Auch in den Vorgängen der Kontakte. DoWork reads Checked only together with
        /// CatsToAdd and CatsToRemove: if the item is checked but both are blank, withActivities is
        /// still false.
        /// </summary>
        internal virtual DevExpress.XtraBars.BarCheckItem BarCheckItemWithActivitiesCategories1 { get => _BarCheckItemWithActivitiesCategories1; set => _BarCheckItemWithActivitiesCategories1 = value; }
        /// <summary>
        /// Captioned Status in the Vorgänge group. It is bound to StatesBindingSource, which gets
        /// no DataSource here because its member entry is null, and its Popup event goes to
        /// GridLookUpEditState_Popup.
        /// </summary>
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
        /// <summary>
        /// Captioned Zuständig in the Vorgänge group. It shares ZustaendigBindingSource with
        /// GridLookUpEditPreActZuständig, so whatever list that source holds appears in both
        /// lookups.
        /// </summary>
        internal virtual DevExpress.XtraEditors.GridLookUpEdit GridLookUpEditZuständigkeit { get => _GridLookUpEditZuständigkeit; set => _GridLookUpEditZuständigkeit = value; }
        internal virtual DevExpress.XtraGrid.Views.Grid.GridView GridView2 { get => _GridView2; set => _GridView2 = value; }
        /// <summary>
        /// Captioned Vorgänge, the last of the four groups added to the root. Its twelve items run
        /// Status, Fälligkeit, Deadline, Priorität, Zuständig, Kontakt, then Index1 to Index6.
        /// </summary>
        internal virtual DevExpress.XtraLayout.LayoutControlGroup LayoutControlGroupStatus { get => _LayoutControlGroupStatus; set => _LayoutControlGroupStatus = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemState { get => _LayoutControlItemState; set => _LayoutControlItemState = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemPriorität { get => _LayoutControlItemPriorität; set => _LayoutControlItemPriorität = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemZuständig { get => _LayoutControlItemZuständig; set => _LayoutControlItemZuständig = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemDueDate { get => _LayoutControlItemDueDate; set => _LayoutControlItemDueDate = value; }
        internal virtual DevExpress.XtraLayout.EmptySpaceItem EmptySpaceItem3 { get => _EmptySpaceItem3; set => _EmptySpaceItem3 = value; }
        /// <summary>
        /// Declared as a DateEdit and captioned Fälligkeit. DoWorkActivities calls ToString on its
        /// EditValue in the "anything to do" test, and does the same with GridLookUpEditDeadLine.
        /// </summary>
        internal virtual DevExpress.XtraEditors.DateEdit GridLookUpEditDuedate { get => _GridLookUpEditDuedate; set => _GridLookUpEditDuedate = value; }
        /// <summary>
        /// A ComboBoxEdit whose list InitializeComponent fills with the three strings Niedrig,
        /// Normal and Hoch, so item indexes run from 0 to 2. No DataSource or members are set for
        /// it.
        /// </summary>
        internal virtual DevExpress.XtraEditors.ComboBoxEdit GridLookUpEditPriorität { get => _GridLookUpEditPriorität; set => _GridLookUpEditPriorität = value; }
        /// <summary>
        /// Gets no DataSource or DataMember in InitializeComponent, because its table entry names
        /// no member. GridLookUpEditState is bound to it anyway, so that lookup lists nothing until
        /// the source receives data.
        /// </summary>
        internal virtual System.Windows.Forms.BindingSource StatesBindingSource { get => _StatesBindingSource; set => _StatesBindingSource = value; }
        /// <summary>
        /// Like StatesBindingSource, it gets no DataSource here. It is bound to two lookups in
        /// different groups: GridLookUpEditZuständigkeit and GridLookUpEditPreActZuständig.
        /// </summary>
        internal virtual System.Windows.Forms.BindingSource ZustaendigBindingSource { get => _ZustaendigBindingSource; set => _ZustaendigBindingSource = value; }
        internal virtual DevExpress.XtraLayout.EmptySpaceItem EmptySpaceItem4 { get => _EmptySpaceItem4; set => _EmptySpaceItem4 = value; }
        /// <summary>
        /// Captioned Zuständig; it is the only item in the Vorbelegung neuer Vorgänge group.
        /// </summary>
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
        /// <summary>
        /// Captioned Vorbelegung neuer Vorgänge; it is the third group added to the root and holds
        /// the single Zuständig field.
        /// </summary>
        internal virtual DevExpress.XtraLayout.LayoutControlGroup LayoutControlGroupPreSelectionActivity { get => _LayoutControlGroupPreSelectionActivity; set => _LayoutControlGroupPreSelectionActivity = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemPreActZuständig { get => _LayoutControlItemPreActZuständig; set => _LayoutControlItemPreActZuständig = value; }
        /// <summary>
        /// Bound, together with GridLookUpEditIndex1VorbContact, to Index1BindingSource, which
        /// InitializeComponent points at a new MasterData with DataMember Index1. Both lookups show
        /// and return the Name column. Index2 to Index6 follow the same pattern, each with its own
        /// source and member.
        /// </summary>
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

        /// <summary>
        /// Builds the whole form in one pass: it creates every component, then the ribbon page and
        /// its groups, then the layout groups and fields, then binds the lookups, and only then
        /// adds LayoutControl1. Binding walks one table of (source, member, lookups) rows. For
        /// Index3, a new MasterData goes into Index3BindingSource with member Index3, and both
        /// Index3 lookups take that source. A null member leaves the source's DataSource unset, and
        /// a null source leaves only DisplayMember and ValueMember set to Name. Bringing the
        /// Fill-docked LayoutControl1 to the front makes WinForms dock it last, so it takes
        /// whatever space the ribbon and status bar leave.
        /// </summary>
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

            // Ribbon: the start page with the run and the categories, the upload and other options. The numbered
            // ribbons, pages and items (RibbonControl1 … 14, RibbonPage1 … 14, BarButtonItem1 … 56) are copies
            // of these that the designer left with the lookups; nothing shows or uses them.
            Controls.Add(RibbonControl);
            Ribbon = RibbonControl;
            RibbonControl.Pages.Add(RibbonPageStart);
            RibbonPageStart.Text = "Start";
            AddRibbonGroup(RibbonPageGroupActions, "Aktionen", (BarButtonItemStart, "Änderungen ausführen"), (BarButtonItemClose, "Schließen"));
            AddRibbonGroup(RibbonPageGroupCats, "Kategorien", (BarButtonItemAddCats, "Kategorien hinzufügen"), (BarButtonItemRemoveCats, "Kategorien entfernen"),
                (BarCheckItemWithActivitiesCategories1, "Auch in den Vorgängen der Kontakte"));
            AddRibbonGroup(RibbonPageGroupAPIOI, "API", (BarCheckItemAPIUpload, "Dokumente zur API hochladen"));
            AddRibbonGroup(RibbonPageGroupOther, "Weitere", (BarCheckItemWithActivities, "Adressfelder auch in den Vorgängen ändern"));
            RibbonStatusBar.Ribbon = RibbonControl;
            Controls.Add(RibbonStatusBar);
            StatusBar = RibbonStatusBar;
            BarStaticItemFilter.Caption = "Filter";
            RibbonControl.Items.Add(BarStaticItemFilter);
            RibbonStatusBar.ItemLinks.Add(BarStaticItemFilter);

            // The fields: each editor in its own captioned item, in the group its name belongs to.
            LayoutControl1.Root = LayoutControlGroup1;
            LayoutControlGroup1.TextVisible = false;
            LayoutControlGroup1.GroupBordersVisible = false;
            AddFields(LayoutControlGroup2, "Vorbelegung der Kontakte",
                (LayoutControlItemIndex1VorbContact, GridLookUpEditIndex1VorbContact, "GridLookUpEditIndex1VorbContact", "Index1:"),
                (LayoutControlItemIndex2VorbContact, GridLookUpEditIndex2VorbContact, "GridLookUpEditIndex2VorbContact", "Index2:"),
                (LayoutControlItemIndex3VorbContact, GridLookUpEditIndex3VorbContact, "GridLookUpEditIndex3VorbContact", "Index3:"),
                (LayoutControlItemIndex4VorbContact, GridLookUpEditIndex4VorbContact, "GridLookUpEditIndex4VorbContact", "Index4:"),
                (LayoutControlItemIndex5VorbContact, GridLookUpEditIndex5VorbContact, "GridLookUpEditIndex5VorbContact", "Index5:"),
                (LayoutControlItemIndex6VorbContact, GridLookUpEditIndex6VorbContact, "GridLookUpEditIndex6VorbContact", "Index6:"));
            AddFields(LayoutControlGroupAdrFelder, "Adressfelder",
                (LayoutControlItemAdrField1, AdrField1GridLookUpEdit, "AdrField1GridLookUpEdit", "AdrFeld 1:"),
                (LayoutControlItemAdrField2, AdrField2GridLookUpEdit, "AdrField2GridLookUpEdit", "AdrFeld 2:"),
                (LayoutControlItemAdrField3, AdrField3GridLookUpEdit, "AdrField3GridLookUpEdit", "AdrFeld 3:"),
                (LayoutControlItemAdrField4, AdrField4GridLookUpEdit, "AdrField4GridLookUpEdit", "AdrFeld 4:"),
                (LayoutControlItemAdrField5, AdrField5GridLookUpEdit, "AdrField5GridLookUpEdit", "AdrFeld 5:"),
                (LayoutControlItemAdrField6, AdrField6GridLookUpEdit, "AdrField6GridLookUpEdit", "AdrFeld 6:"),
                (LayoutControlItemAdrField7, AdrField7GridLookUpEdit, "AdrField7GridLookUpEdit", "AdrFeld 7:"),
                (LayoutControlItemAdrField8, AdrField8GridLookUpEdit, "AdrField8GridLookUpEdit", "AdrFeld 8:"));
            AddFields(LayoutControlGroupPreSelectionActivity, "Vorbelegung neuer Vorgänge",
                (LayoutControlItemPreActZuständig, GridLookUpEditPreActZuständig, "GridLookUpEditPreActZuständig", "Zuständig"));
            AddFields(LayoutControlGroupStatus, "Vorgänge",
                (LayoutControlItemState, GridLookUpEditState, "GridLookUpEditState", "Status"),
                (LayoutControlItemDueDate, GridLookUpEditDuedate, "GridLookUpEditDuedate", "Fälligkeit"),
                (LayoutControlItemDeadLine, GridLookUpEditDeadLine, "GridLookUpEditDeadLine", "Deadline"),
                (LayoutControlItemPriorität, GridLookUpEditPriorität, "GridLookUpEditPriorität", "Priorität"),
                (LayoutControlItemZuständig, GridLookUpEditZuständigkeit, "GridLookUpEditZuständigkeit", "Zuständig"),
                (LayoutControlItemContactSelection, SearchLookUpEditContactSelection, "SearchLookUpEditContactSelection", "Kontakt"),
                (LayoutControlItemIndex1, GridLookUpEditIndex1, "GridLookUpEditIndex1", "Index1:"),
                (LayoutControlItemIndex2, GridLookUpEditIndex2, "GridLookUpEditIndex2", "Index2:"),
                (LayoutControlItemIndex3, GridLookUpEditIndex3, "GridLookUpEditIndex3", "Index3:"),
                (LayoutControlItemIndex4, GridLookUpEditIndex4, "GridLookUpEditIndex4", "Index4:"),
                (LayoutControlItemIndex5, GridLookUpEditIndex5, "GridLookUpEditIndex5", "Index5:"),
                (LayoutControlItemIndex6, GridLookUpEditIndex6, "GridLookUpEditIndex6", "Index6:"));
            foreach (var group in new[] { LayoutControlGroup2, LayoutControlGroupAdrFelder, LayoutControlGroupPreSelectionActivity, LayoutControlGroupStatus })
                LayoutControlGroup1.AddItem(group);
            AddFields(LayoutControlGroup1, "",
                (LayoutControlItemTotalWorkTarget, TimeSpanEditTotalWorkTarget, "TimeSpanEditTotalWorkTarget", "Soll-Arbeitszeit"),
                (LayoutControlItem1, MemoEditLog, "MemoEditLog", "Protokoll"));
            // The lookups list their master data (LoadCbos… hands the sources the current master data).
            foreach (var (source, member, lookups) in new (System.Windows.Forms.BindingSource, string, DevExpress.XtraEditors.LookUpEditBase[])[] {
                (Index1BindingSource, "Index1", new[] { GridLookUpEditIndex1VorbContact, GridLookUpEditIndex1 }), (Index2BindingSource, "Index2", new[] { GridLookUpEditIndex2VorbContact, GridLookUpEditIndex2 }),
                (Index3BindingSource, "Index3", new[] { GridLookUpEditIndex3VorbContact, GridLookUpEditIndex3 }), (Index4BindingSource, "Index4", new[] { GridLookUpEditIndex4VorbContact, GridLookUpEditIndex4 }),
                (Index5BindingSource, "Index5", new[] { GridLookUpEditIndex5VorbContact, GridLookUpEditIndex5 }), (Index6BindingSource, "Index6", new[] { GridLookUpEditIndex6VorbContact, GridLookUpEditIndex6 }),
                (StatesBindingSource, null, new[] { GridLookUpEditState }), (ZustaendigBindingSource, null, new[] { GridLookUpEditZuständigkeit, GridLookUpEditPreActZuständig }),
                (null, null, new[] { AdrField1GridLookUpEdit, AdrField2GridLookUpEdit, AdrField3GridLookUpEdit, AdrField4GridLookUpEdit, AdrField5GridLookUpEdit, AdrField6GridLookUpEdit, AdrField7GridLookUpEdit, AdrField8GridLookUpEdit }) })
            {
                if (member != null)
                {
                    source.DataSource = new Elledex.Core.Items.MasterData();
                    source.DataMember = member;
                }
                foreach (var lookup in lookups)
                {
                    if (source != null) lookup.Properties.DataSource = source;
                    lookup.Properties.DisplayMember = "Name";
                    lookup.Properties.ValueMember = "Name";
                }
            }
            // The importance by its index, as Outlook counts it (low, normal, high).
            GridLookUpEditPriorität.Properties.Items.AddRange(new[] { "Niedrig", "Normal", "Hoch" });
            Controls.Add(LayoutControl1);
            LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill;
            LayoutControl1.BringToFront();
            foreach (var adrField in new[] { AdrField1GridLookUpEdit, AdrField2GridLookUpEdit, AdrField3GridLookUpEdit, AdrField4GridLookUpEdit, AdrField5GridLookUpEdit, AdrField6GridLookUpEdit, AdrField7GridLookUpEdit, AdrField8GridLookUpEdit })
                adrField.Validated += AdrFieldGridLookUpEdit_Validated;
            BarButtonItemAddCats.ItemClick += BarButtonItemAddCats_ItemClick;
            BarButtonItemClose.ItemClick += BarButtonItemClose_ItemClick;
            BarButtonItemRemoveCats.ItemClick += BarButtonItemRemoveCats_ItemClick;
            BarButtonItemStart.ItemClick += BarButtonItemStart_ItemClick;
            GridLookUpEditState.Popup += GridLookUpEditState_Popup;

            Name = "ItemChangerForm";
            Text = "Massenänderung";
            ClientSize = new System.Drawing.Size(1000, 700);
        }

        /// <summary>A ribbon group on the start page, with its items captioned.</summary>
        private void AddRibbonGroup(DevExpress.XtraBars.Ribbon.RibbonPageGroup group, string text, params (DevExpress.XtraBars.BarItem item, string caption)[] items)
        {
            // Sets the caption before the group joins RibbonPageStart; every group built through
            // this method lands on that one page.
            group.Text = text;
            // Groups are appended in call order, so reordering the AddRibbonGroup calls reorders
            // the groups on the page.
            RibbonPageStart.Groups.Add(group);
            // An empty items array leaves a captioned group with no links. Otherwise the tuple
            // order in the call is the order of the group's links.
            foreach (var (item, caption) in items)
            {
                item.Caption = caption;
                // The item belongs to RibbonControl.Items, and the group only holds a link to it.
                // Registering the item first means it already belongs to this ribbon when the
                // group refers to it.
                RibbonControl.Items.Add(item);
                group.ItemLinks.Add(item);
            }
        }

        /// <summary>
        /// Passes the group, the caption and the tuples unchanged to LayoutControl1.AddFields. In
        /// every call, the name string equals the editor's own field name, and the empty caption is
        /// used only for the root group's two fields.
        /// </summary>
        private void AddFields(DevExpress.XtraLayout.LayoutControlGroup group, string text, params (DevExpress.XtraLayout.LayoutControlItem item, System.Windows.Forms.Control control, string name, string caption)[] items) => LayoutControl1.AddFields(group, text, items);
    }
}
