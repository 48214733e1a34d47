/*
 * Sets up the index, file-name and subject rows of the file creation form, then shrinks the window
 * by the height of every row it hides, and handles the keyboard and button behaviour of the
 * contact popup. LoadFormSize drives the layout: it may call LadeIndex, hides further rows, and
 * adds each hidden height to the shared hiddenHeight field. The finally block turns that total
 * into a smaller window height. The two handlers let the user open, browse, pick from or cancel
 * the contact list, and confirm the form with Ctrl+E.
 */
using PGK.Extensions;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using Elledex.Core;
using static Elledex.Core.Common;

namespace Elledex.Forms
{
    partial class FileCreationForm
    {
        private void LadeIndex()
        {
            var indexLayoutItem = new System.Collections.Generic.List<DevExpress.XtraLayout.LayoutControlItem>();
            indexLayoutItem.Add(Index1LayoutControlItem);
            indexLayoutItem.Add(Index2LayoutControlItem);
            indexLayoutItem.Add(Index3LayoutControlItem);
            indexLayoutItem.Add(Index4LayoutControlItem);
            indexLayoutItem.Add(Index5LayoutControlItem);
            indexLayoutItem.Add(Index6LayoutControlItem);
            foreach (var indexedConfig in OIConfig.Documents.Index)
            {
                // Config indexes are 1-based, so Index - 1 maps 1..6 onto list positions 0..5; any
                // other value throws ArgumentOutOfRangeException.
                var myLayoutItem = indexLayoutItem[indexedConfig.Index - 1];
                // A row is hidden when its name is empty or it is not a document-path index. The
                // one exception is index 6 with a non-blank name in file mode with the file-system
                // API, which stays visible even when IsDocPath is false.
                if ((string.IsNullOrEmpty(indexedConfig.Name) || !indexedConfig.IsDocPath) && !(APIOI.FileModeIsActive && APIOI.APITyp == APIOI.Typ.FileSystem && indexedConfig.Index == 6 && indexedConfig.Name.IsNotEmptyOrWhiteSpace()))
                {
                    myLayoutItem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never;
                    // Every hidden row adds its height to hiddenHeight, and the window is shrunk by that
                    // total in LoadFormSize.
                    hiddenHeight += myLayoutItem.Height;
                }
                else
                {
                    myLayoutItem.Text = indexedConfig.Name + ":";

                    if (OIConfig.Documents.IndexIsFirma == indexedConfig.Index)
                    {
                        // Show popup for IndexIsFirma
                        DevExpress.XtraLayout.LayoutControlItem IndexIsFirmaItem = IndexIsFirmaLayoutControlItem;
                        // The popup row takes over the tab position, label width and label text of
                        // the row it replaces. It is then moved to that row's left before the
                        // original is hidden, so it appears in the same place.
                        IndexIsFirmaItem.Control.TabIndex = myLayoutItem.Control.TabIndex;
                        IndexIsFirmaItem.TextSize = myLayoutItem.TextSize;
                        IndexIsFirmaItem.Text = myLayoutItem.Text;
                        IndexIsFirmaItem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always;
                        IndexIsFirmaItem.Move(myLayoutItem, DevExpress.XtraLayout.Utils.InsertType.Left);
                        // Only the first data binding is moved, so the bound value is now edited
                        // through the popup instead of the hidden control.
                        if (myLayoutItem.Control.DataBindings.Count != 0)
                        {
                            var binding = myLayoutItem.Control.DataBindings[0];
                            myLayoutItem.Control.DataBindings.Remove(binding);
                            IndexIsFirmaItem.Control.DataBindings.Add(binding);
                        }

                        myLayoutItem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never;
                        // Clearing the local leaves the IndexIsFirmaLayoutControlItem field
                        // untouched.
                        IndexIsFirmaItem = null;
                    }
                }
            }
        }
        private void LoadFormSize()
        {
            LayoutControlItemAddIndexToActivity.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never;
            try
            {
                // && binds tighter than ||, so the index rows load when IgnoreConfig is set, or
                // when the dialog is not subject-only and the config asks for the index dialog.
                // Otherwise the whole group's height is counted once.
                if (IgnoreConfig || !ShowDocSubjectOnly && OIConfig.Documents.DocIndexShowDialog)
                {
                    LadeIndex();
                }
                else
                {
                    IndexLayoutControlGroup.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never;
                    hiddenHeight += IndexLayoutControlGroup.Height;
                }

                if (IgnoreConfig && !HideFileNameAndSubject)
                {
                    // The finally block still runs after this return, so the window shrinks even
                    // though the name, subject, use-for-all and activity rows stay as they are.
                    return;
                }

                if (IgnoreConfig || ShowDocSubjectOnly || !OIConfig.Documents.DocNameShowDialog || HideFileNameAndSubject)
                {
                    FileNameLayoutControlItem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never;
                    // Hiding the file-name row disables the first button of the subject editor,
                    // and hiding the subject row disables the first button of the file-name
                    // editor.
                    TextEditSubject.Properties.Buttons[0].Enabled = false;
                    hiddenHeight += FileNameLayoutControlItem.Height;
                }

                if (IgnoreConfig || !ShowDocSubjectOnly && (!OIConfig.Documents.DocSubjectShowDialog || HideFileNameAndSubject))
                {
                    SubjectLayoutControlItem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never;
                    TextEditFileName.Properties.Buttons[0].Enabled = false;
                    hiddenHeight += SubjectLayoutControlItem.Height;
                }

                if (!AskUseforAllFiles)
                {
                    LayoutControlItemUseForAll.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never;
                    hiddenHeight += LayoutControlItemUseForAll.Height;
                }

                if (!AskIndexToActivity)
                {
                    LayoutControlItemIndexToActivity.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never;
                    hiddenHeight += LayoutControlItemIndexToActivity.Height;
                }
            }
            finally
            {
                // The fixed bar is scaled vertically. For example, 50 hidden pixels at scale 1.5
                // give 50 + 45 = 95. The scaled bar is subtracted even when no row was hidden, and
                // afterwards hiddenHeight holds this final total.
                hiddenHeight = (int)Math.Round((double)(hiddenHeight + 30f * ScaleDPI.ScaleFactorVert)); // dieser bottom-balken ist immer 30 hoch
                this.Size = new Size(this.Size.Width, this.Size.Height - hiddenHeight);
            }
        }
        private void IndexIsFirmaPopupContainerEdit_ButtonClick(object sender, DevExpress.XtraEditors.Controls.ButtonPressedEventArgs e)
        {
            // When the contact grid shows only one row, pressing the button clears the find filter
            // so every contact is listed again.
            if (PopupGridViewContacts.RowCount == 1)
            {
                PopupGridViewContacts.ApplyFindFilter(""); // show all
            }
        }
        private void IndexIsFirmaPopupContainerEdit_KeyDown(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            var popupContainerEdit = (PopupContainerEdit)sender;
            if (popupContainerEdit.IsPopupOpen)
            {
                switch (e.KeyCode)
                {
                    case Keys.Tab:
                    case Keys.Enter:
                        {
                            // Tab and Enter both take the highlighted contact from the grid.
                            GetSelectedContactFromView();
                            break;
                        }

                    case Keys.Escape:
                        {
                            popupContainerEdit.CancelPopup();
                            break;
                        }

                    case Keys.Up:
                        {
                            PopupGridViewContacts.MovePrev();
                            // SuppressKeyPress stops the arrow key from also moving the caret in
                            // the editor text.
                            e.SuppressKeyPress = true;
                            break;
                        }

                    case Keys.Down:
                        {
                            PopupGridViewContacts.MoveNext();
                            e.SuppressKeyPress = true;
                            break;
                        }
                }
            }
            else if (e.KeyCode == Keys.Down)
            {
                // Down on a closed popup opens it instead of moving through the grid.
                popupContainerEdit.ShowPopup();
            }

            // & evaluates both operands, which gives the same result as && here. Ctrl+E presses OK
            // whether or not the popup is open.
            if (e.KeyCode == Keys.E & e.Control)
            {
                SimpleButtonOK.PerformClick();
            }
        }
    }
}
