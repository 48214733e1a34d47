using Elledex.Core;
using System;
using System.Data;
using System.Diagnostics;
using System.IO;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraEditors;
using DevExpress.XtraBars.Ribbon;
using Elledex.Core.Items;
using PostSharp.Patterns.Diagnostics;
using Elledex.SearchEngine;

namespace Elledex.Forms
{
    public partial class ViewsForm : RibbonForm
    {
        // Holt die DocPath-Information der ausgewählten Spalte
        private string GetDocPathFromGridControlSearch(int focusedRowHandle)
        {
            string returnValue_DocPath = string.Empty;
            if (focusedRowHandle < 0)
                return returnValue_DocPath;
            try
            {
                // holt sich die Zeile mit dem FocusedRowHandle
                System.Data.DataRow dataRow = ((GridView)(GridControlSearch.MainView)).GetDataRow(focusedRowHandle);
                if ((dataRow != null) && !(dataRow["Pfad"] is DBNull))
                {
                    if (GridControlSearch.MainView == GridViewSearch) // MainView
                    {
                        returnValue_DocPath = WindowsSearch.ConvertProtocolFilePathToFilePath(dataRow["Pfad"].ToString());
                    }
                    else
                    {
                        returnValue_DocPath = dataRow["Pfad"].ToString();
                    }
                    if (!File.Exists(returnValue_DocPath)
                        && !(dataRow["Ordner"] is DBNull)
                        && !(dataRow["Dateiname"] is DBNull))
                    {
                        returnValue_DocPath = System.IO.Path.Combine(dataRow["Ordner"].ToString(), dataRow["Dateiname"].ToString());
                    }
                }
            }
            catch (Exception ex)
            {
                if (Common.DebugModus)
                {
                    ex.Show("");
                }
            }

            return returnValue_DocPath;
        }

        // Get File-Path on Doubleclick
        private void GridViewSearch_DoubleClick(object sender, MouseEventArgs e)
        {
            try
            {
                // mouse click location
                var info = ((GridView)sender).CalcHitInfo(e.Location);
                if (!info.InRow || info.InRow && info.RowHandle < 0)
                    return;

                // return the focused rows cells content                    
                string docPath = GetDocPathFromGridControlSearch(((GridView)(GridControlSearch.MainView)).FocusedRowHandle);
                if (docPath.IsNotEmptyOrWhiteSpace())
                {
                    PreviewControl1.Unload();

                    // cells content is a path to a file and the file is availabe
                    if (File.Exists(docPath))
                    {
                        Process.Start(docPath);
                        return;
                    }

                    // try to open the file in Sharepoint
                    if (APIOI.APITyp == APIOI.Typ.Sharepoint
                        && Core.Documents.GetOrOpenSharePointPath(docPath, true).IsNotEmptyOrWhiteSpace())
                    {
                        return;
                    }
                }
                this.ShowMsgBox(string.Format("Auf die Datei kann zurzeit nicht zugegriffen werden.{0}Bitte prüfen Sie Ihre Netzwerkverbindungen.", "\r\n".Repeat(2)));
            }
            catch (Exception ex)
            {
                ex.Show("");
            }
        }

        // Ordner öffnen
        private void ToolStripMenuItemOrdnerÖffnen_Click(object sender, EventArgs e)
        {
            // path from the focused cell
            string docPath = null;
            try
            {
                docPath = GetDocPathFromGridControlSearch(((GridView)(GridControlSearch.MainView)).FocusedRowHandle);
            }
            catch (Exception)
            {
            }
            if (docPath.IsEmpty())
            {
                this.ShowMsgBox("Kein Pfad in der ausgewälten Spalte hinterlegt.{0}{0}Bitte wählen Sie eine Spalte aus, in der ein Dokument eingefügt wurde.".FormatWith("\r\n"));
                return;
            }

            try
            {
                // open path in file explorer (file is available)
                if (File.Exists(docPath))
                {
                    Process.Start("Explorer.exe", "/select, \"{0}\"".FormatWith(docPath));
                }
                // file is missing, open the directory
                else
                {
                    Process.Start(Path.GetDirectoryName(docPath));
                }
            }
            catch (Exception ex)
            {
                ex.Show("");
            }
        }

        // In Windream-Docview öffnen
        private void ToolStripMenuItemOpeninWindreamDocview_Click(object sender, EventArgs e)
        {
            // path from the focused cell
            string docPath = null;
            try
            {
                docPath = GetDocPathFromGridControlSearch(((GridView)(GridControlSearch.MainView)).FocusedRowHandle);
            }
            catch (Exception)
            {
            }
            if (docPath.IsEmpty())
            {
                this.ShowMsgBox("Kein Pfad in der ausgewälten Spalte hinterlegt.{0}{0}Bitte wählen Sie eine Spalte aus, in der ein Dokument eingefügt wurde.".FormatWith("\r\n"));
                return;
            }

            // open path in Windream
            try
            {
                APIOI.OpenWithWindreamAPI(docPath);
            }
            catch (Exception ex)
            {
                ex.Show("");
            }
        }
    }
}
