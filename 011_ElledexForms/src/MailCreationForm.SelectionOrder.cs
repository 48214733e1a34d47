/*
 * Lets the user reorder and remove entries of the templates list through the TreeListSelection
 * tree. The move handlers take the first selected node, shift its FileSystemEntry one slot in
 * templates, refresh the tree's data and move focus to follow it. The Remove button and the Delete
 * key both go to RemoveTemplateItem.
 */
using PGK.Extensions;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils.Helpers;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraTreeList.Nodes;
using Elledex.Core;
namespace Elledex.Forms
{
    public partial class MailCreationForm : RibbonForm
    {
        private void BarButtonItemMoveUp_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {
                TreeListNode selectedTreeListNode = TreeListSelection.Selection.FirstOrDefault();
                // Does nothing without a selection or when the node already has no previous
                // sibling.
                if (ReferenceEquals(selectedTreeListNode, null) || ReferenceEquals(selectedTreeListNode.PrevNode, null))
                    return;
                object dataRecord = selectedTreeListNode.TreeList.GetDataRecordByNode(selectedTreeListNode);
                // The index is read before Remove, so an entry at 3 is reinserted at 2, swapping
                // places with its predecessor.
                int indexOfItem = templates.IndexOf((FileSystemEntry)dataRecord);
                templates.Remove((FileSystemEntry)dataRecord);
                templates.Insert(indexOfItem - 1, (FileSystemEntry)dataRecord);
                TreeListSelection.RefreshDataSource();
                // Moves focus up one row so it follows the moved record.
                TreeListSelection.MovePrev();
            }
            catch (Exception ex)
            {
                ex.Show("");
            }
        }

        private void BarButtonItemMoveDown_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {
                TreeListNode selectedTreeListNode = TreeListSelection.Selection.FirstOrDefault();
                if (ReferenceEquals(selectedTreeListNode, null) || ReferenceEquals(selectedTreeListNode.NextNode, null))
                    return;
                object dataRecord = selectedTreeListNode.TreeList.GetDataRecordByNode(selectedTreeListNode);
                int indexOfItem = templates.IndexOf((FileSystemEntry)dataRecord);
                templates.Remove((FileSystemEntry)dataRecord);
                // After Remove the list shrinks, so an entry at 3 reinserted at 4 lands after the
                // entry that was at 4.
                templates.Insert(indexOfItem + 1, (FileSystemEntry)dataRecord);
                TreeListSelection.RefreshDataSource();
                TreeListSelection.MoveNext();
            }
            catch (Exception ex)
            {
                ex.Show("");
            }
        }

        private void BarButtonItemRemove_ItemClick(object sender, ItemClickEventArgs e)
        {
            RemoveTemplateItem();
        }

        private void TreeListSelection_KeyDown(object sender, KeyEventArgs e)
        {
            // Delete uses the same removal path as the ribbon button.
            if (e.KeyCode == Keys.Delete)
            {
                RemoveTemplateItem();
            }
        }
    }
}
