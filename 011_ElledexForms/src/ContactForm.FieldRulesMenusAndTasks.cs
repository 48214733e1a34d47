/*
 * Adds behaviour to the contact form for several tasks: tooltip-driven read-only and disable
 * rules, letter-title lists, document creation, spellchecker attachment, task-panel filters and
 * creating activities from a folder. The popup open and close handlers set the
 * isOpendPopupMenuSaveAndNewActivity flag, and CreateActivityFromFolder reads it to decide whether
 * the form closes after an activity is created. The spellchecker is attached only while
 * spellcheckerCTS is uncancelled. It is checked once before scheduling and again on the UI thread.
 */
using System;
using System.Collections;
using System.Reactive;
using System.Text.RegularExpressions;
using System.Threading;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Docking;
using DevExpress.XtraEditors;
using DevExpress.XtraLayout;
using DevExpress.XtraSplashScreen;
using Elledex.Core;
using Elledex.Core.Items;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using PGK.Extensions;
using PostSharp.Patterns.Diagnostics;
using BarItem = DevExpress.XtraBars.BarItem;
using OLFolderConfig = Elledex.Core.Configuration.Config.OutlookConfig.OLFolderConfig;


namespace Elledex.Forms;

public partial class ContactForm
{
    [Log]
    public bool ValidateChildrenEx()
    {
        return ValidateChildren();
    }

    private void AddLetterTitle(string value)
    {
        // The duplicate check looks only at the first combo's list. The second and third combos
        // get the same value without a check of their own, so their lists follow the first one.
        if (value.IsNotEmpty() && LetterTitleComboBoxEdit.Properties.Items.IndexOf(value) == -1)
        {
            LetterTitleComboBoxEdit.Properties.Items.Add(value);
            LetterTitle2ComboBoxEdit.Properties.Items.Add(value);
            LetterTitle3ComboBoxEdit.Properties.Items.Add(value);
        }
    }

    private void ApplyTooltipFieldRules(LayoutControlItem x)
    {
        if (x.Control is BaseEdit item)
        {
            // A rule is "RO" or "ReadOnly", optionally followed by "#name", "#Value=..." or
            // "#Value!=...". For example, "RO#Status#Value=Closed;Archived" yields name "Status"
            // and value "Closed;Archived". A value runs up to the next '|'.
            MatchCollection matches = (new Regex("(RO|ReadOnly)(#*(?'name'[^#|]+)(#Value=(?'value'[^\\|]+)){0,1}(#Value!=(?'valueN'[^\\|]+)){0,1}){0,1}")).Matches(x.OptionsToolTip.ToolTip);
            IEnumerator enumerator = default;
            // propValue and foundEqual are declared outside the loop, so they keep their values
            // from one matched rule to the next.
            string propValue = null;
            var foundEqual = false;
            enumerator = matches.GetEnumerator();
            while (enumerator.MoveNext())
            {
                var match = (Match)enumerator.Current;
                // Each rule's text is removed from the tooltip, so users never see it and a second
                // call finds no rules to apply.
                x.OptionsToolTip.ToolTip = x.OptionsToolTip.ToolTip.Replace(match.Value, "");
                string propName = match.Groups["name"]?.Value;
                string valueToCompare = match.Groups["value"]?.Value;
                string valueToCompareN = match.Groups["valueN"]?.Value;
                try
                {
                    if (propName.IsNotEmptyOrWhiteSpace())
                    {
                        // Names starting with "AdrField" are resolved on ContactItem.AdrFields.
                        // All other names are resolved on ContactItem itself.
                        if (propName.StartsWith("AdrField"))
                        {
                            propValue = ContactItem.AdrFields.GetPropertyValue(propName)?.ToString();
                        }
                        else
                        {
                            propValue = ContactItem.GetPropertyValue(propName)?.ToString();
                        }
                    }
                }
                catch (Exception ex)
                {
                    // A failed property lookup is ignored, and propValue keeps whatever it held
                    // before (null on the first rule).
                    ProjectData.SetProjectError(ex);
                    ProjectData.ClearProjectError();
                }

                // A bare "RO" with no name always makes the editor read-only. A name with no value
                // condition makes it read-only only when that property has a non-blank value.
                if ((valueToCompare.IsEmptyOrWhiteSpace() && valueToCompareN.IsEmptyOrWhiteSpace() && propValue.IsNotEmptyOrWhiteSpace()) || propName.IsEmptyOrWhiteSpace())
                {
                    item.ReadOnly = true;
                }
                else if (valueToCompare.IsNotEmptyOrWhiteSpace())
                {
                    // ';' separates alternatives, compared case-insensitively in the current
                    // culture. For example, "Closed;Archived" with a property value of "closed"
                    // disables the editor.
                    if (valueToCompare.Contains(";"))
                    {
                        string[] splittedValueToCompare = valueToCompare.Split(";");
                        for (int i = 0, loopTo = splittedValueToCompare.Length - 1; i <= loopTo; i++)
                        {
                            if (string.Compare(splittedValueToCompare[i], propValue, StringComparison.CurrentCultureIgnoreCase) == 0)
                            {
                                item.Enabled = false;
                                break;
                            }
                        }
                    }
                    else if (string.Compare(valueToCompare, propValue, StringComparison.CurrentCultureIgnoreCase) == 0)
                    {
                        item.Enabled = false;
                    }
                }
                else if (valueToCompareN.IsNotEmptyOrWhiteSpace())
                {
                    // For a ';' list, the editor stays enabled only if the property equals one of
                    // the entries. With "A;B" and a value of "C", foundEqual stays false and
                    // Enabled becomes false. Unlike the other branches, this one can also set
                    // Enabled to true.
                    if (valueToCompareN.Contains(";"))
                    {
                        string[] splittedValueToCompare = valueToCompareN.Split(";");
                        for (int i = 0, loopTo1 = splittedValueToCompare.Length - 1; i <= loopTo1; i++)
                        {
                            if (string.Compare(splittedValueToCompare[i], propValue, StringComparison.CurrentCultureIgnoreCase) == 0)
                            {
                                foundEqual = true;
                            }
                        }

                        item.Enabled = foundEqual;
                    }
                    else if (string.Compare(valueToCompareN, propValue, StringComparison.CurrentCultureIgnoreCase) != 0)
                    {
                        item.Enabled = false;
                    }
                }
            }
        }
    }

    /// <summary>
    /// The Opened and Closed handlers keep the flag true exactly while the save-and-new-activity
    /// popup is open.
    /// </summary>
    private void HandlePopupMenuClosed(EventPattern<EventArgs> eventPattern)
    {
        ResetPopupMenuFlag();
    }

    private void ResetPopupMenuFlag()
    {
        isOpendPopupMenuSaveAndNewActivity = false;
    }

    private void HandlePopupMenuOpened(EventPattern<EventArgs> eventPattern)
    {
        SetPopupMenuFlag();
    }

    private void SetPopupMenuFlag()
    {
        isOpendPopupMenuSaveAndNewActivity = true;
    }

    /// <summary>
    /// Marshals the bounds check onto the UI thread, so it can be called from other threads.
    /// </summary>
    private void ScheduleFormBoundsCheck()
    {
        this.RunInUIThread(new Action(CheckFormBoundsNow));
    }

    private void CheckFormBoundsNow()
    {
        this.CheckFormBounds();
    }

    private void CreateDocumentFromMenu(BarItem e)
    {
        // When the document folder is offline, creation is refused unless file-mode backup is
        // active. The message tells the user to check the network connection.
        if (Common.IsDocFolderOffline && !APIOI.FileModeBackupIsActive)
        {
            this.ShowMsgBox($"Diese Funktion steht im Offlinemodus nicht zur Verfügung!{Constants.vbCrLf}{Constants.vbCrLf}Bitte überprüfen Sie Ihre Netzwerkverbindungen.");
            return;
        }

        try
        {
            SplashScreenManager.ShowForm(this, typeof(ProgressWaitForm), false, true, false, 2000);

            // The progress bar is hidden because only a caption and description are shown during
            // creation.
            SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.ChangeVisibilityProgressbar, false);
            SplashScreenManager.Default?.SetWaitFormCaption("Das Dokument wird erstellt ...");
            SplashScreenManager.Default?.SetWaitFormDescription("Die Wartezeit ist abhängig von der Dateigröße");

            // Runs validation on the child editors so that pending edits are processed before
            // ContactItem is used to build the document.
            ValidateChildren();
            Documents.CreateAndOpenDocument(e.Tag as string, ContactItem);

            SplashScreenManager.CloseForm(false);
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            ex.Show();
            ProjectData.ClearProjectError();
        }
    }

    private void HandleFolderSelected(OLFolderConfig x)
    {
        // A null folder arrives when there is no other folder to move to. The message says at
        // least two contact folders must be defined.
        if (x is null)
        {
            this.ShowMsgBox("Sie müssen mindestens zwei Kontaktsordner definiert haben...");
            return;
        }

        MoveContact(x);
    }

    private void RefreshSpellcheckerState()
    {
        CancellationToken token = spellcheckerCTS.Token;
        // If cancellation has already been requested, this throws OperationCanceledException, and
        // nothing is scheduled.
        token.ThrowIfCancellationRequested();
        this.RunInUIThread(new Action(ApplySpellChecker));
    }

    private void ApplySpellChecker()
    {
        try
        {
            // Cancellation is checked again on the UI thread because it may happen after
            // scheduling. A null token source counts as cancelled. The spellchecker is assigned
            // only after the form has been shown and while the body editor is not disposed.
            if (!spellcheckerCTS?.Token.IsCancellationRequested ?? false)
                if (flagShown && (!RichEditControlBody?.IsDisposed ?? false))
                    RichEditControlBody.SpellChecker = Elledex.Core.SpellChecker.SpellcheckerGlobal;
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            ex.SaveIfDebugmodus();
            ProjectData.ClearProjectError();
        }
    }

    private void HideTaskPanels()
    {
        try
        {
            // Any exception while hiding the panels is swallowed.
            DockPanelTasksCompany.Visibility = DockVisibility.Hidden;
            DockPanelTasksAp.Visibility = DockVisibility.Hidden;
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            ProjectData.ClearProjectError();
        }
    }

    private void CreateActivityFromFolder(OLFolderConfig folder)
    {
        try
        {
            // The contact is saved before the activity is created, so the activity is linked to
            // the stored contact.
            SaveItem();
            ActivityItem activityItem = ActivityFormController.CreateActivityItem(folder);
            if (activityItem is not null)
            {
                // The activity's folder is derived from the contact's folder path. If that result
                // is empty, the activity's default folder is kept.
                activityItem.FolderPath = ActivityFormController.GetProjectPathFromContactFolderPath(ContactItem.FolderPath).IfEmpty(activityItem.FolderPath);
                ActivityFormController.ShowForm("", activityItem).SetContactItem(ContactItem);
            }

            // When the activity was started from the save-and-new popup, the contact form closes
            // afterwards.
            if (isOpendPopupMenuSaveAndNewActivity)
                Close();
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            ex.Show();
            ProjectData.ClearProjectError();
        }
    }

    private void ApplyTaskFilters()
    {
        try
        {
            // Filters are set only for contacts that have an EntryID. New, unsaved contacts get no
            // task filters.
            if (ContactItem.EntryID.IsNotEmpty())
            {
                // The company view is always restricted to the contact's company. The status
                // filter is added only when the company name is not blank, and applyFilter: false
                // defers applying it.
                TaskViewCompany.SetFixedFilter(ContactExtensions.GetTaskFilterByCompanyName(ContactItem));
                if (ContactItem.CompanyName.IsNotEmptyOrWhiteSpace())
                {
                    TaskViewCompany.SetFilter(XPOExtension.GetTaskStatusFilter(), applyFilter: false);
                }

                // The contact-person view is fixed to this contact's ID and always gets the status
                // filter.
                TaskViewAp.SetFixedFilter(ContactItem.GetTaskFilterByContactID());
                TaskViewAp.SetFilter(XPOExtension.GetTaskStatusFilter(), applyFilter: false);
            }
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            ProjectData.ClearProjectError();
        }
    }
}
