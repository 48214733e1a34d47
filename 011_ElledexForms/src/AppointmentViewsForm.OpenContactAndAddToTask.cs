/*
 * Holds three handlers of the appointment form: one opens the contact linked to the focused
 * appointment row, one turns that row into a new activity, and one detaches a table-change handler
 * when the form closes. Both click handlers read the focused row of GridViewTermine as a
 * RealTimeProxyForObject and pick column values out of its Content by key name. An exception in
 * either handler, such as First throwing on a missing key, is recorded in the Visual Basic error
 * state, shown to the user and cleared, so a failed click does not close the form.
 */
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraGrid.Views.Grid;
using System;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using PostSharp.Patterns.Diagnostics;
using DevExpress.XtraWaitForm;
using DevExpress.Xpo;
using Elledex.Core;
using Elledex.Core.Items;



namespace Elledex.Forms
{
    public partial class AppointmentViewsForm : RibbonForm
    {
        [Log(LogLevel.Debug)]
        private void BarButtonItemOpenContact_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                var item = (DevExpress.Data.RealTimeProxyForObject)GridViewTermine.GetFocusedRow();
                // The contact is looked up by the row's "Contactid" value. If the row has no such
                // key, First throws and the catch below reports it.
                var id = Conversions.ToString(item?.Content.Where(m => m.Key.Name is "Contactid").First().Value);
                if (id.IsNotEmptyOrWhiteSpace())
                {
                    // The unit of work is disposed when the block ends, so only the EntryID string
                    // is passed on to the contact form, not the loaded contact object.
                    using var uow = UnitOfWorkExtensions.CreateUnitOfWork();
                    var c = uow.GetContactByContactID(id);
                    // Nothing opens when no contact matches the id or the contact has no EntryID.
                    if (c?.EntryID?.IsNotEmptyOrWhiteSpace() ?? false) ContactFormController.ShowForm(c.EntryID);
                }
            }
            catch (Exception ex)
            {
                // The error is set into the Visual Basic Err state, shown, and then cleared, which
                // mirrors what a Visual Basic Catch block does.
                ProjectData.SetProjectError(ex);
                ex.Show();
                ProjectData.ClearProjectError();
            }
        }

        [Log(LogLevel.Debug)]
        private void BarButtonItemAddToTask_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                var p = new { Subject = "", Creator = "" };
                var item = (DevExpress.Data.RealTimeProxyForObject)GridViewTermine.GetFocusedRow();
                var id = Conversions.ToString(item?.Content.Where(m => m.Key.Name is "Id").First().Value);
                var detail = Conversions.ToString(item?.Content.Where(m => m.Key.Name is "Detail").First().Value);
                var notes = Conversions.ToString(item?.Content.Where(m => m.Key.Name is "Notes").First().Value);

                // Detail is the first choice for the subject, and IfEmptyOrWhiteSpace falls back
                // to Notes.
                p = new
                {
                    Subject = detail.IfEmptyOrWhiteSpace(notes),
                    Creator = p.Creator
                };

                if (p.Subject.IsEmptyOrWhiteSpace())
                {
                    // When neither text has content, the subject is built from the row's Id. The
                    // text after the last "]" is trimmed, and its first word is kept, or its
                    // second word when the first is a lone ":". For example, "[T] : 42 call"
                    // becomes ": 42 call", which splits into ":", "42", "call" and yields "42";
                    // "[T] 7 x" yields "7".
                    p = new
                    {
                        Subject = id,
                        Creator = p.Creator
                    };
                    if (p.Subject.IsNotEmptyOrWhiteSpace())
                    {
                        {
                            int i = p.Subject.LastIndexOf("]");
                            // An Id without "]" is split as it stands.
                            if (i > -1)
                                p = new
                                {
                                    Subject = Strings.Trim(p.Subject.Substring(checked(i + 1))),
                                    p.Creator
                                };
                            if ((p.Subject ?? "") != Strings.Trim(""))
                            {
                                try
                                {
                                    var subjectWords = p.Subject.Split(" ");
                                    if ((subjectWords[0] ?? "") == ":")
                                    {
                                        p = new
                                        {
                                            Subject = subjectWords[1],
                                            p.Creator
                                        };
                                    }
                                    else
                                    {
                                        p = new
                                        {
                                            Subject = subjectWords[0],
                                            p.Creator
                                        };
                                    }
                                }
                                catch (Exception ex)
                                {
                                    // Indexing subjectWords[1] can fail when only ":" remains; the error is
                                    // dropped and the subject trimmed after "]" is kept.
                                    ProjectData.SetProjectError(ex);
                                    ProjectData.ClearProjectError();
                                }
                            }
                        }
                    }
                }

                var s = new
                {
                    p.Subject,
                    Creator = Conversions.ToString(item?.Content.Where(m => m.Key.Name is "Notes").First().Value)
                };

                // The appointment becomes a new activity: its subject, with the creator read above as the one
                // responsible; the activity window opens so the user completes and saves it.
                var activity = Importer.CreateActivityItem("");
                activity.Subject = s.Subject;
                // With an empty creator, VorgangZustaendig keeps whatever value CreateActivityItem
                // gave it.
                if (s.Creator.IsNotEmptyOrWhiteSpace())
                    activity.VorgangZustaendig = s.Creator;
                // The activity is handed to the form unsaved, with null as the first argument;
                // nothing is written to storage here.
                ActivityFormController.ShowForm(null, activity);
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ex.Show();
                ProjectData.ClearProjectError();
            }
        }


        [Log(LogLevel.Debug)]
        private void AppointmentViewsForm_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Detaching TblChanged here stops the closed form from handling later
            // AppointmentsTableComplete notifications and from staying referenced by that event.
            Elledex.Core.Common.AppointmentsTableComplete -= TblChanged;
        }
    }
}
