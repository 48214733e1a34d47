/*
 * Exposes the form's ribbon items, grid, tree lists, layout items and preview control as internal
 * virtual properties, each a plain getter and setter over a private backing field. Event handlers
 * and setup code in the other partial class parts reach the controls only through these
 * properties. The preview throttle's backing field is also held here.
 */
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using DevExpress.Utils;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraLayout;
using DevExpress.XtraTreeList;
using DevExpress.XtraTreeList.Columns;
using Elledex;
using Elledex.VisualStudioHelper;
namespace Elledex.Forms
{
    // The controls that InitializeComponent in MailCreationForm.Designer.cs creates, over their fields.
    public partial class MailCreationForm
    {
        /// <summary>
        /// LoadLayout, SaveLayout and ResetLayout reach the ribbon's Toolbar through a
        /// null-conditional call, so a ribbon without a toolbar skips only the toolbar layout.
        /// </summary>
        internal virtual RibbonControl RibbonControl { get => _RibbonControl; set => _RibbonControl = value; }
        /// <summary>
        /// BarButtonItemCreateNewMail_ItemClick copies the Checked state of the option items below
        /// into mailWorkerItem before it returns OK.
        /// </summary>
        internal virtual BarButtonItem BarButtonItemCreateNewMail { get => _BarButtonItemCreateNewMail; set => _BarButtonItemCreateNewMail = value; }
        internal virtual BarButtonItem BarButtonItemMailSendCancel { get => _BarButtonItemMailSendCancel; set => _BarButtonItemMailSendCancel = value; }
        internal virtual BarCheckItem BarCheckItemMailSendOptionsVerteilerIntern { get => _BarCheckItemMailSendOptionsVerteilerIntern; set => _BarCheckItemMailSendOptionsVerteilerIntern = value; }
        /// <summary>
        /// When the mail is created, a checked BCC item sets both SendVerteilerExtern and
        /// SendVerteilerAnonym.
        /// </summary>
        internal virtual BarCheckItem BarCheckItemMailSendOptionsVerteilerExternBCC { get => _BarCheckItemMailSendOptionsVerteilerExternBCC; set => _BarCheckItemMailSendOptionsVerteilerExternBCC = value; }
        /// <summary>
        /// SetMailType disables this item and the BCC item for Response_SentInfo mail types but
        /// leaves their Checked state as it was.
        /// </summary>
        internal virtual BarCheckItem BarCheckItemMailSendOptionsVerteilerExtern { get => _BarCheckItemMailSendOptionsVerteilerExtern; set => _BarCheckItemMailSendOptionsVerteilerExtern = value; }
        internal virtual BarCheckItem BarCheckItemMailSendOptionsReadReceiptRequested { get => _BarCheckItemMailSendOptionsReadReceiptRequested; set => _BarCheckItemMailSendOptionsReadReceiptRequested = value; }
        internal virtual BarCheckItem BarCheckItemMailSendOptionsSendContact { get => _BarCheckItemMailSendOptionsSendContact; set => _BarCheckItemMailSendOptionsSendContact = value; }
        internal virtual BarButtonItem BarButtonItemMoveUp { get => _BarButtonItemMoveUp; set => _BarButtonItemMoveUp = value; }
        internal virtual BarButtonItem BarButtonItemMoveDown { get => _BarButtonItemMoveDown; set => _BarButtonItemMoveDown = value; }
        internal virtual BarButtonItem BarButtonItemRemove { get => _BarButtonItemRemove; set => _BarButtonItemRemove = value; }
        /// <summary>
        /// Its Checked value is copied to the mail item's SetLetterTitle when the mail is created.
        /// </summary>
        internal virtual BarCheckItem BarCheckItemMailSendOptionsSetLetterTitle { get => _BarCheckItemMailSendOptionsSetLetterTitle; set => _BarCheckItemMailSendOptionsSetLetterTitle = value; }
        /// <summary>
        /// After a confirmed reset, its handler deletes the layout files and sets doNotSaveLayout,
        /// so the closing that follows does not write them again.
        /// </summary>
        internal virtual BarButtonItem BarButtonItemRestoreWindow { get => _BarButtonItemRestoreWindow; set => _BarButtonItemRestoreWindow = value; }
        /// <summary>
        /// LoadEvents subscribes to ItemClick and calls AddSelectionAsAttachments with false for
        /// this item and with true for the PDF item.
        /// </summary>
        internal virtual BarButtonItem BarButtonItemAddAttachmentSelectionNormal { get => _BarButtonItemAddAttachmentSelectionNormal; set => _BarButtonItemAddAttachmentSelectionNormal = value; }
        internal virtual BarButtonItem BarButtonItemAddAttachmentSelectionPDF { get => _BarButtonItemAddAttachmentSelectionPDF; set => _BarButtonItemAddAttachmentSelectionPDF = value; }
        /// <summary>
        /// LoadEvents gives this item a click handler only if its Visibility is Always at that
        /// moment. Making it visible later adds no handler.
        /// </summary>
        internal virtual BarButtonItem BarButtonItemAddAttachmentSelectionSharepoint { get => _BarButtonItemAddAttachmentSelectionSharepoint; set => _BarButtonItemAddAttachmentSelectionSharepoint = value; }
        internal virtual RibbonPage RibbonPageStart { get => _RibbonPageStart; set => _RibbonPageStart = value; }
        internal virtual RibbonPageGroup RibbonPageGroupAction { get => _RibbonPageGroupAction; set => _RibbonPageGroupAction = value; }
        internal virtual RibbonPageGroup RibbonPageGroupAttachments { get => _RibbonPageGroupAttachments; set => _RibbonPageGroupAttachments = value; }
        internal virtual RibbonPageGroup RibbonPageGroupRecipients { get => _RibbonPageGroupRecipients; set => _RibbonPageGroupRecipients = value; }
        internal virtual RibbonPageGroup RibbonPageGroupOptions { get => _RibbonPageGroupOptions; set => _RibbonPageGroupOptions = value; }
        internal virtual RibbonPageGroup RibbonPageGroupEdit { get => _RibbonPageGroupEdit; set => _RibbonPageGroupEdit = value; }
        internal virtual RibbonStatusBar RibbonStatusBar { get => _RibbonStatusBar; set => _RibbonStatusBar = value; }
        /// <summary>
        /// Its layout settings are loaded, saved and deleted together with the form, toolbar and
        /// grid layouts.
        /// </summary>
        internal virtual LayoutControl LayoutControl1 { get => _LayoutControl1; set => _LayoutControl1 = value; }
        /// <summary>
        /// SetGridViewAttachmentsSettings sets DataSource to an ActivityEntry array. Closing casts
        /// it back to ActivityEntry[] to remove temporary files, so any other type skips that
        /// cleanup.
        /// </summary>
        internal virtual GridControl GridControlAttachments { get => _GridControlAttachments; set => _GridControlAttachments = value; }
        /// <summary>
        /// The master-row handlers take detail views from this view. When entries are passed,
        /// SetGridViewAttachmentsSettings copies a view's layout into it.
        /// </summary>
        internal virtual GridView GridViewAttachments { get => _GridViewAttachments; set => _GridViewAttachments = value; }
        /// <summary>
        /// Bound to templates. RemoveTemplateItem removes the record of the first selected node
        /// from that list.
        /// </summary>
        internal virtual TreeList TreeListSelection { get => _TreeListSelection; set => _TreeListSelection = value; }
        internal virtual TreeListColumn colName2 { get => _colName2; set => _colName2 = value; }
        internal virtual TreeListColumn TreeListColumn1 { get => _TreeListColumn1; set => _TreeListColumn1 = value; }
        internal virtual PreviewControl PreviewControl1 { get => _PreviewControl1; set => _PreviewControl1 = value; }
        /// <summary>
        /// Bound to the static signatures collection. RemoveTemplateItem unticks the checked node
        /// whose Name equals a removed template's text.
        /// </summary>
        internal virtual TreeList TreeListSignatures { get => _TreeListSignatures; set => _TreeListSignatures = value; }
        internal virtual TreeListColumn TreeListColumnName { get => _TreeListColumnName; set => _TreeListColumnName = value; }
        internal virtual TreeListColumn TreeListColumnPath { get => _TreeListColumnPath; set => _TreeListColumnPath = value; }
        internal virtual LayoutControlGroup LayoutControlGroup1 { get => _LayoutControlGroup1; set => _LayoutControlGroup1 = value; }
        internal virtual LayoutControlItem LayoutControlItemSignatures { get => _LayoutControlItemSignatures; set => _LayoutControlItemSignatures = value; }
        internal virtual LayoutControlItem LayoutControlItemPreview { get => _LayoutControlItemPreview; set => _LayoutControlItemPreview = value; }
        internal virtual SplitterItem SplitterItem1 { get => _SplitterItem1; set => _SplitterItem1 = value; }
        internal virtual LayoutControlItem LayoutControlItemSelection { get => _LayoutControlItemSelection; set => _LayoutControlItemSelection = value; }
        internal virtual SplitterItem SplitterItem2 { get => _SplitterItem2; set => _SplitterItem2 = value; }
        internal virtual LayoutControlItem LayoutControlItemAttachments { get => _LayoutControlItemAttachments; set => _LayoutControlItemAttachments = value; }
        internal virtual SplitterItem SplitterItem3 { get => _SplitterItem3; set => _SplitterItem3 = value; }
        internal virtual System.Windows.Forms.Button ButtonCancel { get => _ButtonCancel; set => _ButtonCancel = value; }
        internal virtual ContainerFixComponent ContainerFixComponent1 { get => _ContainerFixComponent1; set => _ContainerFixComponent1 = value; }
        /// <summary>
        /// The throttlePreview property's setter moves the Result handler to each new throttle, so
        /// assigning this field directly would bypass that handler swap.
        /// </summary>
        private Elledex.Core.Throttle<System.Action> _throttlePreview;
    }
}
