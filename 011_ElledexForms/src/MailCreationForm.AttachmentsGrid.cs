/*
 * Sets up the attachments grid of the mail creation form and reacts to selection in it.
 * SetGridViewAttachmentsSettings either styles a given view directly or copies it into
 * GridViewAttachments. It then hides and locks every column, re-shows a fixed set in order, and
 * makes only the attachment-type column editable. A call with entries stores the editors of the
 * type and attachment-type columns in colEditorType and colEditorAttType, and a later call without
 * entries puts those editors back onto its view. Moving focus previews the focused entry's file,
 * and the throttlePreview property moves the Result handler over whenever the throttle is
 * replaced.
 */
using DevExpress.Data;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using Elledex.Core;
using Elledex.Core.Items;
using System;
using System.Linq;
using System.Runtime.CompilerServices;
using PGK.Extensions;
namespace Elledex.Forms
{
    public partial class MailCreationForm
    {
        /// <summary>
        /// Takes the first selected template node, unchecks the signature node whose Name equals
        /// the record's string form, removes the record from templates and refreshes the list,
        /// passing any exception to Show.
        /// </summary>
        private void RemoveTemplateItem()
        {
            try
            {
                var node = TreeListSelection.Selection.FirstOrDefault();
                if (node.IsNotNull())
                {
                    object record = node.TreeList.GetDataRecordByNode(node);
                    TreeListSignatures.GetAllCheckedNodes().FirstOrDefault(x => Equals(x.GetValue("Name"), record.ToString())).Checked = false;
                    // The cast expects the selected record to be a FileSystemEntry.
                    templates.Remove((DevExpress.Utils.Helpers.FileSystemEntry)record);

                    TreeListSelection.RefreshDataSource();
                }
            }
            catch (Exception ex)
            {

                ex.Show();
            }

        }
        /// <summary>
        /// With items null the passed view is configured in place and no data is bound; with items
        /// given, view's settings go into GridViewAttachments and the existing entries become its
        /// data source.
        /// </summary>
        public void SetGridViewAttachmentsSettings(GridView view, Elledex.Core.Items.ActivityEntries items = null)
        {
            try
            {
                GridView gridView = GridViewAttachments;

                if (items == null)
                {
                    gridView = view;
                }
                else
                {
                    // Passing false copies the settings without the source view's event handlers.
                    gridView.Assign(view, false);
                }

                // Clearing first means only the sort orders set below remain active.
                gridView.ClearColumnsFilter();
                gridView.ClearSorting();
                var firstgridDateColumn = (GridColumn)null;
                // Iterates over a copy because the AddToNextTask case removes a column from this
                // same collection.
                foreach (var c in gridView.Columns.ToArray())
                {

                    // Every column starts hidden, read-only and not editable, and only the cases
                    // below show it again and give it an order.
                    c.Visible = false;
                    c.OptionsColumn.AllowEdit = false;
                    c.OptionsColumn.ReadOnly = true;
                    switch (c.FieldName)
                    {
                        case "Marked":
                            c.VisibleIndex = 1;
                            c.Visible = true;
                            c.SortOrder = ColumnSortOrder.Descending;
                            c.MaxWidth = 40;
                            c.Width = 38;
                            break;

                        case "Direction":
                            c.VisibleIndex = 2;
                            c.Visible = true;
                            break;

                        case "Type":
                            c.VisibleIndex = 3;
                            c.Visible = true;
                            if (items != null)
                            {
                                // In entries mode the column's editor is remembered; without
                                // entries the remembered one is applied, so the other view shows
                                // the same type editor.
                                colEditorType = c.ColumnEdit;
                            }
                            else
                            {
                                c.ColumnEdit = (RepositoryItem)colEditorType;
                            }
                            break;

                        // Picks the date column by mode: CreationTime when items is null,
                        // EntryDate otherwise, so the same call shape serves both data sources.
                        case var @case when @case == (items == null ? "CreationTime" : "EntryDate"):

                            c.VisibleIndex = 4;
                            c.Visible = true;

                            firstgridDateColumn = c;


                            break;

                        case "Subject":
                            c.VisibleIndex = 5;
                            c.Visible = true;
                            break;

                        case "Text":
                            c.VisibleIndex = 6;
                            c.Visible = true;
                            break;

                        case "AddToNextTask":

                            gridView.Columns.Remove(c);



                            break;

                        // Shown first (index 0), and the only column re-enabled for editing.
                        case "AttachmentTyp":
                            c.VisibleIndex = 0;
                            c.Visible = true;
                            c.OptionsColumn.AllowEdit = true;
                            c.OptionsColumn.ReadOnly = false;
                            if (items != null)
                            {
                                colEditorAttType = c.ColumnEdit;
                            }
                            else
                            {
                                c.ColumnEdit = (DevExpress.XtraEditors.Repository.RepositoryItem)colEditorAttType;
                                c.Caption = "📎";
                            }


                            if ((c.ColumnEdit as RepositoryItemImageComboBox).IsNotNull())
                            {

                                // Outside Umfrage mode the first item valued "Kundenbewertung" or
                                // "Umfrage" is dropped; the editor object is the same one kept in
                                // colEditorAttType, so the removal carries into later calls.
                                if (APIOI.APITyp != APIOI.ApiKind.Umfrage)
                                {

                                    var review = ((RepositoryItemImageComboBox)c.ColumnEdit).Items.Where(x => x.Value.ToString() == "Kundenbewertung" || x.Value.ToString() == "Umfrage").FirstOrDefault();

                                    if (review.IsNotNull())
                                    {
                                        ((RepositoryItemImageComboBox)c.ColumnEdit).Items.Remove(review);
                                    }
                                }

                                dispColl.Add(((RepositoryItemImageComboBox)c.ColumnEdit).GetEventAsObservable("DoubleClick").Subscribe(_ =>
                                {



                                }));


                            }

                            break;

                        default:

                            break;
                    }

                    // Read-only cells get a grey background, leaving only the editable
                    // attachment-type cells white.
                    if (!(c.OptionsColumn.AllowEdit))
                    {
                        c.AppearanceCell.BackColor = System.Drawing.Color.WhiteSmoke;
                    }
                }

                // The date column is sorted newest first and given a minimum width of 100 once the
                // loop has found it.
                if (firstgridDateColumn.IsNotNull())
                {

                    firstgridDateColumn.SortOrder = ColumnSortOrder.Descending;

                    firstgridDateColumn.MinWidth = "100".ToInteger();


                }




                if (items != null)
                {
                    // Only entries whose FilePath exists on disk are bound.
                    GridControlAttachments.DataSource = items.Where(it => it.FilePath.FileExist()).ToArray();
                }
                gridView.OptionsView.ShowAutoFilterRow = true;
                gridView.FocusedRowHandle = -2147483646;
            }
            catch (Exception ex)
            {
                // Errors here are saved with Save instead of being shown.
                ex.Save();
            }
        }

        /// <summary>
        /// A focused row that is not an ActivityEntry passes a null path to LoadPreview, and any
        /// exception is swallowed so focus changes never fail.
        /// </summary>
        private void GridView_FocusedRowChanged(object sender, FocusedRowChangedEventArgs e)
        {
            try
            {
                var item = ((ColumnView)sender).GetRow(e.FocusedRowHandle) as ActivityEntry;
                LoadPreview(item?.FilePath);
            }
            catch (Exception)
            {
            }

        }

        /// <summary>
        /// The synchronized setter detaches throttlePreview_Result from the old throttle and
        /// attaches it to the new one, so only the current throttle reports results, and assigning
        /// null just detaches.
        /// </summary>
        private Throttle<Action> throttlePreview
        {
            get => _throttlePreview;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                Action<Action> valueHandler = throttlePreview_Result;
                Throttle<Action> Throttle = _throttlePreview;
                if (Throttle != null)
                {
                    Throttle.Result -= valueHandler;
                }

                _throttlePreview = value;
                Throttle = _throttlePreview;
                if (Throttle != null)
                {
                    Throttle.Result += valueHandler;
                }
            }
        }
    }
}
