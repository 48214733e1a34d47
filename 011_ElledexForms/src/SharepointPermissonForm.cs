/*
 * Declares the designer half of a DevExpress ribbon form that holds a grid with its columns and
 * lookup editors, ribbon buttons and status bar items. The constructor subscribes the form's Shown
 * and FormClosing handlers and then runs InitializeComponent. Dispose releases the designer's
 * component container before handing off to the base form.
 */
using DevExpress.XtraBars.Navigation;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.DXErrorProvider;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.BandedGrid;
using DevExpress.XtraGrid.Views.Grid;
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Runtime.CompilerServices;
using DevExpress.XtraGrid.Blending;
using System.Windows.Forms;
using DevExpress.Xpo;
using Elledex.Forms;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Forms
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	public partial class SharepointPermissonForm : DevExpress.XtraBars.Ribbon.RibbonForm
	{
		//Wird vom Windows Form-Designer benötigt.
		private System.ComponentModel.IContainer components;

		/// <summary>
		/// Designer-created controls: a grid with its main view and columns, a BindingSource,
		/// ribbon pages and buttons, status bar items, repository editors and an XPO instant
		/// feedback source.
		/// </summary>
		private DevExpress.XtraGrid.GridControl _GridControl1;
		private DevExpress.XtraGrid.Views.Grid.GridView _GridViewMain;
		private System.Windows.Forms.BindingSource _BindingSourcePerMissonsSharepoint;
		private DevExpress.XtraGrid.Columns.GridColumn _colEMail;
		private DevExpress.XtraGrid.Columns.GridColumn _colCanWrite;
		private DevExpress.XtraGrid.Columns.GridColumn _colCanRead;
		private DevExpress.XtraGrid.Columns.GridColumn _colExperiationDate;
		private DevExpress.XtraGrid.Columns.GridColumn _colPermissionID;
		private DevExpress.XtraBars.Ribbon.RibbonControl _RibbonControl1;
		private DevExpress.XtraBars.Ribbon.RibbonPage _RibbonPage1;
		private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroup1;
		private DevExpress.XtraBars.Ribbon.RibbonStatusBar _RibbonStatusBar1;
		private DevExpress.XtraBars.Ribbon.RibbonPage _RibbonPage2;
		private DevExpress.XtraBars.BarButtonItem _BarButtonItemOK;
		private DevExpress.XtraBars.BarButtonItem _BarButtonItemAddNew;
		private DevExpress.XtraBars.BarStaticItem _BarStaticItemFileName;
		private DevExpress.XtraEditors.Repository.RepositoryItemDateEdit _RepositoryItemDateEdit1;
		private DevExpress.XtraBars.BarButtonItem _BarButtonItemShowOnline;
		private DevExpress.XtraBars.BarButtonItem _BarButtonItemDeleteRow;
		private DevExpress.XtraGrid.Columns.GridColumn _colMDBUserName;
		private DevExpress.XtraGrid.Columns.GridColumn _colOIContactID;
		private DevExpress.Xpo.XPInstantFeedbackSource _XpInstantFeedbackSourceContactID;
		private DevExpress.XtraEditors.Repository.RepositoryItemSearchLookUpEdit _RepositoryItemSearchLookUpEditContact;
		private DevExpress.XtraGrid.Views.Grid.GridView _RepositoryItemSearchLookUpEditContactView;
		private DevExpress.XtraBars.BarButtonItem _BarButtonItemResetWindow;
		private DevExpress.XtraGrid.Columns.GridColumn _colFileAs;
		private DevExpress.XtraGrid.Columns.GridColumn _colCompanyName;
		private DevExpress.XtraGrid.Columns.GridColumn _colLastName;
		private DevExpress.XtraGrid.Columns.GridColumn _colFirstName;
		private DevExpress.XtraGrid.Columns.GridColumn _colDepartment;
		private DevExpress.XtraGrid.Columns.GridColumn _colOIContactID1;
		private DevExpress.XtraGrid.Columns.GridColumn _colTyp;
		private DevExpress.XtraGrid.Columns.GridColumn _colReadOnlyInt;
		private DevExpress.XtraBars.BarEditItem _BarEditItemSigniusTyp;
		private DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox _RepositoryItemImageComboBoxSigniusTyp;
		private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupSignius;
		private DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox _RepositoryItemImageComboBox1;
		private DevExpress.XtraBars.BarStaticItem _BarStaticItemSkippedContacts;

		/// <summary>
		/// Per-instance state for the form; until assigned, the flags start false, the date holds
		/// DateTime's default value and the path is null.
		/// </summary>
		private bool isShown;
		private bool resetWindowSettings;
		private bool _Signius;
		private System.DateTime _Deadline;

		private bool _SkippedContactsDisplay;
		private string _path;

		#region    newConstructors 

		public SharepointPermissonForm()
		{
			// Shown and FormClosing fire only after the form is displayed or begins closing, so
			// subscribing before InitializeComponent does not let either handler run against
			// controls that don't exist yet.
			this.Shown += SharepointLinkForm_Shown;
			this.FormClosing += SharepointLinkForm_FormClosing;
			// Every control field above holds null until something assigns it, so nothing in this
			// constructor touches those fields before this call.
			InitializeComponent();
		}
		#endregion

		//Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
		[global::System.Diagnostics.DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			// Managed components are released only on an explicit Dispose, not from a finalizer,
			// and only when a container was actually created.
			if (disposing && components != null)
			{
				components.Dispose();
			}

			// Runs whether or not a container exists, so the base RibbonForm always releases its
			// own resources.
			base.Dispose(disposing);
		}
	}
}
