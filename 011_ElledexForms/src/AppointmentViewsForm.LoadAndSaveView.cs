/*
 * Applies, stores and lists saved layouts ("views") for the appointment grid GridViewTermine.
 * LadeAnsicht restores a view's XML into the grid, records it in currentView and then reapplies
 * display options and column formatting on top of the restored layout. SpeicherAnsicht serializes
 * the grid and, depending on which button was the sender, adds, deletes, overwrites or renames an
 * entry in viewsAllUsers (shared) or viewsUser (personal). It mirrors that change in the nav bar
 * and saves the collection. Delete, overwrite and rename act on currentView, so they depend on a
 * view having been loaded first. LadeNavBar fills both nav bar groups from the two collections.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraNavBar;
using Elledex.Core;
using Elledex.Core.Configuration;
using Microsoft.VisualBasic.CompilerServices;
using static Elledex.Core.Common;

namespace Elledex.Forms;

public partial class AppointmentViewsForm : RibbonForm
{
    [Elledex.Core.Aspects.SourceLog()]
    private void LadeAnsicht(Views.View view, bool donotSetWVFilter = false)
    {
        try
        {
            // A null view or empty XML returns at once, leaving the grid and currentView
            // unchanged.
            if (view is null || StringExtensions.IsEmpty(view.XML))
                return;
            // Sorting is cleared and every column hidden before the restore, so the new layout
            // starts from an empty, unsorted grid.
            GridViewTermine.ClearSorting();
            var loopTo = GridViewTermine.Columns.GetEnumerator();
            try
            {
                while (loopTo.MoveNext())
                    ((GridColumn)loopTo.Current).Visible = false;
            }
            finally
            {
                // Disposes the enumerator when it supports it, as a foreach loop would.
                if (loopTo is IDisposable)
                    (loopTo as IDisposable).Dispose();
            }

            // Überschreibe Standard-Ansichtformat mit der gewünschten Ansicht
            currentView = view;
            // Layouts containing the marker "colUEXP" take the extended path. They are restored
            // with the extra flag, the ANZ column is grouped, format rules and address field
            // captions are reloaded, and the customization search box is shown. Other layouts are
            // only restored.
            if (view.XML.Contains("colUEXP"))
            {
                GridViewTermine.RestoreLayoutFromXmlString(view.XML, true);
                (from gcol in GridViewTermine.Columns
                 where gcol.FieldName == "ANZ"
                 select gcol).ToArray().ForEach(x => x.Group());
                GridViewTermine.LoadFormatRules();
                GridViewTermine.LoadAdrFeldCaptions();
                GridViewTermine.OptionsCustomization.CustomizationFormSearchBoxVisible = true;
            }
            else
            {
                GridViewTermine.RestoreLayoutFromXmlString(view.XML);
            }

            {
                // These options are set after every restore, so they hold whatever the stored XML
                // contained.
                var gridView = GridViewTermine;
                gridView.OptionsView.WaitAnimationOptions = DevExpress.XtraEditors.WaitAnimationOptions.Default;
                gridView.OptionsView.ShowGroupedColumns = true;
                gridView.OptionsDetail.AllowExpandEmptyDetails = false;
                gridView.OptionsDetail.EnableMasterViewMode = false;
                gridView.SetTouchUI();
                gridView.OptionsBehavior.ReadOnly = true;
                // Whether groups open expanded comes from the user configuration, not from the
                // saved layout.
                gridView.OptionsBehavior.AutoExpandAllGroups = OIConfigUser.AutoExpandGroupsViewsForm;
                gridView.OptionsFilter.FilterEditorAggregateEditing = DevExpress.XtraEditors.FilterControlAllowAggregateEditing.Aggregate;
                gridView.OptionsFilter.FilterEditorUseMenuForOperandsAndOperators = false;
                // DateTime columns get the date-time formatter. Decimal, double, short, int and
                // long columns are right-aligned. Any other type, float included, keeps its
                // restored appearance.
                gridView.Columns.ForEach(x =>
                    {
                        switch (x.ColumnType)
                        {
                            case var columnType when columnType == typeof(DateTime):
                                {
                                    x.DisplayFormat.SetFormatter(DevExpress.XtraGrid.FormatFormatter.DateTime);
                                    break;
                                }

                            case var columnType when columnType == typeof(decimal) || columnType == typeof(double) || columnType == typeof(short) || columnType == typeof(int) || columnType == typeof(long):
                                {
                                    x.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
                                    break;
                                }
                        }
                    });
                // If the layout turned on odd-row appearance, both odd and even row appearance are
                // switched off. If it was off, the even-row setting stays as restored.
                if (gridView.OptionsView.EnableAppearanceOddRow)
                {
                    gridView.OptionsView.EnableAppearanceEvenRow = false;
                    gridView.OptionsView.EnableAppearanceOddRow = false;
                }

                gridView.SetUseAdvancedCustomizationForm();
            }
        }
        catch (Exception ex)
        {
            // Errors are shown, not rethrown, so the grid can be left partly restored.
            ex.Show();
        }
    }

    [Elledex.Core.Aspects.SourceLog()]
    private void SpeicherAnsicht(string viewName, DevExpress.XtraEditors.SimpleButton sender)
    {
        try
        {
            // Saves with the flag first and falls back to a plain save when the result is blank or
            // lacks the "colUEXP" marker. This matches the two restore paths in LadeAnsicht. If
            // the XML is still empty, nothing is stored.
            string xml = GridViewTermine.SaveLayoutToXmlString(true);
            // ist leer wenn unter Win10 und Speicherung in der Datenbank
            if (StringExtensions.IsEmptyOrWhiteSpace(xml) || !xml.Contains("colUEXP"))
                xml = GridViewTermine.SaveLayoutToXmlString();
            if (StringExtensions.IsEmpty(xml))
                return;

            // Only users with the MasterDataUser flag may write to the shared views.
            bool isAdmin = MDB.GetUserFromName(Common.Benutzer).MasterDataUser;
            string userPrefix = "";
            NavBarGroup parentGroup;
            {
                var navBar = NavBarControl1;
                // By default the target group is the group of the selected nav bar link. It is
                // null when nothing is selected.
                parentGroup = (navBar is null ? null : navBar.SelectedLink?.Group);
            }

            if (sender == cmdNeueAnsicht)
            {
                // For a new view, an admin naming it exactly "Standard" (case-sensitive) goes to
                // the shared group without a prompt. Other admins are asked. Non-admins always
                // save into their personal group.
                if (isAdmin && (Operators.CompareString(viewName, "Standard", false) == 0 || this.ShowMsgBox("Möchten Sie die Ansicht in den zentralen Ansichten speichern?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes))
                {
                    parentGroup = NavBarGroupAnsichten;
                }
                // Ansicht in zentralen Gruppen zu speichern
                else
                {
                    parentGroup = NavBarGroupAnsichtenUser;
                }
                // Sonst Ansicht nur mit Bezug auf User in die useransichten speichern
            }
            else if (!isAdmin && parentGroup == NavBarGroupAnsichten)
            {
                // A non-admin editing a view in the shared group is stopped here, before anything
                // is written.
                ControlExtension.ShowMsgBox("Sie besitzen nicht die erforderliche Berechtigung zentrale Ansichten zu ändern. Sie können nur ihre persönlichen Ansichten bearbeiten.");
                return;
            }
            // Wenn Ablage in dir Users abgelegt werden soll, aber eine globale Ansicht bearbeitet werden soll, ist das nicht erlaubt
            {
                // Any group other than the shared one, null included, is treated as the personal
                // group. Its item names then get the "User" suffix.
                var views = (parentGroup == NavBarGroupAnsichten ? viewsAllUsers : viewsUser);
                // Wenn, dann nur für den aktuellen Benutzer anzeigen
                if (parentGroup == NavBarGroupAnsichten)
                {
                    views = viewsAllUsers;
                }
                else
                {
                    views = viewsUser;
                    parentGroup = NavBarGroupAnsichtenUser;
                    userPrefix = "User";
                }

                // The offline notice is only informational; saving continues into the local path.
                if (views.ViewPath.Contains(Common.LocalWorkingPath))
                    this.ShowMsgBox("Bitte beachten Sie, dass Sie offline arbeiten. Alle Änderungen,\r\ndie Sie jetzt vornehmen, werden lokal gespeichert und bei der nächsten\r\nOnline-Verbindung zum Netzlaufwerk überschrieben.");
                // The action is chosen by the sender's control Name. A sender matching none of the
                // four buttons still reaches the sort and save below.
                switch (((Control)sender).Name ?? "")
                {
                    case var senderName when senderName == cmdNeueAnsicht.Name:
                        {
                            // The duplicate check is case-sensitive and covers only the target
                            // collection, so a personal view may share a name with a shared one.
                            foreach (var view in views.ViewList)
                            {
                                if (Operators.CompareString(view.Name, viewName, false) == 0)
                                {
                                    this.ShowMsgBox("Eine Ansicht mit diesem Namen ist bereits vorhanden. Bitte klicken Sie erneut auf Speichern und wählen einen neuen Ansichten-Namen aus.");
                                    return;
                                }
                            }

                            // Neue Ansicht wird angelegt
                            currentView = views.Add(viewName, xml);
                            var newNavBarItem = parentGroup.AddItem();
                            // The item name is the view name plus the prefix. For example,
                            // "Kunden" in the personal group becomes "KundenUser", distinct from a
                            // shared "Kunden". Tag carries the view object for later loading.
                            newNavBarItem.Item.Name = StringExtensions.FormatWith("{0}{1}", new object[] { currentView.Name, userPrefix });
                            newNavBarItem.Item.Tag = currentView;
                            newNavBarItem.Item.Caption = currentView.Name;
                            break;
                        }

                    case var senderName when senderName == cmdAnsichtLoeschen.Name:
                        {
                            // Only Yes deletes; No and Cancel leave everything as is. After
                            // deletion the list entry and the selected nav item are removed and
                            // the grid switches to "Standard".
                            if (this.ShowMsgBox(StringExtensions.FormatWith("Möchten Sie diese Ansicht {0} wirklich löschen?", new object[] { currentView.Name }), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) == DialogResult.Yes)
                            {
                                views.ViewList.Remove(currentView);
                                NavBarControl1.Items.Remove(NavBarControl1.SelectedLink.Item);
                                SetView("Standard");
                            }

                            break;
                        }

                    case var senderName when senderName == cmdAktuelleAnsichSpeichern.Name:
                        {
                            // The layout goes into the "Standard" entry, which is created if it is
                            // missing, and also into currentView. For example, while "Kunden" is
                            // current, both "Kunden" and "Standard" receive the same XML.
                            var viewItem = views.ViewList.Where(p => Operators.CompareString(((Views.View)p).Name, "Standard", false) == 0).FirstOrDefault();
                            if (viewItem.IsNull())
                            {
                                currentView = views.Add("Standard", xml);
                                viewItem = currentView;
                            }

                            viewItem.XML = xml;
                            currentView.XML = xml;
                            NavBarControl1.SelectedLink.Item.Tag = currentView;
                            break;
                        }

                    case var senderName when senderName == cmdAnsichtUmbennen.Name:
                        {
                            // The entry is found by currentView's old name before both objects are
                            // renamed. The nav item gets the same name-plus-prefix rule as a new
                            // view.
                            var viewItem = views.ViewList.Where(e => ((Views.View)e).Name == currentView.Name).FirstOrDefault();
                            viewItem.Name = viewName;
                            currentView.Name = viewName;
                            NavBarControl1.SelectedLink.Item.Name = StringExtensions.FormatWith("{0}{1}", new object[] { currentView.Name, userPrefix });
                            NavBarControl1.SelectedLink.Item.Caption = viewName;
                            break;
                        }
                }

                // Links are re-sorted by caption after every action, and then the whole collection
                // is written by Save.
                parentGroup.ItemLinks.SortByCaption();
                views.Save();
            }
        }
        catch (UnauthorizedAccessException unauthEx)
        {
            // Access denials show their own message; all other errors go through ex.Show.
            ControlExtension.ShowMsgBox(unauthEx.Message);
        }
        catch (Exception ex)
        {
            ex.Show();
        }
    }

    [Elledex.Core.Aspects.SourceLog()]
    private void LadeNavBar()
    {
        try
        {
            // The shared group is loaded before the personal one. Any exception is swallowed, so a
            // failure leaves the nav bar partly filled with no message.
            LadeNavBarGroup(viewsAllUsers, NavBarGroupAnsichten);
            LadeNavBarGroup(viewsUser, NavBarGroupAnsichtenUser);
        }
        catch (Exception)
        {
        }
    }
}
