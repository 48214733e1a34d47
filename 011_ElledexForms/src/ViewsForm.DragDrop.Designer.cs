using DevExpress.XtraBars;
using Elledex.Core;
using Elledex.Core.Items;
using PostSharp.Patterns.Diagnostics;
using System;
using System.Linq;
using System.Threading.Tasks;

namespace Elledex.Forms
{
    public partial class ViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {

        [Log]
        private static System.Text.StringBuilder GetFileName(System.IO.Stream ms)
        {
            byte[] buffer = new byte[512];
            ms.Read(buffer, 0, 512);
            var result = new System.Text.StringBuilder("");
            for (int i = 76; buffer[i] != 0; i++)
            {
                result.Append(Convert.ToChar(buffer[i]));
            }

            ms.Close();
            return result;
        }

        [Log]
        private static string WriteFileFromMemoryStream(string filePath, System.IO.MemoryStream ms)
        {
            string result;
            try
            {
                filePath = Elledex.Core.Documents.RemoveInvalidDirectoryNameChars(filePath);
                if (System.IO.File.Exists(filePath))
                {
                    try
                    {
                        System.IO.File.Delete(filePath);
                    }
                    catch (Exception)
                    {
                        filePath = Elledex.Core.Documents.GetUniqueFilePath(filePath);
                    }
                }

                if (ms.IsNull())
                {
                    System.IO.File.Create(filePath).Dispose();
                }
                else
                {
                    var b = new byte[(int)(ms.Length - 1L) + 1];
                    ms.Position = 0L;
                    ms.Read(b, 0, (int)ms.Length);
                    using (var streamwriter = new System.IO.FileStream(filePath, System.IO.FileMode.Create))
                    {
                        streamwriter.Write(b, 0, b.Length);
                        streamwriter.Close();
                    }
                }

                var file = new System.IO.FileInfo(filePath);
                if (file.Exists)
                {
                    result = file.FullName;
                }
                else
                {
                    result = "";
                }
            }
            catch (Exception ex)
            {
                PGK.Extensions.MiscellaneousExtension.Save(ex);
                result = "";
            }

            return result;
        }

        [Log]
        private void GridControlMain_DragOver(object sender, System.Windows.Forms.DragEventArgs e)
        {
            e.Effect = System.Windows.Forms.DragDropEffects.Copy;
        }

        [Log]
        private void GridControlMain_DragDrop(object sender, EventArgs e)
        {
            try
            {
                if (filenamesDragAndDrop?.AsEnumerable().Any() ?? false)
                {
                    var hi = GridViewMain.CalcHitInfo(GridControlMain.PointToClient(System.Windows.Forms.Cursor.Position));
                    XPOActivity activity = GridViewMain.GetXPObjectFromGridViewRowHandle<XPOActivity>(hi.RowHandle, UnitOfWork1);
                    hi = null;
                    if (activity.IsNotNull())
                    {
                        if (filenamesDragAndDrop?.Count > 0 && Forms.ActivityFormController.AddFilesToActivityWithPreDialog(Core.OutlookHelper.OutlookController.GetActivityItemFromOlTask(activity.EntryID, null, true), filenamesDragAndDrop, fileMoveDragAndDrop))
                        {
                            Task.Factory.StartNewDelayed(1000, () =>
                            {
                            });
                        }
                    }
                }
                else if (entryIDsDragAndDrop?.AsEnumerable().Any() ?? false)
                {
                    var hi = GridViewMain.CalcHitInfo(GridControlMain.PointToClient(System.Windows.Forms.Cursor.Position));
                    XPOActivity activity = GridViewMain.GetXPObjectFromGridViewRowHandle<XPOActivity>(hi.RowHandle, UnitOfWork1);
                    hi = null;
                    if (activity.IsNotNull() && Forms.ActivityFormController.AddMailsToActivityWithPreDialog(Core.OutlookHelper.OutlookController.GetActivityItemFromOlTask(activity.EntryID, null, true), entryIDsDragAndDrop))
                    {
                        Task.Factory.StartNewDelayed(1000, () =>
                        {
                        });
                    }
                }
            }
            catch (Exception ex)
            {
                PGK.Extensions.MiscellaneousExtension.Show(ex);
            }
            finally
            {
                filenamesDragAndDrop = null;
                entryIDsDragAndDrop = null;
                fileMoveDragAndDrop = false;
            }
        }
    }
}
