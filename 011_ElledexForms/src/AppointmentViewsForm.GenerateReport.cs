/*
 * Builds and shows an appointment report from the rows and filter of the GridViewTermine grid, but
 * only when the Elledex Time module flag is set. It first warns about grid filters on unbound
 * columns, then shows a wait form and builds a report name from the start and end bar items. The
 * first entry of repGen.ReportObjectList decides whether the report is a special EasyInvoice or
 * Log report; for these, ReportPreForm collects invoice, contact and header parameters. The
 * generated report then goes to one of two ReportDesignerForm paths or to
 * ReportPreviewAppointmentCtrl, and a successful preview narrows the grid to appointments that are
 * not yet billed. The finally block closes the wait form on every exit from the try block,
 * including the early returns.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Data;
using DevExpress.Data.Filtering;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraPrinting;
using DevExpress.XtraReports.UI;
using DevExpress.XtraScheduler;
using DevExpress.XtraScheduler.Drawing;
using DevExpress.XtraSplashScreen;
using DevExpress.XtraTreeList;
using Elledex.Core;
using Elledex.Core.Items;
using Elledex.Enums;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Forms
{
    public partial class AppointmentViewsForm : RibbonForm
    {
        /// <summary>
        /// Takes no arguments and returns nothing; it reads repGen, GridViewTermine and the
        /// BarEditItemStart/BarEditItemEnd values, and its effects are dialogs, a possibly stored
        /// invoice number and a changed grid filter.
        /// </summary>
        private void GenerateReport()
        {
            // Remains null when ReportObjectList is empty, which makes the null check at the end
            // show the "no reports" message.
            XtraReport? report = null;

            // Without the module flag only a message is shown; no wait form has been opened on
            // this path.
            if (Common.ModulElledexTime == false)
            {
                this.ShowMsgBox($"Dies ist eine Funktion des Modul Elledex Time!{"\r\n".Repeat(2)}{"Die Operation wird abgebrochen."}");
            }
            else
            {
                // Defaults for ordinary reports; they change only when ReportPreForm is confirmed,
                // and a zero invoice ID keeps both designer paths from calling SetInvoiceID.
                Elledex.Core.ReportGenerator.ReportCreationTyp reportCreationTyp = Elledex.Core.ReportGenerator.ReportCreationTyp.None;
                bool rgInvoiceNow = false;
                int rgInvoiceID = 0;

                try
                {
                    if (repGen.ReportObjectList.Any())
                    {
                        {
                            var gridView = GridViewTermine;
                            var rgDisplayFilter = new List<string>();

                            // HINWEIS: Bei Filtern die nur auf unbound Spalten angewendet werden,
                            // z.B. [OIContactAdress] contains(...)
                            // ist der ActiveFilter von der aufrufenden Methode nicht angewendet!
                            // Lt. DX Support: This filter is calculated in code layer after loading data.
                            // That's why you can't see result in UnBound column editor. 
                            // I'll write an official feature request to make the report editor aware of it.
                            for (int rgj = 0, loopTo = gridView.ActiveFilter.Count - 1; rgj <= loopTo; rgj++)
                            {
                                // Collects the captions of filtered columns that have an unbound
                                // expression; AddUnique keeps each caption once, so two conditions
                                // on the same column produce one name in the warning.
                                var rgCol = gridView.ActiveFilter[rgj].Column;

                                if (rgCol.UnboundExpression.IsNotEmptyOrWhiteSpace())
                                {
                                    rgDisplayFilter.AddUnique(rgCol.Caption);
                                }
                            }

                            // With no unbound filter columns the report runs without asking.
                            if (rgDisplayFilter.Any())
                            {
                                DialogResult rgDialogResult;

                                rgDialogResult = this.ShowMsgBox($"Der Filter für die Spalte {rgDisplayFilter.ConcatWith(" / ")} wird im Report NICHT berücksichtigt!{"\r\n".Repeat(2)}Bitte wählen Sie andere Filterkriterien.{"\r\n".Repeat(2)}Möchten Sie die Auswertung dennoch fortsetzen?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation);

                                if (rgDialogResult == DialogResult.No)
                                {
                                    // Answering No returns before the wait form is shown.
                                    return;
                                }
                            }

                            // From here on, each exit path calls SplashScreenManager.CloseForm,
                            // and the finally block calls it again.
                            SplashScreenManager.ShowForm(this, typeof(ProgressWaitForm), true, true, false);
                            SplashScreenManager.Default?.SetWaitFormCaption("Termintexte werden eingelesen");

                            // Runs before the report name and parameters are built, and before
                            // GenerateReportWorkAround reads Common.TblAppointments.
                            ReloadCurrentTerminTxt();

                            // Default title; when both bar items hold dates after year 2000, it
                            // becomes "Terminauswertung von <start> bis <end>", using the short
                            // date format.
                            string lReportName = "Terminauswertung";
                            var currentChartView = Elledex.Core.ReportGenerator.SpecialAppointmentTyp.None;
                            List<Elledex.Core.ReportGenerator.Parameter> CustomParameter = new();

                            // HINWEIS: Sonderreports haben im Namen den Terminauswertungs-Typ enthalten:
                            // z.B. "Log EasyInvoice"
                            // Einlesen an der entsprechenden Stelle muss darum mit der gleichen Abfrage bzw. mit dem Namen vergliechen!

                            if (BarEditItemStart.EditValue is DateTime startDate && startDate.Year > 2000 && BarEditItemEnd.EditValue is DateTime endDate && endDate.Year > 2000)
                                lReportName = $"Terminauswertung von {startDate.ToShortDateString()} bis {endDate.ToShortDateString()}";

                            // Matches by substring on the first report's display name, checking
                            // EasyInvoice first, so a name containing both enum names counts as
                            // EasyInvoice; Replace then turns the title into, for example, "Log
                            // von <start> bis <end>".
                            if (repGen.ReportObjectList[0].DisplayName.IfEmpty("").Contains(Elledex.Core.ReportGenerator.SpecialAppointmentTyp.EasyInvoice.ToString()))
                            {
                                currentChartView = Elledex.Core.ReportGenerator.SpecialAppointmentTyp.EasyInvoice;
                                lReportName = lReportName.Replace("Terminauswertung", currentChartView.ToString());
                            }
                            else if (repGen.ReportObjectList[0].DisplayName.IfEmpty("").Contains(Elledex.Core.ReportGenerator.SpecialAppointmentTyp.Log.ToString()))
                            {
                                currentChartView = Elledex.Core.ReportGenerator.SpecialAppointmentTyp.Log;
                                lReportName = lReportName.Replace("Terminauswertung", currentChartView.ToString());
                            }

                            // Only the two special types open ReportPreForm; every other report
                            // gets just the Headline parameter in the else branch.
                            if (currentChartView.EqualsAny(Elledex.Core.ReportGenerator.SpecialAppointmentTyp.EasyInvoice, Elledex.Core.ReportGenerator.SpecialAppointmentTyp.Log))
                            {
                                using var frm = new ReportPreForm(currentChartView);
                                {
                                    frm.txtContactPerson.Text = Common.Benutzer;
                                    frm.txtHeadline.Text = lReportName;
                                    // Pre-fills a suggested invoice number; the user may edit it,
                                    // and this same text is parsed later if the number is to be
                                    // saved.
                                    frm.txtInvoiceNr.Text = AppointmentController.GetNextInvoiceID(currentChartView, false);
                                    // Joins the distinct non-null OIContactID values of the
                                    // appointment grid with commas; for IDs 5 and 9 the popup
                                    // filter becomes "[OIContactID] in (5,9)". With no contacts,
                                    // the string stays empty and clears the popup filter.
                                    var currContactIDs = ((DataController)gridView.DataController).GetUniqueColumnValues("OIContactID").IgnoreNulls().Select(o => string.Concat(o)).ConcatWith(",");

                                    if (currContactIDs.IsNotEmpty())
                                    {
                                        currContactIDs = $"[OIContactID] in ({currContactIDs})";
                                    }

                                    // BeginDataUpdate/EndDataUpdate bracket the filter change, so
                                    // the contact popup grid refreshes once.
                                    frm.PopupGridViewContacts.BeginDataUpdate();
                                    frm.PopupGridViewContacts.ActiveFilterString = currContactIDs;
                                    frm.PopupGridViewContacts.ApplyColumnsFilter();
                                    frm.PopupGridViewContacts.EndDataUpdate();

                                    if (frm.ShowDialog() == DialogResult.OK)
                                    {
                                        if (frm.CheckEditSaveRENr.Checked)
                                        {
                                            // Conversions.ToInteger throws on non-numeric text;
                                            // the outer catch then shows the exception and no
                                            // report is built.
                                            rgInvoiceID = Conversions.ToInteger(frm.txtInvoiceNr.Text);
                                            rgInvoiceNow = true;
                                        }

                                        // Only InvoiceNr carries DoNotAddIfValueIsEmpty; the other
                                        // five parameters are added even when their text is empty.
                                        CustomParameter.Add(new Elledex.Core.ReportGenerator.Parameter { Name = Elledex.Core.ReportGenerator.AppointmentParameter.InvoiceNr.ToString(), Value = frm.txtInvoiceNr.Text, AddIfNotInReport = true, DoNotAddIfValueIsEmpty = true });
                                        CustomParameter.Add(new Elledex.Core.ReportGenerator.Parameter { Name = Elledex.Core.ReportGenerator.AppointmentParameter.ContactPerson.ToString(), Value = frm.txtContactPerson.Text, AddIfNotInReport = true });
                                        CustomParameter.Add(new Elledex.Core.ReportGenerator.Parameter { Name = Elledex.Core.ReportGenerator.AppointmentParameter.Headline.ToString(), Value = frm.txtHeadline.Text, AddIfNotInReport = true });
                                        CustomParameter.Add(new Elledex.Core.ReportGenerator.Parameter { Name = Elledex.Core.ReportGenerator.AppointmentParameter.Headline2nd.ToString(), Value = frm.txt2ndHeadline.Text, AddIfNotInReport = true });
                                        CustomParameter.Add(new Elledex.Core.ReportGenerator.Parameter { Name = Elledex.Core.ReportGenerator.AppointmentParameter.PaymentTerms.ToString(), Value = frm.cboPaymentTerms.Text, AddIfNotInReport = true });
                                        CustomParameter.Add(new Elledex.Core.ReportGenerator.Parameter { Name = Elledex.Core.ReportGenerator.AppointmentParameter.Sender.ToString(), Value = frm.txtSender.Text, AddIfNotInReport = true });

                                        // Customer address and contact ID are passed only for the plain
                                        // creation type (None, no grouping), and only when a contact was
                                        // picked.
                                        if (frm.Contact.IsNotNull() && frm.ReportCreationTyp == Elledex.Core.ReportGenerator.ReportCreationTyp.None)
                                        {
                                            // Three lines: total company name, street, then postal
                                            // code and city separated by a space.
                                            string lCustomerInfo = $"{frm.Contact.CompanyNameTotal}{"\r\n"}{frm.Contact.MailingAddressStreet}{"\r\n"}{frm.Contact.MailingAddressPostalCode} {frm.Contact.MailingAddressCity}";
                                            CustomParameter.Add(new Elledex.Core.ReportGenerator.Parameter { Name = Elledex.Core.ReportGenerator.AppointmentParameter.Address.ToString(), Value = lCustomerInfo, AddIfNotInReport = true });
                                            CustomParameter.Add(new Elledex.Core.ReportGenerator.Parameter { Name = "OIContactID", Value = frm.Contact.OIContactID, AddIfNotInReport = true });
                                        }

                                        // The dialog's creation type steers the branch choice
                                        // below: both designer paths require None, and any other
                                        // value goes to the preview.
                                        reportCreationTyp = frm.ReportCreationTyp;
                                    }
                                    else
                                    {
                                        // Cancelling aborts; the using declaration disposes frm
                                        // and the finally block closes the wait form.
                                        return;
                                    }
                                }
                            }
                            else
                            {
                                // Ordinary reports receive only the computed title as their
                                // headline.
                                CustomParameter.Add(new Elledex.Core.ReportGenerator.Parameter { Name = Elledex.Core.ReportGenerator.AppointmentParameter.Headline.ToString(), Value = lReportName, AddIfNotInReport = true });
                            }

                            SplashScreenManager.Default?.SetWaitFormCaption("Report wird erstellt...");

                            // Report erstellen / abholen
                            var qq = repGen.GenerateReportWorkAround(Common.TblAppointments, this.GridViewTermine.ActiveFilterString, CustomParameter.ToArray());
                            // Task and contact IDs are reduced to distinct non-null strings; the
                            // task IDs are joined with ";" for the designer form, and both lists
                            // go to the preview.
                            var qqTaskNumbers = ((DataController)this.GridViewTermine.DataController).GetUniqueColumnValues("OITaskID").IgnoreNulls().Select(o => string.Concat(o));
                            var qqContactNumbers = ((DataController)this.GridViewTermine.DataController).GetUniqueColumnValues("OIContactID").IgnoreNulls().Select(o => string.Concat(o));
                            report = qq.report;
                            var printingDocument = qq.printingDocument;
                            bool rgHasScript = false;

                            try
                            {
                                // A failure while reading ScriptsSource is treated as "has script"
                                // by the catch, which routes the report to the designer path.
                                rgHasScript = report.ScriptsSource.IsNotEmptyOrWhiteSpace();

                                if (rgHasScript)
                                {
                                    // Bei Reports mit Script wird das aufbereitete Page-Array benötigt (Abwärtskompatibilität)!
                                    if (printingDocument.IsNull() || printingDocument.Count() < 1)
                                    {
                                        // Scripted reports that came back without a page array
                                        // fall back to the report's own Pages.
                                        printingDocument = report.Pages.ToArray();
                                    }
                                }
                            }
                            catch (Exception)
                            {
                                rgHasScript = true;
                            }

                            // Reports ohne PageArray (Script in Report mit PrintListMergeHelper!!)
                            if (printingDocument.Count() < 1 && reportCreationTyp == Elledex.Core.ReportGenerator.ReportCreationTyp.None && currentChartView == Elledex.Core.ReportGenerator.SpecialAppointmentTyp.EasyInvoice)
                            {
                                // EasyInvoice report of type None with an empty page array: a
                                // signature is fetched while the wait form is still up, then the
                                // designer opens. The invoice number is stored only on OK, when
                                // saving was chosen and the number is not 0.
                                using (var frm2 = new ReportDesignerForm(report, true, qqTaskNumbers.ConcatWith(";"), printingDocument))
                                {
                                    frm2.GetSignature();
                                    SplashScreenManager.CloseForm(false);
                                    if (frm2.ShowDialog() == DialogResult.OK && rgInvoiceNow && rgInvoiceID != 0)
                                    {
                                        AppointmentController.SetInvoiceID(Conversions.ToString(rgInvoiceID), currentChartView);
                                    }
                                }
                            }
                            else if (rgHasScript && reportCreationTyp == Elledex.Core.ReportGenerator.ReportCreationTyp.None)
                            {
                                // Scripted reports of type None open the designer without a
                                // signature, with the same rule for storing the invoice number.
                                using (var frm2 = new ReportDesignerForm(report, true, qqTaskNumbers.ConcatWith(";"), printingDocument))
                                {
                                    SplashScreenManager.CloseForm(false);
                                    if (frm2.ShowDialog() == DialogResult.OK && rgInvoiceNow && rgInvoiceID != 0)
                                    {
                                        AppointmentController.SetInvoiceID(Conversions.ToString(rgInvoiceID), currentChartView);
                                    }
                                }
                            }
                            else if (ReportPreviewAppointmentCtrl.ShowReportPreview(report, currentChartView, repGen, reportCreationTyp, rgInvoiceNow, rgInvoiceID, qqTaskNumbers, qqContactNumbers, printingDocument, this))
                            {
                                // Termine ohne Vorgangs- / Kontakt-Zuordnung (Trennungsstatus <> 3); with no filter set, the
                                // condition stands alone.
                                var notBilledFilter = $"[{colTerminAbrechnungsStatus.FieldName}] != '{TerminAbrechnungsStatus.Abgerechnet.ToString()}'";
                                // Wraps any existing filter in parentheses before adding the
                                // condition, so "[A] = 1 OR [B] = 2" becomes "([A] = 1 OR [B] = 2)
                                // AND [col] != 'Abgerechnet'" and the OR cannot bind across the
                                // new condition.
                                GridViewTermine.ActiveFilterString = string.IsNullOrEmpty(GridViewTermine.ActiveFilterString) ? notBilledFilter : $"({GridViewTermine.ActiveFilterString}) AND {notBilledFilter}";

                                // The message appears only when rows remain after the grid has
                                // been narrowed.
                                if (GridViewTermine.DataRowCount > 0)
                                {
                                    this.ShowMsgBox("Termine ohne Vorgangs- \\ Kontakt-Zuordnung wurden übersprungen und nun angezeigt.");
                                }
                            }
                        }
                    }

                    // Kein Report vorhanden?
                    if (report.IsNull()) // Keine Berichte hinterlegt
                    {
                        // Reached when ReportObjectList was empty, or when generation returned no
                        // report.
                        SplashScreenManager.CloseForm(false);
                        this.ShowMsgBox($"Keine Reports hinterlegt / ausgewählt!{"\r\n"}{"\r\n"}Bitte wählen Sie mindestens einen Report aus.");
                    }
                }
                catch (Exception ex)
                {
                    // Any exception from the steps above, including an invoice number that cannot
                    // be parsed, closes the wait form and is displayed.
                    SplashScreenManager.CloseForm(false);
                    ex.Show();
                }
                finally
                {
                    SplashScreenManager.CloseForm(false);
                }
            }
        }
    }
}
