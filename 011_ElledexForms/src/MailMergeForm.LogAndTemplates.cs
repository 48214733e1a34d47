/*
 * Saves the mail-merge log from MemoEdit1 to a temp text file, restores the grid layout stored
 * under the view name "MailMerge", and rebuilds MailMergeMenu with one button per .snx template. A
 * template click stores the grid's active filter in currFilter before loading the document. When
 * SnapControl1 reports the load, that filter, the default data source and the first record are
 * applied to its mail-merge options.
 */
using PGK.Extensions;
using System;
using System.Collections.Generic;
using System.Linq;
using PostSharp.Patterns.Diagnostics;
using System.IO;

using System.Runtime.CompilerServices;

using DevExpress.Snap;
using DevExpress.XtraTreeList.Data;
using DevExpress.XtraTreeList.Nodes;
using DevExpress.XtraTreeList.Columns;
using DevExpress.XtraTreeList;
using DevExpress.XtraBars.Docking;
using System.Data.OleDb;
using DevExpress.XtraBars;
using DevExpress.XtraEditors;
using DevExpress.XtraCharts;
using DevExpress.XtraReports.UI;
using DevExpress.XtraPdfViewer;
using DevExpress.XtraRichEdit;
using DevExpress.XtraLayout;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraBars.Docking2010;
using DevExpress.XtraSpreadsheet;
using DevExpress.XtraVerticalGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.DataAccess.ConnectionParameters;
using DevExpress.XtraScheduler;
using Elledex.PreviewHandler.PreviewHandlerHost;
using DevExpress.XtraGrid;

using static Elledex.Core.FileExtensions;
using static Elledex.Core.GridViewExtensions;
using static PGK.Extensions.MiscellaneousExtension;
using static System.Math;

using Elledex.Core;
using Elledex.Core.Items;
using System.Runtime.Remoting.Contexts;
using DevExpress.XtraGrid.Views.Grid;
using PostSharp.Aspects;

 


namespace Elledex.Forms

{
    public partial class MailMergeForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {

        private string SaveLogFile(string taskID = null)
        {
            try
            {
                // A null or empty taskID gives "Log Serienversand.txt"; "42" gets a leading space
                // added and gives "Log Serienversand 42.txt".
                var fileName = "Log Serienversand" + (taskID.IsEmpty() ? "" : taskID.EnsureStartsWith(" ")) + ".txt";
                try
                {
                    fileName = Path.Combine(Path.GetTempPath(), fileName);
                    MemoEdit1.Text.SaveAsFile(fileName);
                }
                catch (Exception ex)
                {
                    // A failed write is only recorded, and the temp path is still returned, so the
                    // caller gets a path whether or not the file was written.
                    ex.Save();
                }

     
                return fileName;
            }
            catch (Exception)
            {

                throw;
            }
        }


        private void LoadViewMailMerge()
        {
            try
            {
                // FirstOrDefault yields null when no saved view is named "MailMerge"; the grid
                // then keeps its current layout.
                var view = Elledex.Core.Configuration.Views.LoadContactViews().ViewList.FirstOrDefault(i => i.Name == "MailMerge");

                if (view.IsNotNull())
                {
                    GridView1.RestoreLayoutFromXmlString(view.XML);
                }
    
            }
            catch (Exception ex)
            {
                ex.Show();
            }

         

    }

        /// <summary>
        /// Lists the mail-merge templates, the Snap documents (.snx) in the templates folder
        /// "Serienmail" that the insert dialog opens, as buttons of MailMergeMenu; a click loads the
        /// template into the editor.
        /// </summary>
        private void LoadTemplates() 
        {

            List<string> docs = null;
            if (docs is null)
            {
                // A null TemplatePath becomes "", so the folder is then the relative path
                // "Serienmail".
                var folder = Path.Combine(Core.Common.OIConfig.Documents.TemplatePath ?? "", "Serienmail");
                // A missing folder gives an empty list, which leaves the menu empty after the
                // clear below. Full paths in one folder sort by file name.
                docs = Directory.Exists(folder) ? Directory.GetFiles(folder, "*.snx").OrderBy(f => f).ToList() : new List<string>();
            }

            // Old buttons are disposed, not only unlinked, so repeated calls do not pile up items.
            // The loop runs over a copy of the links.
            foreach (BarItemLink link in MailMergeMenu.ItemLinks.ToList())
            {
                link.Item.Dispose();
            }
            MailMergeMenu.ItemLinks.Clear();

            foreach (var doc in docs)
            {
                // Each button carries its path in Tag and shares one click handler.
                var item = CreateTemplateButton(doc, FileOpenItem1_ItemClick);
                // Links the item into the menu; creating it alone does not place it there.
                MailMergeMenu.AddItem(item);

            }

    }

        /// <summary>A menu button for one template: its file name as caption, its path as Tag.</summary>
        private static BarButtonItem CreateTemplateButton(string path, ItemClickEventHandler handler)
        {
            var item = new BarButtonItem { Caption = Path.GetFileNameWithoutExtension(path), Tag = path };
            item.ItemClick += handler;
            return item;
        }


        private void FileOpenItem1_ItemClick(object sender, ItemClickEventArgs e)
        {
            // The filter is stored before loading, so SnapControl1_DocumentLoaded applies the
            // filter the grid had when the template was chosen.
            currFilter = GridView1.ActiveFilterString;
            LoadDocumentFromBar(e.Item);
        }


        private void SnapControl1_DocumentLoaded(object sender, EventArgs e)
        {
            try
            {
                this.SnapControl1.Options.SnapMailMergeVisualOptions.FilterString = currFilter;
                SnapControl1.Options.SnapMailMergeVisualOptions.DataSourceName = DefaultDataSourceName;
                // Starts the merge preview at the first record of the filtered source.
                SnapControl1.Options.SnapMailMergeVisualOptions.CurrentRecordIndex = 0;
                SnapControl1.Document.AddAbsenderParameter(Core.Common.BenutzerAbs);
                // Refreshes the fields after the sender parameter is added, so fields that use it
                // show its value.
                SnapControl1.Document.Fields.Update();
                // On an empty grid there is no row 0 to focus, so focus is set only when rows
                // exist.
                if (GridView1.RowCount > 0)
                {
                    GridView1.FocusedRowHandle = 0;
                }
            }
            catch (Exception ex)
            {
                ex.Show();
            }
        }
    }





}
