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
    // The controls that InitializeComponent in MailCreationForm.Designer.cs creates.
    public partial class MailCreationForm
    {
        internal RibbonControl RibbonControl;
        internal BarButtonItem BarButtonItemCreateNewMail;
        internal BarButtonItem BarButtonItemMailSendCancel;
        internal BarCheckItem BarCheckItemMailSendOptionsVerteilerIntern;
        internal BarCheckItem BarCheckItemMailSendOptionsVerteilerExternBCC;
        internal BarCheckItem BarCheckItemMailSendOptionsVerteilerExtern;
        internal BarCheckItem BarCheckItemMailSendOptionsReadReceiptRequested;
        internal BarCheckItem BarCheckItemMailSendOptionsSendContact;
        internal BarButtonItem BarButtonItemMoveUp;
        internal BarButtonItem BarButtonItemMoveDown;
        internal BarButtonItem BarButtonItemRemove;
        internal BarCheckItem BarCheckItemMailSendOptionsSetLetterTitle;
        internal BarButtonItem BarButtonItemRestoreWindow;
        internal BarButtonItem BarButtonItemAddAttachmentSelectionNormal;
        internal BarButtonItem BarButtonItemAddAttachmentSelectionPDF;
        internal BarButtonItem BarButtonItemAddAttachmentSelectionSharepoint;
        internal RibbonPage RibbonPageStart;
        internal RibbonPageGroup RibbonPageGroupAction;
        internal RibbonPageGroup RibbonPageGroupAttachments;
        internal RibbonPageGroup RibbonPageGroupRecipients;
        internal RibbonPageGroup RibbonPageGroupOptions;
        internal RibbonPageGroup RibbonPageGroupEdit;
        internal RibbonStatusBar RibbonStatusBar;
        internal LayoutControl LayoutControl1;
        internal GridControl GridControlAttachments;
        internal GridView GridViewAttachments;
        internal TreeList TreeListSelection;
        internal TreeListColumn colName2;
        internal TreeListColumn TreeListColumn1;
        internal PreviewControl PreviewControl1;
        internal TreeList TreeListSignatures;
        internal TreeListColumn TreeListColumnName;
        internal TreeListColumn TreeListColumnPath;
        internal LayoutControlGroup LayoutControlGroup1;
        internal LayoutControlItem LayoutControlItemSignatures;
        internal LayoutControlItem LayoutControlItemPreview;
        internal SplitterItem SplitterItem1;
        internal LayoutControlItem LayoutControlItemSelection;
        internal SplitterItem SplitterItem2;
        internal LayoutControlItem LayoutControlItemAttachments;
        internal SplitterItem SplitterItem3;
        internal System.Windows.Forms.Button ButtonCancel;
        internal ContainerFixComponent ContainerFixComponent1;
    }
}
