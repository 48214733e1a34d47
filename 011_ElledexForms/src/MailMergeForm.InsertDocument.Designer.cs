using PGK.Extensions;
using Elledex.Core;
using static Elledex.Core.Common;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Linq;
using System.Windows.Forms;

namespace Elledex.Forms
{
    public partial class MailMergeForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {

        private void SnapControl1_DragDrop(object sender, DragEventArgs e)
        {
            try
            {
                DevExpress.Snap.Core.Native.Data.SNDataInfo[] snDataInfo = (DevExpress.Snap.Core.Native.Data.SNDataInfo[])e.Data.GetData(typeof(DevExpress.Snap.Core.Native.Data.SNDataInfo[]));
                if (snDataInfo != null && snDataInfo.Count() == 1)
                {
                    if (Operators.CompareString(snDataInfo[0].DisplayName, "AbsBild", false) == 0 || Operators.CompareString(snDataInfo[0].DisplayName, "AbsSignatur", false) == 0)
                    {
                        if (!snDataInfo[0].IsEmpty)
                        {
                            int nextField = SnapControl1.Document.Fields.Get(SnapControl1.Document.Range.CreateRange(SnapControl1.Document.CaretPosition.ToInt(), SnapControl1.Document.Range.End.ToInt())).Count;
                            SnapControl1.Document.RemoveField(SnapControl1.Document.Fields.Count - 1 - nextField);
                            SnapControl1.Document.Fields.Create(SnapControl1.Document.CaretPosition, "INCLUDEPICTURE \"\"").ShowCodes = true;
                            int f = SnapControl1.Document.CaretPosition.ToInt() - 3;
                            DevExpress.Snap.Core.API.SnapDocumentPosition position = SnapControl1.Document.CreatePosition(f);
                            SnapControl1.Document.Fields.Create(position, "SNTEXT \"{0}\" \\p".FormatWith(snDataInfo[0].DisplayName));
                            SnapControl1.Document.Fields.Update();
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ex.Save("");
                ProjectData.ClearProjectError();
            }
        }
        private void InsertDocument(string name)
        {
            try
            {
                SnapControl1.Document.InsertDocumentContent(SnapControl1.Document.CaretPosition, name, DevExpress.XtraRichEdit.DocumentFormat.Undefined);
                SnapControl1.Document.Fields.Update();
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ex.Show("");
                ProjectData.ClearProjectError();
            }
        }
        private void BarButtonItemInsertDokument_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            var loadDialogFileDialog = new OpenFileDialog
            {
                AddExtension = true,
                CheckFileExists = true,
                InitialDirectory = System.IO.Path.Combine(OIConfig.Documents.TemplatePath, "Serienmail"),
                Multiselect = false
            };
            if (loadDialogFileDialog.ShowDialog() == DialogResult.OK)
            {
                InsertDocument(loadDialogFileDialog.FileName);
            }
        }

        private void BarButtonItemAddStandardsignatur_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            InsertDocument(System.IO.Path.Combine(OIConfig.Documents.TemplatePath, "Serienmail", "Standardsignatur.snx"));
        }
    }
}
