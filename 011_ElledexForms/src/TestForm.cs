/*
 * Shows the appointment folders from the Outlook configuration in a tree and reports the chosen
 * folder's path. On load, every folder goes under one root node, with the first folder kept first
 * and the rest sorted by path. Double-clicking a node runs the ribbon button's handler, which
 * shows the focused node's folder path.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraTreeList.Nodes;
using Elledex.Core;
using static Elledex.Core.Common;
using static Elledex.Core.Configuration.Config.OutlookConfig;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Forms
{

    [Log]
    public partial class TestForm : RibbonForm
    {
        [Log]
        public TestForm()
        {
            InitializeComponent();
            Load += TestForm_Load;
        }

        [Log]
        private void TestForm_Load(object sender, EventArgs e)
        {
            LoadNodes(OIConfig.Outlook.GetAppointmentFolders());
        }

        [Log]
        private void LoadNodes(IEnumerable<OLFolderConfig> folders)
        {
            Action<OLFolderConfig> addNode = item =>
            {
                TreeListNode node;
                // The first call finds the tree empty and adds the root; every later call adds a
                // child of that root, so the tree has two levels.
                if (TreeList1.Nodes.Any())
                {
                    node = TreeList1.Nodes.First().Nodes.Add(new object[] { FileExtensions.GetPathSegments(item.FolderPath, 2) });
                }
                else
                {
                    node = TreeList1.Nodes.Add(new object[] { FileExtensions.GetPathSegments(item.FolderPath, 2) });
                }
                node.Tag = item;
                // FolderType is used as the index into the SVG image collection assigned in the
                // designer.
                node.ImageIndex = item.FolderType;
                node.SelectImageIndex = item.FolderType;
            };
            TreeList1.BeginUnboundLoad();
            addNode(new OLFolderConfig() { FolderPath = "Ordner", FolderType = 0 });
            // First throws if no folders are configured.
            addNode(folders.First());
            EnumerableExtensions.ForEach(folders.Skip(1).OrderBy(x => x.FolderPath), addNode);
            TreeList1.EndUnboundLoad();
            TreeList1.ExpandAll();
            // Selects the root's first child, the first configured folder.
            TreeList1.SelectNode(TreeList1.Nodes.FirstNode.Nodes.FirstNode);
        }
  
        [Log]
        private void BarButtonItem2_ItemClick(object sender, ItemClickEventArgs e)
        {
            // Tag holds the OLFolderConfig set in LoadNodes; the root carries one too, with path
            // "Ordner".
            ControlExtension.ShowMsgBox(((OLFolderConfig)TreeList1.FocusedNode.Tag).FolderPath);
        }

        [Log]
        private void TreeList1_DoubleClick(object sender, EventArgs e)
        {
            // PerformClick raises ItemClick, so a double-click behaves like pressing the button.
            BarButtonItem2.PerformClick();
        }
    }
}
