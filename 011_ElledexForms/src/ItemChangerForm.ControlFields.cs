/*
 * Declares the fields of a DevExpress RibbonForm: the ribbon, layout and editor controls built by
 * the designer, then a few fields that hold state between operations. Each control field has an
 * AccessedThroughProperty attribute naming the same identifier without the leading underscore,
 * which records that the field backs a property of that name. The editors come in numbered sets.
 * There are eight address lookups and six index lookups, each with a popup view and a layout item;
 * the index lookups also have a BindingSource each. A status group holds editors for state,
 * priority, responsibility and dates. The last fields store contact and task ID lists, category
 * strings, a MasterData reference, a list of GridLookUpEdit editors and a template flag.
 */
using System.Collections.Generic;
using System.ComponentModel;
using System.Runtime.CompilerServices;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using DevExpress.XtraBars;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using Elledex.Forms;
using PGK.Extensions;
using DevExpress.XtraBars.Ribbon;
using System.Data.SqlClient;
using Elledex.Core.Items;
using DevExpress.XtraReports.UI;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraEditors.ViewInfo;
using DevExpress.Data.ExpressionEditor;
using System.ComponentModel.Design;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.Spreadsheet;
using DevExpress.Xpo;
using DevExpress.Utils;
using Elledex.Core;
using DevExpress.DataAccess.Native;
using Elledex.Transfer;
using DevExpress.XtraVerticalGrid.Rows;

namespace Elledex.Forms
{
	[DesignerGenerated]
	public partial class ItemChangerForm : RibbonForm
	{

		// Fields
		private IContainer components;
		/// <summary>
		/// _RibbonControl, _RibbonPageStart, _RibbonPageGroupActions and _RibbonStatusBar make up
		/// one ribbon. The numbered fields RibbonControl1 to RibbonControl9 repeat one pattern:
		/// four buttons, a static item, a check item, one page, two page groups and a status bar,
		/// with item numbers running on from set to set. RibbonControl11 is followed by a single
		/// button field.
		/// </summary>
		[AccessedThroughProperty( "RibbonControl" )]
		private RibbonControl _RibbonControl;
		[AccessedThroughProperty( "RibbonPageStart" )]
		private RibbonPage _RibbonPageStart;
		[AccessedThroughProperty( "RibbonPageGroupActions" )]
		private RibbonPageGroup _RibbonPageGroupActions;
		[AccessedThroughProperty( "RibbonStatusBar" )]
		private RibbonStatusBar _RibbonStatusBar;
		/// <summary>
		/// Start and Close are plain BarButtonItem commands; a press raises the item's ItemClick
		/// event, so their behavior sits in whatever handlers are attached to these items.
		/// </summary>
		[AccessedThroughProperty( "BarButtonItemStart" )]
		private BarButtonItem _BarButtonItemStart;
		[AccessedThroughProperty( "BarButtonItemClose" )]
		private BarButtonItem _BarButtonItemClose;
		/// <summary>
		/// LayoutControl positions its hosted editors through LayoutControlItem entries, which are
		/// nested inside LayoutControlGroup objects. Moving or resizing an editor means changing
		/// its layout item, not the editor's own bounds.
		/// </summary>
		[AccessedThroughProperty( "LayoutControl1" )]
		private DevExpress.XtraLayout.LayoutControl _LayoutControl1;
		[AccessedThroughProperty( "LayoutControlGroup1" )]
		private DevExpress.XtraLayout.LayoutControlGroup _LayoutControlGroup1;
		[AccessedThroughProperty( "LayoutControlGroup2" )]
		private DevExpress.XtraLayout.LayoutControlGroup _LayoutControlGroup2;
		/// <summary>
		/// A GridLookUpEdit picks its value from rows shown in a popup grid, and each
		/// GridLookUpEditNView field is the view of that grid, declared right after its editor. The
		/// address lookups are declared from 8 down to 1, but their layout items run from 1 to 8.
		/// Declaration order has no effect, so pair editor, view and layout item by number, not by
		/// position.
		/// </summary>
		[AccessedThroughProperty( "AdrField8GridLookUpEdit" )]
		private GridLookUpEdit _AdrField8GridLookUpEdit;
		[AccessedThroughProperty( "GridLookUpEdit8View" )]
		private DevExpress.XtraGrid.Views.Grid.GridView _GridLookUpEdit8View;
		[AccessedThroughProperty( "AdrField7GridLookUpEdit" )]
		private GridLookUpEdit _AdrField7GridLookUpEdit;
		[AccessedThroughProperty( "GridLookUpEdit7View" )]
		private DevExpress.XtraGrid.Views.Grid.GridView _GridLookUpEdit7View;
		[AccessedThroughProperty( "AdrField6GridLookUpEdit" )]
		private GridLookUpEdit _AdrField6GridLookUpEdit;
		[AccessedThroughProperty( "GridLookUpEdit6View" )]
		private DevExpress.XtraGrid.Views.Grid.GridView _GridLookUpEdit6View;
		[AccessedThroughProperty( "AdrField5GridLookUpEdit" )]
		private GridLookUpEdit _AdrField5GridLookUpEdit;
		[AccessedThroughProperty( "GridLookUpEdit5View" )]
		private DevExpress.XtraGrid.Views.Grid.GridView _GridLookUpEdit5View;
		[AccessedThroughProperty( "AdrField4GridLookUpEdit" )]
		private GridLookUpEdit _AdrField4GridLookUpEdit;
		[AccessedThroughProperty( "GridLookUpEdit4View" )]
		private DevExpress.XtraGrid.Views.Grid.GridView _GridLookUpEdit4View;
		[AccessedThroughProperty( "AdrField3GridLookUpEdit" )]
		private GridLookUpEdit _AdrField3GridLookUpEdit;
		[AccessedThroughProperty( "GridLookUpEdit3View" )]
		private DevExpress.XtraGrid.Views.Grid.GridView _GridLookUpEdit3View;
		[AccessedThroughProperty( "AdrField2GridLookUpEdit" )]
		private GridLookUpEdit _AdrField2GridLookUpEdit;
		[AccessedThroughProperty( "GridLookUpEdit2View" )]
		private DevExpress.XtraGrid.Views.Grid.GridView _GridLookUpEdit2View;
		[AccessedThroughProperty( "AdrField1GridLookUpEdit" )]
		private GridLookUpEdit _AdrField1GridLookUpEdit;
		[AccessedThroughProperty( "GridLookUpEdit1View" )]
		private DevExpress.XtraGrid.Views.Grid.GridView _GridLookUpEdit1View;
		/// <summary>
		/// Group that gathers the eight address layout items. Hiding or collapsing this group
		/// affects all eight address editors together.
		/// </summary>
		[AccessedThroughProperty( "LayoutControlGroupAdrFelder" )]
		private DevExpress.XtraLayout.LayoutControlGroup _LayoutControlGroupAdrFelder;
		[AccessedThroughProperty( "LayoutControlItemAdrField1" )]
		private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemAdrField1;
		[AccessedThroughProperty( "LayoutControlItemAdrField2" )]
		private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemAdrField2;
		[AccessedThroughProperty( "LayoutControlItemAdrField3" )]
		private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemAdrField3;
		[AccessedThroughProperty( "LayoutControlItemAdrField4" )]
		private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemAdrField4;
		[AccessedThroughProperty( "LayoutControlItemAdrField5" )]
		private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemAdrField5;
		[AccessedThroughProperty( "LayoutControlItemAdrField6" )]
		private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemAdrField6;
		[AccessedThroughProperty( "LayoutControlItemAdrField7" )]
		private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemAdrField7;
		[AccessedThroughProperty( "LayoutControlItemAdrField8" )]
		private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemAdrField8;
		/// <summary>
		/// EmptySpaceItem reserves blank area in the layout, so neighbouring items keep their size
		/// instead of stretching to fill the group.
		/// </summary>
		[AccessedThroughProperty( "EmptySpaceItem2" )]
		private DevExpress.XtraLayout.EmptySpaceItem _EmptySpaceItem2;
		/// <summary>
		/// BarStaticItem shows text on a bar and runs no command, so any text it carries has to be
		/// set from code.
		/// </summary>
		[AccessedThroughProperty( "BarStaticItemFilter" )]
		private BarStaticItem _BarStaticItemFilter;
		/// <summary>
		/// A MemoEdit is a multi-line text editor. Its Text is a single string, so adding lines
		/// means appending to that string, and the string grows with every append until it is
		/// cleared.
		/// </summary>
		[AccessedThroughProperty( "MemoEditLog" )]
		private MemoEdit _MemoEditLog;
		[AccessedThroughProperty( "LayoutControlItem1" )]
		private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem1;
		/// <summary>
		/// Add and remove buttons for categories, placed in the separate RibbonPageGroupCats group
		/// next to the check item that follows.
		/// </summary>
		[AccessedThroughProperty( "BarButtonItemAddCats" )]
		private BarButtonItem _BarButtonItemAddCats;
		[AccessedThroughProperty( "RibbonPageGroupCats" )]
		private RibbonPageGroup _RibbonPageGroupCats;
		[AccessedThroughProperty( "BarButtonItemRemoveCats" )]
		private BarButtonItem _BarButtonItemRemoveCats;
		/// <summary>
		/// A BarCheckItem flips its Checked state on each click. Code reads Checked to decide an
		/// option; the item runs no work of its own.
		/// </summary>
		[AccessedThroughProperty( "BarCheckItemWithActivitiesCategories1" )]
		private BarCheckItem _BarCheckItemWithActivitiesCategories1;
		/// <summary>
		/// Lookup for a state value. StatesBindingSource, declared further down, is the only
		/// state-named data source field in this set.
		/// </summary>
		[AccessedThroughProperty( "GridLookUpEditState" )]
		private GridLookUpEdit _GridLookUpEditState;
		[AccessedThroughProperty( "RibbonControl1" )]
		private RibbonControl _RibbonControl1;
		[AccessedThroughProperty( "BarButtonItem1" )]
		private BarButtonItem _BarButtonItem1;
		[AccessedThroughProperty( "BarButtonItem2" )]
		private BarButtonItem _BarButtonItem2;
		[AccessedThroughProperty( "BarStaticItem1" )]
		private BarStaticItem _BarStaticItem1;
		[AccessedThroughProperty( "BarButtonItem3" )]
		private BarButtonItem _BarButtonItem3;
		[AccessedThroughProperty( "BarButtonItem4" )]
		private BarButtonItem _BarButtonItem4;
		[AccessedThroughProperty( "BarCheckItem1" )]
		private BarCheckItem _BarCheckItem1;
		[AccessedThroughProperty( "RibbonPage1" )]
		private RibbonPage _RibbonPage1;
		[AccessedThroughProperty( "RibbonPageGroup1" )]
		private RibbonPageGroup _RibbonPageGroup1;
		[AccessedThroughProperty( "RibbonPageGroup2" )]
		private RibbonPageGroup _RibbonPageGroup2;
		[AccessedThroughProperty( "RibbonStatusBar1" )]
		private RibbonStatusBar _RibbonStatusBar1;
		/// <summary>
		/// GridView5 and GridView2 are grid views named only by number. Which lookup each one
		/// drives is set by the editor's properties, not by where it is declared.
		/// </summary>
		[AccessedThroughProperty( "GridView5" )]
		private DevExpress.XtraGrid.Views.Grid.GridView _GridView5;
		[AccessedThroughProperty( "GridLookUpEditZuständigkeit" )]
		private GridLookUpEdit _GridLookUpEditZuständigkeit;
		[AccessedThroughProperty( "GridView2" )]
		private DevExpress.XtraGrid.Views.Grid.GridView _GridView2;
		/// <summary>
		/// Status group with four layout items: LayoutControlItemState, LayoutControlItemPriorität,
		/// LayoutControlItemZuständig and LayoutControlItemDueDate. It shares the form's
		/// LayoutControl with the address and index groups.
		/// </summary>
		[AccessedThroughProperty( "LayoutControlGroupStatus" )]
		private DevExpress.XtraLayout.LayoutControlGroup _LayoutControlGroupStatus;
		[AccessedThroughProperty( "LayoutControlItemState" )]
		private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemState;
		[AccessedThroughProperty( "LayoutControlItemPriorität" )]
		private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemPriorität;
		[AccessedThroughProperty( "LayoutControlItemZuständig" )]
		private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemZuständig;
		[AccessedThroughProperty( "LayoutControlItemDueDate" )]
		private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemDueDate;
		[AccessedThroughProperty( "EmptySpaceItem3" )]
		private DevExpress.XtraLayout.EmptySpaceItem _EmptySpaceItem3;
		/// <summary>
		/// Despite its GridLookUpEdit prefix, this field is a DateEdit. It takes a date through a
		/// calendar dropdown and has no popup grid view or data source of its own.
		/// </summary>
		[AccessedThroughProperty( "GridLookUpEditDuedate" )]
		private DevExpress.XtraEditors.DateEdit _GridLookUpEditDuedate;
		/// <summary>
		/// Also named like a grid lookup but declared as a ComboBoxEdit. Its choices come from the
		/// editor's own item list rather than a bound grid, and without list-only restrictions it
		/// can accept typed text.
		/// </summary>
		[AccessedThroughProperty( "GridLookUpEditPriorität" )]
		private DevExpress.XtraEditors.ComboBoxEdit _GridLookUpEditPriorität;
		/// <summary>
		/// A BindingSource sits between a data source and the controls bound to it and tracks their
		/// current position. Replacing its DataSource updates every bound control at once.
		/// </summary>
		[AccessedThroughProperty( "StatesBindingSource" )]
		private System.Windows.Forms.BindingSource _StatesBindingSource;
		[AccessedThroughProperty( "ZustaendigBindingSource" )]
		private System.Windows.Forms.BindingSource _ZustaendigBindingSource;
		[AccessedThroughProperty( "EmptySpaceItem4" )]
		private DevExpress.XtraLayout.EmptySpaceItem _EmptySpaceItem4;
		/// <summary>
		/// Responsibility lookup inside LayoutControlGroupPreSelectionActivity, declared alongside
		/// the ribbon set RibbonControl2 and the view GridView1.
		/// </summary>
		[AccessedThroughProperty( "GridLookUpEditPreActZuständig" )]
		private GridLookUpEdit _GridLookUpEditPreActZuständig;
		[AccessedThroughProperty( "RibbonControl2" )]
		private RibbonControl _RibbonControl2;
		[AccessedThroughProperty( "BarButtonItem5" )]
		private BarButtonItem _BarButtonItem5;
		[AccessedThroughProperty( "BarButtonItem6" )]
		private BarButtonItem _BarButtonItem6;
		[AccessedThroughProperty( "BarStaticItem2" )]
		private BarStaticItem _BarStaticItem2;
		[AccessedThroughProperty( "BarButtonItem7" )]
		private BarButtonItem _BarButtonItem7;
		[AccessedThroughProperty( "BarButtonItem8" )]
		private BarButtonItem _BarButtonItem8;
		[AccessedThroughProperty( "BarCheckItem2" )]
		private BarCheckItem _BarCheckItem2;
		[AccessedThroughProperty( "RibbonPage2" )]
		private RibbonPage _RibbonPage2;
		[AccessedThroughProperty( "RibbonPageGroup3" )]
		private RibbonPageGroup _RibbonPageGroup3;
		[AccessedThroughProperty( "RibbonPageGroup4" )]
		private RibbonPageGroup _RibbonPageGroup4;
		[AccessedThroughProperty( "RibbonStatusBar2" )]
		private RibbonStatusBar _RibbonStatusBar2;
		[AccessedThroughProperty( "GridView1" )]
		private DevExpress.XtraGrid.Views.Grid.GridView _GridView1;
		[AccessedThroughProperty( "LayoutControlGroupPreSelectionActivity" )]
		private DevExpress.XtraLayout.LayoutControlGroup _LayoutControlGroupPreSelectionActivity;
		[AccessedThroughProperty( "LayoutControlItemPreActZuständig" )]
		private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemPreActZuständig;
		/// <summary>
		/// First of six numbered index lookups. GridLookUpEditIndexN, GridViewIndexN,
		/// LayoutControlItemIndexN and IndexNBindingSource share the number N, so a change to one
		/// index usually touches all four fields with that number.
		/// </summary>
		[AccessedThroughProperty( "GridLookUpEditIndex1" )]
		private GridLookUpEdit _GridLookUpEditIndex1;
		[AccessedThroughProperty( "RibbonControl3" )]
		private RibbonControl _RibbonControl3;
		[AccessedThroughProperty( "BarButtonItem9" )]
		private BarButtonItem _BarButtonItem9;
		[AccessedThroughProperty( "BarButtonItem10" )]
		private BarButtonItem _BarButtonItem10;
		[AccessedThroughProperty( "BarStaticItem3" )]
		private BarStaticItem _BarStaticItem3;
		[AccessedThroughProperty( "BarButtonItem11" )]
		private BarButtonItem _BarButtonItem11;
		[AccessedThroughProperty( "BarButtonItem12" )]
		private BarButtonItem _BarButtonItem12;
		[AccessedThroughProperty( "BarCheckItem3" )]
		private BarCheckItem _BarCheckItem3;
		[AccessedThroughProperty( "RibbonPage3" )]
		private RibbonPage _RibbonPage3;
		[AccessedThroughProperty( "RibbonPageGroup5" )]
		private RibbonPageGroup _RibbonPageGroup5;
		[AccessedThroughProperty( "RibbonPageGroup6" )]
		private RibbonPageGroup _RibbonPageGroup6;
		[AccessedThroughProperty( "RibbonStatusBar3" )]
		private RibbonStatusBar _RibbonStatusBar3;
		/// <summary>
		/// Popup view for GridLookUpEditIndex1. Column and filter settings on this view decide
		/// which rows the lookup offers.
		/// </summary>
		[AccessedThroughProperty( "GridViewIndex1" )]
		private DevExpress.XtraGrid.Views.Grid.GridView _GridViewIndex1;
		[AccessedThroughProperty( "GridLookUpEditIndex2" )]
		private GridLookUpEdit _GridLookUpEditIndex2;
		[AccessedThroughProperty( "RibbonControl4" )]
		private RibbonControl _RibbonControl4;
		[AccessedThroughProperty( "BarButtonItem13" )]
		private BarButtonItem _BarButtonItem13;
		[AccessedThroughProperty( "BarButtonItem14" )]
		private BarButtonItem _BarButtonItem14;
		[AccessedThroughProperty( "BarStaticItem4" )]
		private BarStaticItem _BarStaticItem4;
		[AccessedThroughProperty( "BarButtonItem15" )]
		private BarButtonItem _BarButtonItem15;
		[AccessedThroughProperty( "BarButtonItem16" )]
		private BarButtonItem _BarButtonItem16;
		[AccessedThroughProperty( "BarCheckItem4" )]
		private BarCheckItem _BarCheckItem4;
		[AccessedThroughProperty( "RibbonPage4" )]
		private RibbonPage _RibbonPage4;
		[AccessedThroughProperty( "RibbonPageGroup7" )]
		private RibbonPageGroup _RibbonPageGroup7;
		[AccessedThroughProperty( "RibbonPageGroup8" )]
		private RibbonPageGroup _RibbonPageGroup8;
		[AccessedThroughProperty( "RibbonStatusBar4" )]
		private RibbonStatusBar _RibbonStatusBar4;
		[AccessedThroughProperty( "GridViewIndex2" )]
		private DevExpress.XtraGrid.Views.Grid.GridView _GridViewIndex2;
		[AccessedThroughProperty( "GridLookUpEditIndex3" )]
		private GridLookUpEdit _GridLookUpEditIndex3;
		[AccessedThroughProperty( "RibbonControl5" )]
		private RibbonControl _RibbonControl5;
		[AccessedThroughProperty( "BarButtonItem17" )]
		private BarButtonItem _BarButtonItem17;
		[AccessedThroughProperty( "BarButtonItem18" )]
		private BarButtonItem _BarButtonItem18;
		[AccessedThroughProperty( "BarStaticItem5" )]
		private BarStaticItem _BarStaticItem5;
		[AccessedThroughProperty( "BarButtonItem19" )]
		private BarButtonItem _BarButtonItem19;
		[AccessedThroughProperty( "BarButtonItem20" )]
		private BarButtonItem _BarButtonItem20;
		[AccessedThroughProperty( "BarCheckItem5" )]
		private BarCheckItem _BarCheckItem5;
		[AccessedThroughProperty( "RibbonPage5" )]
		private RibbonPage _RibbonPage5;
		[AccessedThroughProperty( "RibbonPageGroup9" )]
		private RibbonPageGroup _RibbonPageGroup9;
		[AccessedThroughProperty( "RibbonPageGroup10" )]
		private RibbonPageGroup _RibbonPageGroup10;
		[AccessedThroughProperty( "RibbonStatusBar5" )]
		private RibbonStatusBar _RibbonStatusBar5;
		[AccessedThroughProperty( "GridViewIndex3" )]
		private DevExpress.XtraGrid.Views.Grid.GridView _GridViewIndex3;
		[AccessedThroughProperty( "GridLookUpEditIndex4" )]
		private GridLookUpEdit _GridLookUpEditIndex4;
		[AccessedThroughProperty( "RibbonControl6" )]
		private RibbonControl _RibbonControl6;
		[AccessedThroughProperty( "BarButtonItem21" )]
		private BarButtonItem _BarButtonItem21;
		[AccessedThroughProperty( "BarButtonItem22" )]
		private BarButtonItem _BarButtonItem22;
		[AccessedThroughProperty( "BarStaticItem6" )]
		private BarStaticItem _BarStaticItem6;
		[AccessedThroughProperty( "BarButtonItem23" )]
		private BarButtonItem _BarButtonItem23;
		[AccessedThroughProperty( "BarButtonItem24" )]
		private BarButtonItem _BarButtonItem24;
		[AccessedThroughProperty( "BarCheckItem6" )]
		private BarCheckItem _BarCheckItem6;
		[AccessedThroughProperty( "RibbonPage6" )]
		private RibbonPage _RibbonPage6;
		[AccessedThroughProperty( "RibbonPageGroup11" )]
		private RibbonPageGroup _RibbonPageGroup11;
		[AccessedThroughProperty( "RibbonPageGroup12" )]
		private RibbonPageGroup _RibbonPageGroup12;
		[AccessedThroughProperty( "RibbonStatusBar6" )]
		private RibbonStatusBar _RibbonStatusBar6;
		[AccessedThroughProperty( "GridViewIndex4" )]
		private DevExpress.XtraGrid.Views.Grid.GridView _GridViewIndex4;
		[AccessedThroughProperty( "GridLookUpEditIndex5" )]
		private GridLookUpEdit _GridLookUpEditIndex5;
		[AccessedThroughProperty( "RibbonControl7" )]
		private RibbonControl _RibbonControl7;
		[AccessedThroughProperty( "BarButtonItem25" )]
		private BarButtonItem _BarButtonItem25;
		[AccessedThroughProperty( "BarButtonItem26" )]
		private BarButtonItem _BarButtonItem26;
		[AccessedThroughProperty( "BarStaticItem7" )]
		private BarStaticItem _BarStaticItem7;
		[AccessedThroughProperty( "BarButtonItem27" )]
		private BarButtonItem _BarButtonItem27;
		[AccessedThroughProperty( "BarButtonItem28" )]
		private BarButtonItem _BarButtonItem28;
		[AccessedThroughProperty( "BarCheckItem7" )]
		private BarCheckItem _BarCheckItem7;
		[AccessedThroughProperty( "RibbonPage7" )]
		private RibbonPage _RibbonPage7;
		[AccessedThroughProperty( "RibbonPageGroup13" )]
		private RibbonPageGroup _RibbonPageGroup13;
		[AccessedThroughProperty( "RibbonPageGroup14" )]
		private RibbonPageGroup _RibbonPageGroup14;
		[AccessedThroughProperty( "RibbonStatusBar7" )]
		private RibbonStatusBar _RibbonStatusBar7;
		[AccessedThroughProperty( "GridViewIndex5" )]
		private DevExpress.XtraGrid.Views.Grid.GridView _GridViewIndex5;
		[AccessedThroughProperty( "GridLookUpEditIndex6" )]
		private GridLookUpEdit _GridLookUpEditIndex6;
		[AccessedThroughProperty( "RibbonControl8" )]
		private RibbonControl _RibbonControl8;
		[AccessedThroughProperty( "BarButtonItem29" )]
		private BarButtonItem _BarButtonItem29;
		[AccessedThroughProperty( "BarButtonItem30" )]
		private BarButtonItem _BarButtonItem30;
		[AccessedThroughProperty( "BarStaticItem8" )]
		private BarStaticItem _BarStaticItem8;
		[AccessedThroughProperty( "BarButtonItem31" )]
		private BarButtonItem _BarButtonItem31;
		[AccessedThroughProperty( "BarButtonItem32" )]
		private BarButtonItem _BarButtonItem32;
		[AccessedThroughProperty( "BarCheckItem8" )]
		private BarCheckItem _BarCheckItem8;
		[AccessedThroughProperty( "RibbonPage8" )]
		private RibbonPage _RibbonPage8;
		[AccessedThroughProperty( "RibbonPageGroup15" )]
		private RibbonPageGroup _RibbonPageGroup15;
		[AccessedThroughProperty( "RibbonPageGroup16" )]
		private RibbonPageGroup _RibbonPageGroup16;
		[AccessedThroughProperty( "RibbonStatusBar8" )]
		private RibbonStatusBar _RibbonStatusBar8;
		[AccessedThroughProperty( "GridViewIndex6" )]
		private DevExpress.XtraGrid.Views.Grid.GridView _GridViewIndex6;
		/// <summary>
		/// Layout items that place the six index lookups, numbered to match GridLookUpEditIndex1
		/// through GridLookUpEditIndex6.
		/// </summary>
		[AccessedThroughProperty( "LayoutControlItemIndex1" )]
		private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemIndex1;
		[AccessedThroughProperty( "LayoutControlItemIndex2" )]
		private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemIndex2;
		[AccessedThroughProperty( "LayoutControlItemIndex3" )]
		private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemIndex3;
		[AccessedThroughProperty( "LayoutControlItemIndex4" )]
		private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemIndex4;
		[AccessedThroughProperty( "LayoutControlItemIndex5" )]
		private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemIndex5;
		[AccessedThroughProperty( "LayoutControlItemIndex6" )]
		private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemIndex6;
		/// <summary>
		/// One BindingSource per index lookup, so each of the six lookups can show a different list
		/// and keep its own current row.
		/// </summary>
		[AccessedThroughProperty( "Index1BindingSource" )]
		private System.Windows.Forms.BindingSource _Index1BindingSource;
		[AccessedThroughProperty( "Index2BindingSource" )]
		private System.Windows.Forms.BindingSource _Index2BindingSource;
		[AccessedThroughProperty( "Index3BindingSource" )]
		private System.Windows.Forms.BindingSource _Index3BindingSource;
		[AccessedThroughProperty( "Index4BindingSource" )]
		private System.Windows.Forms.BindingSource _Index4BindingSource;
		[AccessedThroughProperty( "Index5BindingSource" )]
		private System.Windows.Forms.BindingSource _Index5BindingSource;
		[AccessedThroughProperty( "Index6BindingSource" )]
		private System.Windows.Forms.BindingSource _Index6BindingSource;
		/// <summary>
		/// GridLookUpEditIndex1VorbContact and GridLookUpEditIndex2VorbContact are separate from
		/// the six index lookups above. They have no numbered BindingSource or layout item field
		/// here, and GridView3 is declared between them.
		/// </summary>
		[AccessedThroughProperty( "GridLookUpEditIndex1VorbContact" )]
		private GridLookUpEdit _GridLookUpEditIndex1VorbContact;
		[AccessedThroughProperty( "RibbonControl9" )]
		private RibbonControl _RibbonControl9;
		[AccessedThroughProperty( "BarButtonItem33" )]
		private BarButtonItem _BarButtonItem33;
		[AccessedThroughProperty( "BarButtonItem34" )]
		private BarButtonItem _BarButtonItem34;
		[AccessedThroughProperty( "BarStaticItem9" )]
		private BarStaticItem _BarStaticItem9;
		[AccessedThroughProperty( "BarButtonItem35" )]
		private BarButtonItem _BarButtonItem35;
		[AccessedThroughProperty( "BarButtonItem36" )]
		private BarButtonItem _BarButtonItem36;
		[AccessedThroughProperty( "BarCheckItem9" )]
		private BarCheckItem _BarCheckItem9;
		[AccessedThroughProperty( "RibbonPage9" )]
		private RibbonPage _RibbonPage9;
		[AccessedThroughProperty( "RibbonPageGroup17" )]
		private RibbonPageGroup _RibbonPageGroup17;
		[AccessedThroughProperty( "RibbonPageGroup18" )]
		private RibbonPageGroup _RibbonPageGroup18;
		[AccessedThroughProperty( "RibbonStatusBar9" )]
		private RibbonStatusBar _RibbonStatusBar9;
		[AccessedThroughProperty( "GridView3" )]
		private DevExpress.XtraGrid.Views.Grid.GridView _GridView3;
		[AccessedThroughProperty( "GridLookUpEditIndex2VorbContact" )]
		private GridLookUpEdit _GridLookUpEditIndex2VorbContact;
		[AccessedThroughProperty( "RibbonControl11" )]
		private RibbonControl _RibbonControl11;
		[AccessedThroughProperty( "BarButtonItem41" )]
		private BarButtonItem _BarButtonItem41;
		[AccessedThroughProperty( "ContainerFixComponent1" )]
		private Elledex.VisualStudioHelper.ContainerFixComponent _ContainerFixComponent1;
		/// <summary>
		/// Check items kept in their own ribbon groups: API upload in RibbonPageGroupAPIOI and the
		/// activities option in RibbonPageGroupOther. Each is read through its Checked state.
		/// </summary>
		[AccessedThroughProperty( "BarCheckItemAPIUpload" )]
		private BarCheckItem _BarCheckItemAPIUpload;
		[AccessedThroughProperty( "RibbonPageGroupAPIOI" )]
		private RibbonPageGroup _RibbonPageGroupAPIOI;
		[AccessedThroughProperty( "BarCheckItemWithActivities" )]
		private BarCheckItem _BarCheckItemWithActivities;
		[AccessedThroughProperty( "RibbonPageGroupOther" )]
		private RibbonPageGroup _RibbonPageGroupOther;
		/// <summary>
		/// DateEdit for a deadline, placed by LayoutControlItemDeadLine. It is separate from the
		/// due-date editor, so the two dates are set and read independently.
		/// </summary>
		[AccessedThroughProperty( "GridLookUpEditDeadLine" )]
		private DevExpress.XtraEditors.DateEdit _GridLookUpEditDeadLine;
		[AccessedThroughProperty( "LayoutControlItemDeadLine" )]
		private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemDeadLine;
		/// <summary>
		/// A SearchLookUpEdit adds a search box to its popup grid and filters rows as the user
		/// types. ItemChangerFormSearchLookUpEditContactView is the grid view it uses.
		/// </summary>
		[AccessedThroughProperty( "SearchLookUpEditContactSelection" )]
		private DevExpress.XtraEditors.SearchLookUpEdit _SearchLookUpEditContactSelection;
		[AccessedThroughProperty( "ItemChangerFormSearchLookUpEditContactView" )]
		private DevExpress.XtraGrid.Views.Grid.GridView _ItemChangerFormSearchLookUpEditContactView;
		[AccessedThroughProperty( "LayoutControlItemContactSelection" )]
		private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemContactSelection;
		/// <summary>
		/// XPCollection loads persistent objects through a DevExpress XPO session.
		/// XpCollectionContacts and XpCollectionContacts1 are separate instances, so a filter, sort
		/// or reload on one does not change what the other holds.
		/// </summary>
		[AccessedThroughProperty( "XpCollectionContacts" )]
		private DevExpress.Xpo.XPCollection _XpCollectionContacts;
		/// <summary>
		/// TimeSpanEdit edits a TimeSpan value such as hours and minutes, placed by
		/// LayoutControlItemTotalWorkTarget.
		/// </summary>
		[AccessedThroughProperty( "TimeSpanEditTotalWorkTarget" )]
		private DevExpress.XtraEditors.TimeSpanEdit _TimeSpanEditTotalWorkTarget;
		[AccessedThroughProperty( "LayoutControlItemTotalWorkTarget" )]
		private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemTotalWorkTarget;
		[AccessedThroughProperty( "XpCollectionContacts1" )]
		private DevExpress.Xpo.XPCollection _XpCollectionContacts1;

		/// <summary>
		/// Starts false by the language default. Once set, it keeps its value until code assigns it
		/// again, so a check at the end of a run also reports errors left from an earlier run
		/// unless the flag is cleared first.
		/// </summary>
		private bool errorDuringOperation;

		/// <summary>
		/// Both lists have no initializer and are null until assigned. Contact IDs are stored as
		/// int and task IDs as string, so the two lists cannot be compared or merged directly.
		/// </summary>
		private List<int> _ContactIDs;
		private List<string> _OITaskIDs;

		/// <summary>
		/// Category text with no initializer, so it starts as null rather than an empty string.
		/// Code that reads it before assignment must handle null.
		/// </summary>
		private string _CatsToAdd;

		private string _CatsToRemove;


		/// <summary>
		/// MasterData reference, null until assigned. Any member access before then throws a
		/// NullReferenceException.
		/// </summary>
		private MasterData _mdb;
		/// <summary>
		/// readonly fixes the list reference, not its contents. Only a field initializer or a
		/// constructor can assign it, and there is no initializer here, so it stays null unless a
		/// constructor creates it. Afterwards, editors can still be added, removed or reordered,
		/// but the list object cannot be replaced.
		/// </summary>
		private readonly List<GridLookUpEdit> adrFields;

		/// <summary>
		/// The explicit false is the same as the bool default, so the form starts with the template
		/// flag off.
		/// </summary>
		private bool isTemplateActivated = false;


	}
}
