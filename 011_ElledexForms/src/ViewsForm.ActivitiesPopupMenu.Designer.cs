using System;
using System.Collections.Generic;
using System.Linq;
using DevExpress.XtraBars;
using DevExpress.XtraEditors;
using DevExpress.XtraSplashScreen;
using Elledex.Core;
using static Elledex.Core.Common;
using Elledex.Core.Items;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Forms
{
    public partial class ViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        private void BarButtonItemDieseWoche_ItemClick(object sender, ItemClickEventArgs e)
        {
            SetDateDieseWoche();
        }

        private void PopupMenuActivities_BeforePopup(object sender, System.ComponentModel.CancelEventArgs e)
        {
            try
            {
                try
                {
                    entryIDsToChange.Clear();
                    DevExpress.XtraSplashScreen.SplashScreenManager.ShowForm(this, typeof(ProgressWaitForm), false, true, false, 2000);
                    DevExpress.XtraSplashScreen.SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.ChangeVisibilityProgressbar, false);
                    DevExpress.XtraSplashScreen.SplashScreenManager.Default?.SetWaitFormCaption("Vorgänge werden ermittelt ...");
                    DevExpress.XtraSplashScreen.SplashScreenManager.Default?.SetWaitFormDescription("Bei größeren Änderungen empfehlen wir die Nutzung der Auswahlspalte.");
                    try
                    {
                        entryIDsToChange.AddRange(GridViewMain.GetSelectedOrFilteredEntryIDs<XPOActivity>(UnitOfWork1, 1));
                    }
                    catch (Exception)
                    {
                        e.Cancel = true;
                        entryIDsToChange.Clear();
                        return;
                    }

                    var xpoActivity = GridViewMain.GetXPObjectFromGridViewFocusedRow<XPOActivity>(UnitOfWork1);
                    BarButtonItemShowMailMergeContacts.SetVisibility(xpoActivity.IsNotNull() && xpoActivity.MailMergeContacts.Any());
                    if (selection?.SelectedCount > 0)
                    {
                        object[] selectedElements = selection.Selection.ToArray();
                        var selectedSpringIDs = new List<string>();
                        selectedElements.ForEach(s => selectedSpringIDs.Add(Conversions.ToString(s)));
                        entryIDsToChange.Clear();
                        entryIDsToChange.AddRange(selectedSpringIDs.ToArray());
                    }

                    if (OIConfig.IsDateEditDueDateControllerActive)
                    {
                        var listDueDate = GridViewMain.GetSelectedOrFilteredUser<XPOActivity>(UnitOfWork1, 1);
                        if (DueDateController.IsNull())
                        {
                            DueDateController = new DateEditDueDateController(Interaction.IIf(listDueDate.Count() == 1, listDueDate.ElementAtOrDefault(0), "").ToString());
                        }
                        else
                        {
                            DueDateController.FillListDueDateEdit(Conversions.ToString(Interaction.IIf(listDueDate.Count() == 1, listDueDate.ElementAtOrDefault(0), "")), true);
                        }
                    }
                }
                catch (Exception ex)
                {
                    ex.Save();
                }
            }
            finally
            {
                SplashScreenManager.CloseForm(false);
            }
        }

        private void RepositoryItemDateEditChangeDueDate_BeforePopup(object sender, EventArgs e)
        {
            if (sender != null && sender.GetType() == typeof(DateEdit) && DueDateController != null)
                DueDateController.DueDateDateEdit = (DateEdit)sender;
        }

        private void BarButtonItemShowMailMergeContacts_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {
                var xpoActivity = GridViewMain.GetXPObjectFromGridViewFocusedRow<XPOActivity>(UnitOfWork1);
                if (xpoActivity.IsNotNull())
                    ViewsFormController.ShowViewsForm(ViewType.Contacts, string.Format("[MailMergeActivities][Oid={0}]", xpoActivity.Oid), null);
            }
            catch (Exception ex)
            {
                ex.Show();
            }
        }
    }
}
