/*
 * Builds and opens a timesheet report for one calendar appointment, and passes two activity
 * operations on to ViewsFormController. ShowTimesheetReport stops with a message while the
 * document folder is offline. Otherwise it runs on the main GUI thread, but only when the time
 * module is enabled or the license name matches. It then loads the appointment by entry ID and
 * looks up the linked contact in a short-lived unit of work. Contact data, appointment fields and
 * many user properties are copied into one row of a typed data table, which feeds the report shown
 * in a designer form. Report errors are shown to the user, while errors in the two forwarding
 * methods are only saved.
 */
using PGK.Extensions;
using System;
using System.Drawing.Drawing2D;
using System.Drawing.Printing;
using System.IO;
using System.Security.Principal;
using System.Windows.Forms;
using System.Timers;

using DevExpress.XtraScheduler;
using DevExpress.XtraGrid;
using DevExpress.Map;
using DevExpress.XtraVerticalGrid;
using DevExpress.XtraTreeList;
using DevExpress.XtraPrinting;
using DevExpress.XtraPrintingLinks;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraBars;
using DevExpress.Xpo;
using DevExpress.Xpo.DB.Helpers;
using DevExpress.Data.Filtering;
using DevExpress.XtraLayout;
using ToolTipController = DevExpress.Utils.ToolTipController;
using DevExpress.XtraReports.UI;
using DevExpress.XtraReports.Parameters;
using DevExpress.Dashboard.Win;
using DevExpress.Spreadsheet;
using DevExpress.XtraCharts;
using DevExpress.XtraPdfViewer;
using DevExpress.Xpo.DB;
using DevExpress.Data;
using DevExpress.Utils;
using DevExpress.DataAccess.ConnectionParameters;
using DevExpress.DataAccess.Sql;
using DevExpress.XtraPrinting.Preview;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;
using DevExpress.LookAndFeel;

using Elledex.Core;
using Elledex.Core.Items;
using Elledex.Core.Configuration;
using Elledex.Enums;
using Elledex.SearchEngine;
using Elledex.Contracts;

using PostSharp.Patterns.Diagnostics;

using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Forms
{
    /// <summary>
    /// Diese Klasse bietet die Möglichkeit GUI basierte Methoden und Operationen außerhalb von Elledex bzw. 
    /// Elledex Forms (z.B. aus den Scripteditoren) auszuführen.
    /// </summary>
    public sealed partial class FormConnector : MarshalByRefObject, IFormConnector
    {
        #region Stundennachweis

        /// <summary>
        /// The entry ID identifies the appointment item. Any exception anywhere in the flow ends in
        /// the outer catch and is shown to the user, including the one thrown when the report file
        /// cannot be loaded. Nothing is rethrown to the caller.
        /// </summary>
        private void ShowTimesheetReport(string entryid)
        {
            try
            {
                // While the document folder is offline, no report is built. The message depends on
                // the API kind: the internal CRM server API in offline state gets a short "not
                // available" text, and every other case asks the user to switch to online mode.
                if (Elledex.Core.Common.IsDocFolderOffline)
                {
                    if (Core.APIOI.APITyp == Core.APIOI.ApiKind.CrmServerIntern && Core.Common.IsOffline)
                    {
                        ControlExtension.ShowMsgBox("Diese Funktion steht aktuell nicht zur Verfügung!".FormatWith("\r\n"));
                    }
                    else
                    {
                        // FormatWith replaces both {0} placeholders with CRLF, so a blank line
                        // separates the two sentences of the message.
                        ControlExtension.ShowMsgBox("Diese Funktion steht im Offlinemodus nicht zur Verfügung.{0}{0}Bitte wechseln Sie in den Onlinemodus um diese Operation auszuführen!".FormatWith("\r\n"));
                    }
                }
                else
                {
                    // The GUI thread is ensured before any work, because a form is created and
                    // shown further down.
                    Core.Common.EnsureMainGuiThread();
                    // If the time module is off and the license name does not match, the method
                    // returns without any message or report.
                    if (Core.Common.ModulElledexTime || Core.Common.OIConfig.LizenzName.ContainsEquivalenceTo("Beispielhaus Nord AG"))
                    {
                        // The cast assumes the entry ID refers to an appointment. Any other item
                        // type throws here, and the outer catch shows the error.
                        Redemption.RDOAppointmentItem appointment = (Redemption.RDOAppointmentItem)Core.OutlookHelper.OutlookController.GetRDOItem(entryid);
                        // The contact link is read from the appointment's "OIContactID" field. It
                        // is only used for the contact lookup below.
                        string contactID = appointment.GetFieldValueString("OIContactID");

                        // The contact stays null when the lookup finds nothing. In that case the
                        // address parameter and the contact columns are skipped, and the report
                        // still opens.
                        Core.Items.XPOContact contactItem = default;

                        // The report layout is the fixed file "OI-Stundennachweis.repx" in the
                        // public appointment reports folder.
                        DevExpress.XtraReports.UI.XtraReport report = Core.ReportExtension.GetReportFromFile(Path.Combine(Core.Common.PublicReportsPathAppointment, "OI-Stundennachweis.repx"));
                        // A null report is turned into an exception so that the outer catch shows
                        // the administrator hint to the user.
                        if (report is null)
                        {
                            throw new Exception("Report konnte nicht erstellt werden. Bitte wenden Sie sich an Ihren Administrator!");
                        }
                        else
                        {
                            // Parameter names come from the enum member names via ToString, so the
                            // report file must define parameters with exactly those names. The
                            // three values are the current user, the next invoice sheet ID for the
                            // timesheet appointment type, and the attachment prefix.
                            report.AddParamter(Core.ReportGenerator.AppointmentParameter.OurUserName.ToString(), Core.Common.Benutzer);
                            report.AddParamter(Core.ReportGenerator.AppointmentParameter.NextInvoiceSheetID.ToString(), Core.AppointmentController.GetNextInvoiceID(ReportGenerator.SpecialAppointmentTyp.Stundennachweis));
                            report.AddParamter(Core.ReportGenerator.AppointmentParameter.AttachmentFileNamePrefix.ToString(), "Stundennachweis");

                            // The table receives exactly one row. The row is created detached here
                            // and is only added at the end, after every column has been set.
                            var dt = new dsTermin.TerminDataTable();
                            var row = dt.NewTerminRow();

                            // The unit of work is disposed when the using block ends, so all
                            // contact values are copied into the row and parameter inside it.
                            using (DevExpress.Xpo.UnitOfWork uow = Core.Items.UnitOfWorkExtensions.CreateUnitOfWork())
                            {
                                contactItem = Core.XPOExtension.GetContactByContactID(uow, contactID);

                                if (contactItem.IsNotNull())
                                {
                                    // The address is built as three lines. Example: "X GmbH",
                                    // CRLF, "Main St 1", CRLF, "12345 Town", where the postal code
                                    // and city are joined by one space.
                                    report.AddParamter("Address", $"{contactItem.CompanyNameTotal}{"\r\n"}{contactItem.MailingAddressStreet}{"\r\n"}{contactItem.MailingAddressPostalCode} {contactItem.MailingAddressCity}");
                                }

                                // If copying a contact field throws, the contact columns after it
                                // stay unset. The report is still produced with the remaining
                                // data.
                                try
                                {
                                    if ((contactItem is not null))
                                    {
                                        row.CompanyName = contactItem.CompanyName;
                                        row.Department = contactItem.Department;
                                        row.FullName = contactItem.FullName;
                                        row.MailingAddressCity = contactItem.MailingAddressCity;
                                        row.OfficeLocation = contactItem.OfficeLocation;
                                        row.LastName = contactItem.LastName;
                                        row.FirstName = contactItem.FirstName;
                                    }
                                }
                                catch (Exception)
                                {
                                }
                            }

                            // These direct appointment properties are not guarded. A failure here
                            // aborts the whole report through the outer catch, unlike the user
                            // properties below.
                            row.AllDayEvent = appointment.AllDayEvent;
                            row.BusyStatus = (int)appointment.BusyStatus;
                            row.Categories = appointment.Categories;
                            // The appointment duration is in minutes and is stored twice. For
                            // example, 90 becomes a TimeSpan of 01:30:00 and also the integer 90.
                            row.Duration = TimeSpan.FromMinutes(appointment.Duration);
                            row.DurationMinutes = appointment.Duration;
                            row.EntryID = appointment.EntryID;
                            // Each user property is read in its own try block. If reading or
                            // converting one value throws, only that column keeps its default, and
                            // all other columns are still filled.
                            try
                            {
                                row.Index1 = Conversions.ToString(appointment.UserProperties["Index1"].Value);
                            }
                            catch (Exception)
                            {
                            }
                            try
                            {
                                row.Index2 = Conversions.ToString(appointment.UserProperties["Index2"].Value);
                            }
                            catch (Exception)
                            {
                            }

                            try
                            {
                                row.Index3 = Conversions.ToString(appointment.UserProperties["Index3"].Value);
                            }
                            catch (Exception)
                            {
                            }

                            try
                            {
                                row.Index4 = Conversions.ToString(appointment.UserProperties["Index4"].Value);
                            }
                            catch (Exception)
                            {
                            }

                            try
                            {
                                row.Index5 = Conversions.ToString(appointment.UserProperties["Index5"].Value);
                            }
                            catch (Exception)
                            {
                            }

                            try
                            {
                                row.Index6 = Conversions.ToString(appointment.UserProperties["Index6"].Value);
                            }
                            catch (Exception)
                            {
                            }

                            row.Location = appointment.Location;
                            try
                            {
                                row.OIAppointmentID = Conversions.ToString(appointment.UserProperties["OIAppointmentID"].Value);
                            }
                            catch (Exception)
                            {
                            }

                            try
                            {
                                row.OITaskID = Conversions.ToString(appointment.UserProperties["OITaskID"].Value);
                            }
                            catch (Exception)
                            {
                            }

                            try
                            {
                                // The VB Conversions helpers accept strings as well as numbers, so
                                // a numeric value stored as text still converts. Text that is not
                                // numeric throws and is skipped.
                                row.Spesen = Conversions.ToDecimal(appointment.UserProperties["Spesen"].Value);
                            }
                            catch (Exception)
                            {
                            }

                            try
                            {
                                row.SpesenTextKurz = Conversions.ToString(appointment.UserProperties["SpesenTextKurz"].Value);
                            }
                            catch (Exception)
                            {
                            }

                            row.Start = appointment.Start;
                            row.Subject = appointment.Subject;
                            try
                            {
                                row.TerminAbrechnungsStatus = Conversions.ToString(appointment.UserProperties["TerminAbrechnungsStatus"].Value);
                            }
                            catch (Exception)
                            {
                            }

                            try
                            {
                                {
                                    // A null value becomes TimeSpan.Zero. A value that is not a TimeSpan throws, and
                                    // the catch swallows it.
                                    object value = appointment.UserProperties["TerminDifferenz"].Value;
                                    TimeSpan TerminDifferenz;
                                    if (value is null)
                                        TerminDifferenz = default;
                                    else
                                        TerminDifferenz = (TimeSpan)value;
                                    row.TerminDifferenz = TerminDifferenz;
                                }
                            }
                            catch (Exception)
                            {
                            }

                            try
                            {
                                // The minutes column is read from its own user property. It is not
                                // computed from TerminDifferenz, so the two columns can disagree
                                // if the stored values do.
                                row.TerminDifferenzMinutes = Conversions.ToInteger(appointment.UserProperties["TerminDifferenzMinutes"].Value);
                            }
                            catch (Exception)
                            {
                            }

                            try
                            {
                                {
                                    // Travel time follows the same null-to-zero rule as
                                    // TerminDifferenz above. Its minutes counterpart is likewise
                                    // read separately in the next block.
                                    object value = appointment.UserProperties["TerminFahrzeit"].Value;
                                    TimeSpan TerminFahrzeit;
                                    if (value is null)
                                        TerminFahrzeit = default;
                                    else
                                        TerminFahrzeit = (TimeSpan)value;
                                    row.TerminFahrzeit = TerminFahrzeit;
                                }
                            }
                            catch (Exception)
                            {
                            }

                            try
                            {
                                row.TerminFahrzeitMinutes = Conversions.ToInteger(appointment.UserProperties["TerminFahrzeitMinutes"].Value);
                            }
                            catch (Exception)
                            {
                            }

                            try
                            {
                                // The internal flag is converted with VB rules, so numeric or
                                // "True"/"False" text values both convert to a boolean.
                                row.TerminIntern = Conversions.ToBoolean(appointment.UserProperties["TerminIntern"].Value);
                            }
                            catch (Exception)
                            {
                            }

                            try
                            {
                                row.TerminKm = Conversions.ToDecimal(appointment.UserProperties["TerminKm"].Value);
                            }
                            catch (Exception)
                            {
                            }

                            try
                            {
                                row.TerminKostenh = Conversions.ToDecimal(appointment.UserProperties["TerminKostenh"].Value);
                            }
                            catch (Exception)
                            {
                            }

                            try
                            {
                                row.TerminKostenKm = Conversions.ToDecimal(appointment.UserProperties["TerminKostenKm"].Value);
                            }
                            catch (Exception)
                            {
                            }

                            try
                            {
                                row.TerminKostensatz = Conversions.ToDecimal(appointment.UserProperties["TerminKostensatz"].Value);
                            }
                            catch (Exception)
                            {
                            }

                            try
                            {
                                row.TerminKostensatzIntern = Conversions.ToDecimal(appointment.UserProperties["TerminKostensatzIntern"].Value);
                            }
                            catch (Exception)
                            {
                            }

                            try
                            {
                                row.TerminKostensatzMA = Conversions.ToDecimal(appointment.UserProperties["TerminKostensatzMA"].Value);
                            }
                            catch (Exception)
                            {
                            }

                            try
                            {
                                // The discount is read as a double, unlike the other cost and rate
                                // values, which are read as decimals.
                                row.TerminRabatt = Conversions.ToDouble(appointment.UserProperties["TerminRabatt"].Value);
                            }
                            catch (Exception)
                            {
                            }

                            try
                            {
                                row.TerminTaetigkeit = Conversions.ToString(appointment.UserProperties["TerminTaetigkeit"].Value);
                            }
                            catch (Exception)
                            {
                            }

                            try
                            {
                                row.TerminText = Conversions.ToString(appointment.UserProperties["TerminText"].Value);
                            }
                            catch (Exception)
                            {
                            }

                            try
                            {
                                row.VorgangBetreff = Conversions.ToString(appointment.UserProperties["VorgangBetreff"].Value);
                            }
                            catch (Exception)
                            {
                            }

                            try
                            {
                                row.VorgangZustaendig = Conversions.ToString(appointment.UserProperties["VorgangZustaendig"].Value);
                            }
                            catch (Exception)
                            {
                            }

                            // The end time goes into the _End column. Only after that is the
                            // finished row added to the table.
                            row._End = appointment.End;
                            dt.AddTerminRow(row);

                            // The one-row table becomes the report data. The empty filter string
                            // keeps any filter stored in the layout from hiding that row.
                            report.DataSource = dt;
                            report.FilterString = "";
                            // Parameter prompting is turned off, because every needed value was
                            // already supplied through AddParamter.
                            report.RequestParameters = false;
                            // The designer form receives the report and the task ID read from the
                            // appointment's "OITaskID" user property.
                            var frmDesigner = new ReportDesignerForm(report, true, row.OITaskID);
                            // The form is shown non-modally, so this method continues right away.
                            // GetSignature is called only after Show, when the form is already
                            // visible.
                            frmDesigner.Show();
                            frmDesigner.GetSignature();
                            // Clearing the local reference does not affect the report, which still
                            // holds the table through its DataSource.
                            row = null;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Every failure in the report path, including the thrown "report could not be
                // created" exception, ends up here and is shown to the user.
                ex.Show();
            }
        }

        #endregion


        #region Aktivitäten

        /// <summary>
        /// Passes the journal entry ID and company name to ViewsFormController unchanged. A failure
        /// is only saved, so the caller gets no exception and no message.
        /// </summary>
        private void SaveJournalToActivity(string entryID, string companyName)
        {
            try
            {
                ViewsFormController.SetJournalToActivity(entryID, companyName);
            }
            catch (Exception ex)
            {
                ex.Save();
            }
        }

        /// <summary>
        /// Passes the item ID, property name, value and exit code file to ViewsFormController
        /// unchanged. As with the journal method, exceptions are saved and not shown or rethrown.
        /// </summary>
        private void SetElledexProperty(string elledexID, string name, object value, string exitCodeFile)
        {
            try
            {
                ViewsFormController.SetElledexItemPropertyValue(elledexID, name, value, exitCodeFile);
            }
            catch (Exception ex)
            {
                ex.Save();
            }
        }
        #endregion
    }
}
