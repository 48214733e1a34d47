/*
 * Holds the state that MailMergeForm's parts share. LoadContacts fills the contact collection
 * through UnitOfWork1, and InitDataSource binds that collection to both the grid and the Snap
 * document under DefaultDataSourceName. The export and attachment handlers change the send
 * options, and SetEventItem registers its event unit of work in dispColl. Some fields are created
 * here at construction, while XpCollectionContacts, dispColl and mailMergeSendOptions get no value
 * here.
 */
using DevExpress.Data;
using DevExpress.DataAccess.ConnectionParameters;
using DevExpress.Skins;
using DevExpress.Snap.Core.API;
using DevExpress.Snap.Core.Native.Data;
using DevExpress.Snap.Core.Options;
using DevExpress.Snap.Extensions.UI;
using DevExpress.Snap;
using DevExpress.Utils.Controls;
using DevExpress.Utils.Internal;
using DevExpress.Utils;
using DevExpress.XtraBars.Docking2010;
using DevExpress.XtraBars.Docking;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraBars;
using DevExpress.XtraCharts;
using DevExpress.XtraEditors.DXErrorProvider;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid;
using DevExpress.XtraLayout;
using DevExpress.XtraPdfViewer;
using DevExpress.XtraReports.UI;
using DevExpress.XtraRichEdit.API.Native;
using DevExpress.XtraRichEdit;
using DevExpress.XtraScheduler;
using DevExpress.XtraSplashScreen;
using DevExpress.XtraSpreadsheet;
using DevExpress.XtraTreeList.Columns;
using DevExpress.XtraTreeList.Data;
using DevExpress.XtraTreeList.Nodes;
using DevExpress.XtraTreeList;
using DevExpress.XtraVerticalGrid;
using Elledex.Core.Items.Properties;
using Elledex.Core.Items;
using Elledex.Core;
using Elledex.PreviewHandler.PreviewHandlerHost;
using Elledex.SearchEngine;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic;
using PGK.Extensions;
using PostSharp.Aspects;
using PostSharp.Patterns.Diagnostics;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.OleDb;
using System.IO;
using System.Linq;
using System.Reactive.Linq;
using System.Reactive;
using System.Runtime.CompilerServices;
using System.Runtime.Remoting.Contexts;
using System.Threading.Tasks;
using System.Threading;
using System.Windows.Forms;
using System.Xml.Serialization;
using System;

namespace Elledex.Forms
{
    // Fields that the designer code of MailMergeForm uses and no piece declared.
    public partial class MailMergeForm
    {
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemStartMailMerge;
        private DevExpress.XtraRichEdit.UI.ChangeHyphenationOptionsItem _ChangeHyphenationOptionsItem1;
        private DevExpress.XtraGrid.Views.Grid.GridView _GridView1;
        private DevExpress.XtraRichEdit.UI.InfoRibbonPageGroup _InfoRibbonPageGroup1;
        private DevExpress.XtraCharts.UI.RunDesignerChartItem _RunDesignerChartItem1;
        private DevExpress.XtraRichEdit.UI.SetHyphenateDocumentAutomaticItem _SetHyphenateDocumentAutomaticItem1;
        private DevExpress.XtraRichEdit.UI.SetHyphenateDocumentNoneItem _SetHyphenateDocumentNoneItem1;
        private DevExpress.XtraRichEdit.UI.ShowHyphenationOptionsFormItem _ShowHyphenationOptionsFormItem1;
        private DevExpress.Snap.Extensions.UI.SnapBarToolbarsListItem _SnapBarToolbarsListItem3;
        private IEnumerable<GridColumn> _VisibleGridColumns;
        private System.ComponentModel.IContainer components;
        /// <summary>
        /// Must hold an instance before SetEventItem first runs, because that method adds its event
        /// unit of work to it.
        /// </summary>
        private System.Reactive.Disposables.CompositeDisposable dispColl;
        /// <summary>
        /// Each list export clears and refills SentContactIDs and sets MailMergeType to List; the
        /// attachment buttons add entries to Attachments and remove them.
        /// </summary>
        internal MailMergeSendOptions mailMergeSendOptions;
        /// <summary>
        /// Both LoadContacts overloads load through this session, so the contacts in
        /// XpCollectionContacts belong to it, while eventItem lives in its own unit of work.
        /// </summary>
        internal DevExpress.Xpo.UnitOfWork UnitOfWork1 = UnitOfWorkExtensions.CreateUnitOfWork();
        /// <summary>
        /// Because the grid and the Snap control share this collection, added contacts show in
        /// both, and the export casts its filtered rows to XPOContact.
        /// </summary>
        internal DevExpress.Xpo.XPCollection XpCollectionContacts;
        internal System.Windows.Forms.BindingSource MailMergeSendOptionsBindingSource = new System.Windows.Forms.BindingSource();
        /// <summary>
        /// Multiselect lets a single dialog return several files, which the add-attachments handler
        /// takes together from FileNames.
        /// </summary>
        internal System.Windows.Forms.OpenFileDialog OpenFileDialog1 = new System.Windows.Forms.OpenFileDialog { Multiselect = true };
        internal DevExpress.XtraEditors.MemoEdit MemoEdit1 = new DevExpress.XtraEditors.MemoEdit();
        internal DevExpress.XtraEditors.ListBoxControl AttachmentsListBoxControl = new DevExpress.XtraEditors.ListBoxControl();
        internal DevExpress.XtraEditors.MRUEdit ContactCategoryMRUEdit = new DevExpress.XtraEditors.MRUEdit();
        internal IndexerConnector IndexerConnector1 = new IndexerConnector();
        /// <summary>The grid filter when a template was chosen; the merge uses it.</summary>
        private string currFilter;
        /// <summary>Set while the grid's sorting is changed by code, so the handlers leave it alone.</summary>
        private bool notSorting;
        /// <summary>The name under which the contacts are the mail merge's data source.</summary>
        private const string DefaultDataSourceName = "Contacts";
        internal SimpleSingleTaskRunner taskRunner;
    }
}
