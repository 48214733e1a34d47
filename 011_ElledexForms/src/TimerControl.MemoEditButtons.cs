/*
 * Inserts configured snippets into the appointment memo of the timer control. Each snippet is a
 * Button entry from TimerButtonConfig and is reached either by a Ctrl key shortcut typed in the
 * memo or by a context-menu item. The BeforeShowMenu handler builds those menu items once, routes
 * their clicks to MenuItemClicked and stores the Button in each item's Tag. The keyboard path
 * calls MemoeditAdd, which fills template placeholders from the activity of an enclosing
 * ActivityForm and splices the result in at the caret. The menuAdded flag keeps the menu from
 * being built again on later openings.
 */
using System;
using Elledex.Core;
using Elledex.Contracts;
using System.Data;
using System.Reactive.Disposables;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using System.Collections.Generic;
using System.Linq;
using DevExpress.Utils.Menu;
using DevExpress.XtraEditors.Controls;
using PostSharp.Patterns.Diagnostics;
using Thinktecture;
using Elledex.Core.Items;
using static Elledex.Core.Items.MasterData;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Button = Elledex.Core.Items.MasterData.Button;

namespace Elledex.Forms
{
    public partial class TimerControl : XtraUserControl
    {

        #region Methods

        private void MemoeditAdd(Button btn)
        {
            // An empty or whitespace Text falls back to the button's Name, and bare line feeds
            // become carriage-return/line-feed pairs before insertion.
            string text = btn.Text.IfEmptyOrWhiteSpace(btn.Name).Replace("\n", "\r\n");
            try
            {
                // The activity is searched in order: the parent form's Owner, then the third
                // ancestor control, then the fourth. The first ActivityForm found supplies the
                // item.
                var activityForm = Parent as Form;
                ActivityItem activityItem = ((activityForm == null ? null : activityForm.Owner) as ActivityForm)?.ActivityItem;
                if (activityItem == null)
                    activityItem = (Parent?.Parent?.Parent as ActivityForm)?.ActivityItem;
                if (activityItem == null)
                    activityItem = (Parent?.Parent?.Parent?.Parent as ActivityForm)?.ActivityItem;

                // Common.Benutzer is passed only when no activity was found, otherwise an empty
                // string. If lookup or substitution throws, the handler below keeps the raw
                // snippet text, and it is still inserted.
                Dictionary<string, object> documentProps = Documents.CreateDocumentPropList(activityItem, null, Conversions.ToString(Interaction.IIf(activityItem.IsNull(), Common.Benutzer, "") ));
                text = Conversions.ToString(MailItemController.SetTemplateProperties(text, documentProps));
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ex.SaveIfDebugmodus();
                ProjectData.ClearProjectError();
            }

            // An empty memo simply takes the snippet, and the caret is placed at its end.
            if (TerminTextMemoEdit.Text.Length < 1)
            {
                TerminTextMemoEdit.Text = text;
                TerminTextMemoEdit.Select(text.Length, 0);
            }
            else
            {
                // The snippet goes in at SelectionStart, and any selected text is kept after it
                // rather than replaced. For example, "abcd" with the caret at 2 and snippet "XY"
                // gives "abXYcd" with the caret at 4.
                int cursor = TerminTextMemoEdit.SelectionStart;
                TerminTextMemoEdit.Text = TerminTextMemoEdit.Text.Substring(0, cursor) + text + TerminTextMemoEdit.Text.Substring(cursor);
                TerminTextMemoEdit.Select(cursor + text.Length, 0);
            }

        }

        #endregion

        #region EventHandlers

        private void TerminTextMemoEdit_KeyUp(object sender, KeyEventArgs e)
        {
            try
            {
                {
                    // Only Ctrl with a key code above 48 is handled, so Ctrl+0 and lower codes
                    // never insert. The first configured button whose Ctrl shortcut (ShortCutSTRG) matches wins, and a
                    // key with no match does nothing.
                    if (e.Control && e.KeyValue > 48)
                    {
                        // When several buttons share the same ShortCutSTRG value, only the first
                        // in TimerButtonConfig order is used.
                        Button btn = TimerButtonConfig.Where(z => z.ShortCutSTRG == e.KeyValue).FirstOrDefault();
                        if (btn.IsNotNull())
                            this.MemoeditAdd(btn);
                    }
                }


            }
            catch (Exception ex)
            {
                // Errors from the shortcut path are cleared without being logged.
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }

        }

        private void TerminTextMemoEdit_Properties_BeforeShowMenu(object sender, DevExpress.XtraEditors.Controls.BeforeShowMenuEventArgs e)
        {
            // The finally block sets menuAdded even after an exception, so a failed build is not
            // retried and any items already added stay.
            if (!this.menuAdded)
            {
                try
                {
                    int i = 0;
                    DXSubMenuItem timerTextsMenu = null;
                    // The submenu exists only for more than two buttons. The unplaced list puts
                    // its first item in the main menu and the rest in timerTextsMenu. With two or
                    // fewer buttons timerTextsMenu stays null, and the rest go directly in the
                    // main menu.
                    if (TimerButtonConfig.Count > 2)
                    {
                        timerTextsMenu = new DXSubMenuItem();
                        timerTextsMenu.Caption = "Timer-Texte";
                        timerTextsMenu.BeginGroup = true;
                        this.dispColl.Add(timerTextsMenu);
                        e.Menu.Items.Add(timerTextsMenu);
                    }

                    // Unplaced buttons (empty PlaceTag) are added in SortOrder. The counter i is
                    // shared with the next loop. For example, with four unplaced buttons the first
                    // goes into the main menu starting a group, and the other three go into
                    // "Timer-Texte".
                    TimerButtonConfig.Where(o => o.PlaceTag == String.Empty).OrderBy(p => p.SortOrder).ForEach(t =>
                        {
                            i += 1;
                            if (i == 1)
                            {
                                // An empty Text gets a placeholder caption.
                                DXMenuItem submSubmItem = new DXMenuItem((t.Text.Length == 0 ? " ?????? " : t.Text));
                                submSubmItem.Tag = t;
                                submSubmItem.Click += MenuItemClicked;
                                submSubmItem.BeginGroup = true;
                                e.Menu.Items.Add(submSubmItem);
                            }
                            else
                            {
                                DXMenuItem submSubmItem = new DXMenuItem((t.Text.Length == 0 ? " ?????? " : t.Text));
                                submSubmItem.Tag = t;
                                submSubmItem.Click += MenuItemClicked;
                                if (timerTextsMenu != null)
                                    timerTextsMenu.Items.Add(submSubmItem);
                                else
                                    e.Menu.Items.Add(submSubmItem);
                            }
                        });

                    // Buttons with a PlaceTag are sorted by Text and always added to the main
                    // menu. Because i carries over, the first of them starts a group only when
                    // there were no unplaced buttons.
                    TimerButtonConfig.Where(o => o.PlaceTag != String.Empty).OrderBy(p => p.Text).ForEach(t =>
                    {
                        i += 1;
                        if (i == 1)
                        {
                            DXMenuItem submSubmItem = new DXMenuItem((t.Text.Length == 0 ? " ?????? " : t.Text));
                            submSubmItem.Tag = t;
                            submSubmItem.Click += MenuItemClicked;
                            submSubmItem.BeginGroup = true;
                            e.Menu.Items.Add(submSubmItem);
                        }
                        else
                        {
                            DXMenuItem submSubmItem = new DXMenuItem((t.Text.Length == 0 ? " ?????? " : t.Text));
                            submSubmItem.Tag = t;
                            submSubmItem.Click += MenuItemClicked;
                            e.Menu.Items.Add(submSubmItem);
                        }
                    });



                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    // Menu-build errors are saved, unlike the shortcut path, which only clears
                    // them.
                    ex.Save();
                    ProjectData.ClearProjectError();
                }
                finally
                {
                    this.menuAdded = true;
                }
            }

        }
        #endregion

    }
}
