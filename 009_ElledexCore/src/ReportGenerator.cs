/*
 * Loads DevExpress report layouts from .repx files into a working list and renders them against a
 * caller-supplied data source, filter and parameters. The list is filled from the three fixed
 * appointment main files or from a chain of numbered sibling files. Every reload disposes the
 * reports already held. GenerateGroupReports saves one report's layout to a temp file and re-reads
 * it for each activity or company group. Each group gets its own filter, address, customer
 * parameters and optional invoice number; it is exported to PDF, mailed through
 * SendReportAndAddToActivities and has its appointments' billing status set in Outlook. The
 * successful PDFs can then be merged into one summary file.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Diagnostics;
using System.IO;
using System.Linq;
using DevExpress.Data.Filtering;
using DevExpress.Xpo;
using DevExpress.Xpo.DB.Helpers;
using DevExpress.XtraReports.UI;
using Elledex.Core.Configuration;
using Elledex.Core.Items;
using Elledex.Core.OutlookHelper;
using Elledex.Enums;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Core
{
    public partial class ReportGenerator : IDisposable
    {
        #region Enums
        /// <summary>
        /// The member names are used verbatim as report parameter names by
        /// AddAppointmentParametersToReports and GenerateGroupReports, so renaming a member renames
        /// the parameter the .repx layouts must reference.
        /// </summary>
        public enum AppointmentParameter
        {
            Headline,

            Headline2nd,

            ContactPerson,

            InvoiceNr,

            PaymentTerms,

            Address,

            Sender,

            OurUserName,

            NextInvoiceSheetID,

            AttachmentFileNamePrefix
        }

        /// <summary>
        /// Selects the grouping in GenerateGroupReports: one report per task ID or one per
        /// contact/company; None matches no case there and produces no reports.
        /// </summary>
        public enum ReportCreationTyp
        {
            None,

            Activity,

            Company
        }

        /// <summary>
        /// Passed to the invoice-number calls in GenerateGroupReports, where None disables invoice
        /// numbering entirely.
        /// </summary>
        public enum SpecialAppointmentTyp
        {
            None,

            Rechnung,

            Stundennachweis,

            EasyInvoice,

            Log
        }
        #endregion

        #region Structs
        /// <summary>
        /// Name/value pair whose two flags are passed unchanged to the report's AddParamter
        /// extension by SetParameterInReports; a blank Name makes SetParameterInReports skip it.
        /// </summary>
        public struct Parameter
        {
            public string Name { get; set; }

            public string Value { get; set; }

            public bool DoNotAddIfValueIsEmpty { get; set; }

            public bool AddIfNotInReport { get; set; }
        }
        #endregion

        #region Constants
        public const string DefaultExtension = "repx";

        public const string DefaultAppointmentSubject = "Terminauswertung";

        public const string MassenAbrechnungStarten = "Massenabrechnung starten";

        /// <summary>
        /// The three OI main file names must all exist in the public appointment folder before
        /// AddOnlyAppointmentMainReportFiles replaces anything.
        /// </summary>
        public const string AppointmentFileNameReportMain1 = "OI1-ReportMain.repx";

        public const string AppointmentFileNameReportMain2 = "OI2-ReportTaetigkeiten.repx";

        public const string AppointmentFileNameReportMain3 = "OI3-ReportFahrtkosten.repx";

        public const string AppointmentFileNameReportRechnung = "OI-Rechnung.repx";

        public const string AppointmentFileNameReportRechnungGruppe = "OI-Rechnung-Gruppe.repx";

        public const string AppointmentFileNameReportStundenzettel = "OI-Stundennachweis.repx";
        #endregion

        /// <summary>
        /// Reports that are parameterised, filtered and rendered; entries are disposed, not just
        /// dropped, whenever the list is reloaded.
        /// </summary>
        private List<XtraReport> _ReportObjectList;


        #region Properties
        public List<XtraReport> ReportObjectList
        {
            get
            {
                return _ReportObjectList;
            }

            set
            {
                _ReportObjectList = value;
            }
        }
        #endregion

        /// <summary>
        /// Holds reports loaded with template set to true; they receive no parameters or filters
        /// here and are only cleared and disposed with the main set or on Dispose.
        /// </summary>
        private List<XtraReport> ReportTemplatesList;

        public ReportGenerator()
        {
            // Both lists must exist before the loader runs, because it clears them and
            // AddReportFromFile appends to them.
            ReportObjectList = new List<XtraReport>();
            ReportTemplatesList = new List<XtraReport>();
            try
            {
                // If the public folder or any of the three main files is missing, the generator
                // starts with empty lists rather than failing.
                AddOnlyAppointmentMainReportFiles();
            }
            catch (Exception)
            {
                throw;
            }
        }

        #region Methods
        /// <summary>
        /// Reloads the three main reports from disk, discarding parameters and filters set on the
        /// loaded copies. This happens only if at least one loaded report carries one of their
        /// display names; break stops after the first hit, since one reload covers all three.
        /// </summary>
        public void CheckAppointmentReportObjList()
        {
            foreach (XtraReport r in ReportObjectList)
            {
                if (r.DisplayName == AppointmentFileNameReportMain1 || r.DisplayName == AppointmentFileNameReportMain2 || r.DisplayName == AppointmentFileNameReportMain3)
                {
                    AddOnlyAppointmentMainReportFiles();
                    break;
                }
            }
        }

        /// <summary>
        /// All-or-nothing: when any of the folder or three files is missing, both lists keep their
        /// current contents; otherwise both are disposed and refilled in the order OI1, OI2, OI3,
        /// which GenerateReportWorkAround keeps as page order.
        /// </summary>
        private void AddOnlyAppointmentMainReportFiles()
        {
            try
            {
                if (Directory.Exists(Common.PublicReportsPathAppointment) && File.Exists(Path.Combine(Common.PublicReportsPathAppointment, AppointmentFileNameReportMain1)) && File.Exists(Path.Combine(Common.PublicReportsPathAppointment, AppointmentFileNameReportMain2)) && File.Exists(Path.Combine(Common.PublicReportsPathAppointment, AppointmentFileNameReportMain3)))
                {
                    ReportObjectList.ClearAndDispose();
                    ReportTemplatesList.ClearAndDispose();
                    AddReportFromFile(Path.Combine(Common.PublicReportsPathAppointment, AppointmentFileNameReportMain1));
                    AddReportFromFile(Path.Combine(Common.PublicReportsPathAppointment, AppointmentFileNameReportMain2));
                    AddReportFromFile(Path.Combine(Common.PublicReportsPathAppointment, AppointmentFileNameReportMain3));
                }
            }
            catch (Exception)
            {
                throw;
            }
        }

        public SpecialAppointmentTyp GetAppointmentTyp()
        {
            // Always returns None regardless of the loaded reports.
            return SpecialAppointmentTyp.None;
        }

        public void AddAppointmentParametersToReports()
        {
            try
            {
                // Registers each AppointmentParameter name with an empty value on every loaded
                // report so layouts can bind to them; failures are passed to Save and not
                // rethrown, unlike SetParameterInReports.
                Enum.GetNames(typeof(AppointmentParameter)).ForEach(name =>
                {
                    SetParameterInReports(new Parameter { Name = name, Value = "", AddIfNotInReport = true });
                });
            }
            catch (Exception ex)
            {
                ex.Save();
            }
        }

        public void SetParameterInReports(Parameter parameter)
        {
            try
            {
                // Skips a default struct or one with a blank name; otherwise the same parameter is
                // applied to each report in ReportObjectList, in list order.
                if (!parameter.IsNull() && !parameter.Name.IsEmptyOrWhiteSpace())
                {
                    ReportObjectList.ForEach(rep => rep.AddParamter(parameter.Name, parameter.Value, parameter.AddIfNotInReport, parameter.DoNotAddIfValueIsEmpty));
                }
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Replaces ReportObjectList from a chosen file; ReportTemplatesList is left alone except
        /// in the main-report branch, which clears it too.
        /// </summary>
        public void AddReportsDynamicallyFromFolder(string filePathReport, bool checkAppointmentMainReports = false)
        {
            try
            {
                FileInfo fi = new FileInfo(filePathReport);

                if (!fi.Exists)
                {
                    // A missing file empties the list, so later rendering yields no report and no
                    // pages.
                    ReportObjectList.ClearAndDispose();
                }
                else if (checkAppointmentMainReports && fi.Name.Equals(AppointmentFileNameReportMain1, StringComparison.CurrentCultureIgnoreCase))
                {
                    // Choosing OI1-ReportMain.repx (any case) with the check flag loads the three
                    // fixed files from the public appointment folder, not from the folder of the
                    // chosen file.
                    AddOnlyAppointmentMainReportFiles();
                }
                else
                {
                    ReportObjectList.ClearAndDispose();

                    // Files named OI1… pull in their numbered siblings with the same suffix.
                    if (fi.Name.StartsWith("OI1", StringComparison.CurrentCultureIgnoreCase))
                    {
                        AddReportFromFile(filePathReport);

                        // Strips the three-character OI1 prefix; e.g. OI1-Kunde.repx gives
                        // -Kunde.repx, so the loop probes OI2-Kunde.repx, OI3-Kunde.repx and so
                        // on.
                        string fileEndName = Path.GetFileName(fi.Name).Substring(3);
                        bool cont = false;

                        // Counting starts at 2 because OI1 is already loaded; the loop stops at
                        // the first missing number, so OI2 and OI4 without OI3 loads only OI1 and
                        // OI2.
                        int cntr = 2;
                        do
                        {
                            string nextReport = Path.Combine(fi.Directory.FullName, string.Format("OI{0}{1}", cntr, fileEndName));
                            if (File.Exists(nextReport))
                            {
                                AddReportFromFile(nextReport);
                                cont = true;
                            }
                            else
                            {
                                cont = false;
                            }

                            cntr += 1;
                        } while (cont);
                    }
                    else
                    {
                        AddReportFromFile(filePathReport);
                    }
                }
            }
            catch (Exception)
            {
                throw;
            }
        }

        public void AddReportFromFile(string filePath, bool template = false)
        {
            try
            {
                // A null result from the loader is ignored, and any exception is only displayed,
                // so a broken file simply does not appear in the list and callers are not
                // interrupted.
                XtraReport report = filePath.GetReportFromFile();
                if (report != null)
                {
                    if (template)
                    {
                        ReportTemplatesList.Add(report);
                    }
                    else
                    {
                        ReportObjectList.Add(report);
                    }
                }
            }
            catch (Exception ex)
            {
                ex.Show();
            }
        }
        #endregion

        #region IDisposable Support
        public void Dispose()
        {
            // Null-conditional so Dispose also works when the lists were never created or were set
            // to null through the property.
            ReportObjectList?.ClearAndDispose();
            ReportTemplatesList?.ClearAndDispose();
        }
        #endregion

        public XtraReport GenerateReport(object datasource, string filterString, Parameter[] parameters = null)
        {
            try
            {
                // Renders all loaded reports but returns only the first; the combined pages in
                // Item2 are discarded here.
                return GenerateReportWorkAround(datasource, filterString, parameters).Item1;
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Readies each loaded report on the data, filter and parameters and builds its document;
        /// returns the first (the main report) and the pages of all of them, in order, as one document.
        /// </summary>
        public (XtraReport report, DevExpress.XtraPrinting.Page[] printingDocument) GenerateReportWorkAround(object datasource, string filterString, Parameter[] parameters)
        {
            var pages = new List<DevExpress.XtraPrinting.Page>();
            foreach (XtraReport report in ReportObjectList)
            {
                // Every loaded report gets the same data source, filter and parameters, not only
                // the first.
                report.DataSource = datasource;
                // Replaces rather than combines the filter stored in each layout.
                report.SetNewFilterString(filterString);
                (parameters ?? new Parameter[0]).ForEach(x => report.AddParamter(x));
                // Must run after the data source, filter and parameters are set, since the
                // generated pages reflect the state at this point.
                report.CreateDocument();
                pages.AddRange(report.Pages);
            }
            // With an empty list this returns a null report and an empty page array.
            return (ReportObjectList.FirstOrDefault(), pages.ToArray());
        }

        public string[] GenerateGroupReports(XtraReport report, object datasource, ReportCreationTyp groupTyp, string[] oiTaskIds, string[] oiContactIds, SpecialAppointmentTyp typ = SpecialAppointmentTyp.None, bool generateInvoiceNr = false, bool showEMail = false, bool showMergedPDF = false)
        {
            List<string> messages = new List<string>();

            try
            {
                // Uses the captured report variable, which the runner reassigns to a fresh copy
                // before calling this, so parameters land on the copy being rendered.
                void SetParameter(Parameter x)
                {
                    report.AddParamter(x);
                }

                #region First Results
                // A random folder under the user temp path keeps concurrent runs from overwriting
                // each other's saved layout.
                string tempDirectory = Path.GetTempPath() + Path.GetRandomFileName();
                string tempReportPath = Path.Combine(tempDirectory, "ReportGroup.repx");
                List<string> pdfFiles = new List<string>();
                Directory.CreateDirectory(tempDirectory);
                // The layout is saved once so that each group can start from an unmodified copy;
                // otherwise filters and parameters from one group would carry into the next.
                report.SaveLayoutToXml(tempReportPath);

                // Captured before any group runs; each group filter wraps it in parentheses and
                // ANDs a task or contact condition, e.g. base "[A] > 1" and task T7 give "([A] >
                // 1) And OITaskID = 'T7'".
                string baseFilter = report.FilterString;
                // Shared with the switch below: each case sets addressText before invoking the
                // runner, which reads it as the Address parameter.
                string addressText = string.Empty;
                string firstInvoiceNr = null;
                string lastInvoiceNr = null;
                int emailCount = 0;
                // Executes one group: fresh report copy, parameters, optional invoice number,
                // filter, PDF export, mail, then Outlook status and invoice bookkeeping on
                // success. Its arguments are the filter, the task IDs the mail is attached to, and
                // the per-group parameters.
                TaskFilterAction<string, string[], List<Parameter>> parameterizedRunner =
                    new TaskFilterAction<string, string[], List<Parameter>>((intFilter, intOITaskIDs, parametersToAdd) =>
                    {
                        // Only counted when mails are shown, feeding the pause prompt at the end
                        // of the runner.
                        if (showEMail)
                        {
                            emailCount += 1;
                        }

                        string invoiceNrString = string.Empty;
                        report = tempReportPath.GetReportFromFile();
                        if (report == null)
                        {
                            throw new Exception("Report konnte nicht erstellt werden. Bitte wenden Sie sich an Ihren Administrator!");
                        }

                        // A data source stored in the layout takes precedence; the caller's one is
                        // used only when the layout has none.
                        if (report.DataSource == null && datasource != null)
                        {
                            report.DataSource = datasource;
                        }

                        parametersToAdd.ForEach(x => SetParameter(x));
                        // A number is drawn per group but only recorded through SetInvoiceID after
                        // a successful send further below. firstInvoiceNr keeps the first number
                        // drawn, even if that send fails.
                        if (generateInvoiceNr && typ != SpecialAppointmentTyp.None)
                        {
                            invoiceNrString = AppointmentController.GetNextInvoiceID(typ, false);
                            if (firstInvoiceNr.IsEmptyOrWhiteSpace())
                            {
                                firstInvoiceNr = invoiceNrString;
                            }
                        }

                        // Both are added with the flags in the positions SetParameterInReports
                        // uses for AddIfNotInReport and DoNotAddIfValueIsEmpty, both true.
                        report.AddParamter(AppointmentParameter.InvoiceNr.ToString(), invoiceNrString, true, true);
                        report.AddParamter(AppointmentParameter.Address.ToString(), addressText, true, true);

                        report.SetNewFilterString(intFilter);

                        string mailSubjectPräfix = string.Empty;
                        // A display name such as Rechnung becomes the subject prefix "Rechnung:";
                        // a blank name gives no prefix.
                        if (report.DisplayName.IsNotEmptyOrWhiteSpace())
                        {
                            mailSubjectPräfix = report.DisplayName.EnsureEndsWith(":");
                        }
                        string invoiceNrToText = string.Empty;
                        // For invoice number R-100 the body reads "… Ihre aktuelle Rechnung
                        // 'R-100' vom …"; without a number the quoted part is omitted.
                        if (invoiceNrString.IsNotEmptyOrWhiteSpace())
                        {
                            invoiceNrToText = string.Format(" '{0}'", invoiceNrString);
                        }
                        string mailText =
                            string.Format("im Anhang finden Sie Ihre aktuelle Rechnung{0} vom {1}.{2}Bei Fragen stehen wir Ihnen gerne zur Verfügung.",
                                          invoiceNrToText, DateTime.Now.ToShortDateString(), StringExtensions.Repeat("\r\n", 2));

                        // add BCC
                        if (Common.OIConfig.LizenzName == "Muster Handel GmbH")
                        {
                            // For one specific licence name a BCC directive in braces is appended
                            // to the mail body, for the mail creation code to pick up.
                            mailText += "{BCC:invoices@billing.example;accounting@mail.example}";
                        }

                        // Each group is exported to its own temporary PDF, which becomes the only
                        // attachment.
                        string[] attachements = { report.ExportToPDFAndReturnTempFile("") };
                        // A false result means the first task could not be resolved or the mail
                        // could not be created; the group is then reported and skipped for Outlook
                        // status, invoice recording and the merged PDF.
                        if (!SendReportAndAddToActivities(intOITaskIDs, mailSubjectPräfix, mailText, attachements, showEMail))
                        {
                            messages.Add(string.Format("Einer der Vorgänge {0} konnte nicht gefunden werden.", intOITaskIDs.ConcatWith(";")));
                        }
                        else
                        {
                            if (showMergedPDF)
                            {
                                pdfFiles.AddRange(attachements);
                            }

                            // Converts the report's XPO criteria into DataTable.Select syntax so
                            // the same rows can be found in the cached appointment table; if that
                            // table is null the status update is skipped.
                            string filterString = CriteriaToWhereClauseHelper.GetDataSetWhere(CriteriaOperator.Parse(report.FilterString));
                            Common.TblAppointments?.Select(filterString).
                                ForEach(row =>
                                {
                                    string emailLinkStatus = Conversions.ToString(row["EntryID"]);
                                    if (emailLinkStatus != null && emailLinkStatus.IsNotEmptyOrWhiteSpace())
                                    {
                                        // Sets the billing status of each matched appointment with
                                        // a non-empty EntryID to Offen and passes the store IDs of
                                        // the configured appointment folders, deduplicated by
                                        // store and ordered by folder path.
                                        OutlookController.SetTerminAbrechnungsStatusAndUpdateIndex(new[] { emailLinkStatus },
                                                                                                  TerminAbrechnungsStatus.Offen.ToString(),
                                                                                                  Common.OIConfig.Outlook.GetAppointmentFolders()
                                                                                                      .Distinct(x => x.StoreID)
                                                                                                      .OrderBy(x => x.FolderPath)
                                                                                                      .Select(x => x.StoreID, true));
                                    }
                                });

                            // generate invoice nr
                            if (generateInvoiceNr && typ != SpecialAppointmentTyp.None)
                            {
                                // Recording happens only here, after a successful send, so
                                // lastInvoiceNr is the last number actually used.
                                AppointmentController.SetInvoiceID(invoiceNrString, typ);
                                lastInvoiceNr = invoiceNrString;
                            }
                        }

                        // Pauses after every tenth shown mail (10, 20, 30 …) so the user can send
                        // the open drafts before more are created.
                        if (emailCount > 9 && emailCount.ToString().EndsWith("0"))
                        {
                            ControlExtension.ShowMsgBox(string.Format("Bitte senden Sie die geöffneten E-Mails zuerst bevor Sie fortfahren!{0}Klicken Sie auf OK um fortzufahren.", StringExtensions.Repeat("\r\n", 2)));
                        }
                    });
                #endregion

                #region Connected Results
                // One unit of work serves all lookups of both grouping modes and is disposed
                // before the PDFs are merged.
                using (UnitOfWork session = UnitOfWorkExtensions.CreateUnitOfWork())
                {
                    switch (groupTyp)
                    {
                        case ReportCreationTyp.Activity:

                            // Each return below ends only the current task ID after adding a
                            // message; the remaining IDs are still processed.
                            oiTaskIds.ForEach(oiTaskID =>
                            {
                                XPOActivity activity = session.GetActivityByTaskID(oiTaskID);
                                if (activity.IsNull())
                                {
                                    messages.Add(string.Format("Der Vorgang {0} konnte nicht gefunden werden.", oiTaskID));
                                    return;
                                }
                                else
                                {
                                    // Default address from the activity record; it is overwritten
                                    // from the refreshed contact when AutoRefreshActivityContact
                                    // is on.
                                    addressText = string.Format("{0}{1}{2}{3}{4} {5}", activity.CompanyNameTotal, "\r\n", activity.MailingAddressStreet, "\r\n", activity.MailingAddressPostalCode, activity.MailingAddressCity);
                                }
                                List<Parameter> parameters = new List<Parameter>();
                                ActivityItem activityItem = activity.TryGetActivityItem(true);
                                if (activityItem.IsNotNull())
                                {
                                    // With auto-refresh the contact is re-read from the database
                                    // and its values feed the address and parameters; without it
                                    // the contact stored on the activity is used and must have a
                                    // mail address.
                                    if (Common.OIConfig.AutoRefreshActivityContact)
                                    {
                                        if (activityItem.ContactItem.IsNull())
                                        {
                                            messages.Add(string.Format("Der Vorgang {0} hat keinen Kontakt hinterlegt.", oiTaskID));
                                            return;
                                        }

                                        XPOContact contact = session.GetContactByContactID(activityItem.ContactItem.OIContactID);
                                        if (contact.IsNull())
                                        {
                                            messages.Add(string.Format("Der Kontakt {0} konnte nicht gefunden werden.", activityItem.ContactItem.OIContactID));
                                            return;
                                        }

                                        ContactItem contactItem = contact.TryGetContactItem();
                                        if (contactItem.IsNull())
                                        {
                                            messages.Add(string.Format("Der Kontakt {0} konnte nicht gefunden werden.", activityItem.ContactItem.OIContactID));
                                            return;
                                        }

                                        try
                                        {
                                            contactItem.SetCompanyNameTotal();
                                            // Any exception while rebuilding the name or address
                                            // skips this task with a message instead of sending
                                            // with a partial address.
                                            addressText = string.Format("{0}{1}{2}{3}{4} {5}", contactItem.CompanyNameTotal, "\r\n", contactItem.MailingAddress.AddressStreet, "\r\n", contactItem.MailingAddress.AddressPostalCode, contactItem.MailingAddress.AddressCity);
                                        }
                                        catch (Exception)
                                        {
                                            messages.Add(string.Format("Der Vorgangskontakt {0} hat keine Adresse hinterlegt, oder diese konnte nicht automatisch aktualisiert werden.", oiTaskID));
                                            return;
                                        }

                                        // Each configured user property becomes a report parameter
                                        // named after it, filled from the refreshed contact.
                                        UserPropertiesExtension.GetUPProps().ForEach(x => parameters.Add(new Parameter { Name = x.Name, Value = Conversions.ToString(contactItem.GetUserpropertyValueByName(x.Name)), AddIfNotInReport = true }));
                                        parameters.Add(new Parameter { Name = "CustomerID", Value = contactItem.CustomerID, AddIfNotInReport = true });
                                    }
                                    else
                                    {
                                        if (activityItem.ContactItem.IsNull())
                                        {
                                            messages.Add(string.Format("Der Vorgang {0} hat keinen Kontakt hinterlegt.", oiTaskID));
                                            return;
                                        }
                                        if (activityItem.ContactItem.GetMailToStringAndCheckGKonfig().IsEmptyOrWhiteSpace())
                                        {
                                            messages.Add(string.Format("Der Vorgangskontakt {0} hat keine E-Mailadresse hinterlegt.", oiTaskID));
                                            return;
                                        }

                                        // Here user property values come from the activity item
                                        // rather than from its contact.
                                        UserPropertiesExtension.GetUPProps().ForEach(x => parameters.Add(new Parameter { Name = x.Name, Value = Conversions.ToString(activityItem.GetUserpropertyValueByName(x.Name)), AddIfNotInReport = true }));
                                        parameters.Add(new Parameter { Name = "CustomerID", Value = activityItem.ContactItem.CustomerID, AddIfNotInReport = true });
                                    }
                                }
                                else
                                {
                                    messages.Add(string.Format("Der Vorgang {0} konnte nicht gefunden werden.", oiTaskID));
                                    return;
                                }

                                // One report per task, with only that task ID attached to the
                                // mail.
                                parameterizedRunner.Invoke(string.Format("({0}) And OITaskID = '{1}'", baseFilter, oiTaskID), new[] { oiTaskID }, parameters);
                            });
                            break;

                        case ReportCreationTyp.Company:
                            // Contact IDs already covered by a company-wide report; later IDs of
                            // the same company are skipped.
                            List<string> processedContactIds = new List<string>();

                            oiContactIds.ForEach(oiContactID =>
                            {
                                List<Parameter> contactParameters = new List<Parameter>();

                                // A contact with an empty company name is not added to
                                // processedContactIds, so a repeated ID in oiContactIds yields a
                                // second report for it.
                                if (!processedContactIds.Contains(oiContactID))
                                {
                                    IEnumerable<string> actualOITaskIds = Enumerable.Empty<string>();
                                    XPOContact contact = session.GetContactByContactID(oiContactID);
                                    if (contact.IsNull())
                                    {
                                        messages.Add(string.Format("Der Kontakt {0} konnte nicht gefunden werden.", oiContactID));
                                        return;
                                    }

                                    // Default address from the contact record, replaced below by
                                    // the values of the contact item.
                                    addressText = string.Format("{0}{1}{2}{3}{4} {5}", contact.CompanyNameTotal, "\r\n", contact.MailingAddressStreet, "\r\n", contact.MailingAddressPostalCode, contact.MailingAddressCity);

                                    ContactItem contactItem = contact.TryGetContactItem();
                                    if (contactItem.IsNotNull())
                                    {
                                        try
                                        {
                                            contactItem.SetCompanyNameTotal();
                                            addressText = string.Format("{0}{1}{2}{3}{4} {5}", contactItem.CompanyNameTotal, "\r\n", contactItem.MailingAddress.AddressStreet, "\r\n", contactItem.MailingAddress.AddressPostalCode, contactItem.MailingAddress.AddressCity);
                                        }
                                        catch (Exception)
                                        {
                                            messages.Add(string.Format("Der Kontakt {0} hat keine Adresse hinterlegt, oder diese konnte nicht automatisch aktualisiert werden.", oiContactID));
                                            return;
                                        }

                                        if (contactItem.GetMailToStringAndCheckGKonfig().IsEmptyOrWhiteSpace())
                                        {
                                            messages.Add(string.Format("Der Vorgangskontakt {0} hat keine E-Mailadresse hinterlegt.", oiContactID));
                                            return;
                                        }

                                        UserPropertiesExtension.GetUPProps().ForEach(x => contactParameters.Add(new Parameter { Name = x.Name, Value = Conversions.ToString(contactItem.GetUserpropertyValueByName(x.Name)), AddIfNotInReport = true }));
                                        contactParameters.Add(new Parameter { Name = "CustomerID", Value = contactItem.CustomerID, AddIfNotInReport = true });
                                    }
                                    else
                                    {
                                        messages.Add(string.Format("Der Kontakt {0} konnte nicht gefunden werden.", oiContactID));
                                        return;
                                    }

                                    // Contacts without a company get a report of their own
                                    // appointments only; otherwise all contacts sharing the
                                    // company name are billed together in one report.
                                    if (contact.CompanyName.IsEmptyOrWhiteSpace())
                                    {
                                        // Limits the mail attachments to the selected task IDs
                                        // that belong to this contact.
                                        ICollection<XPOActivity> appointments = session.GetActivities(string.Format("OIContactID = '{0}' AND OITaskID IN ('{1}')", oiContactID, oiTaskIds.ConcatWith("','")));
                                        actualOITaskIds = appointments.Select(x => x.OITaskID, true);

                                        parameterizedRunner.Invoke(string.Format("({0}) AND OIContactID = '{1}'", baseFilter, oiContactID), actualOITaskIds.ToArray(), contactParameters);
                                    }
                                    else
                                    {
                                        // Single quotes are doubled for the criteria string, e.g.
                                        // O'Neil becomes O''Neil.
                                        ICollection<XPOContact> allContacts = session.GetContacts(string.Format("CompanyName = '{0}'", contact.CompanyName.Replace("'", "''")));
                                        IEnumerable<string> allContactNumbers = allContacts.Select(x => x.OIContactID, true);
                                        ICollection<XPOActivity> allAppointments = session.GetActivities(string.Format("OIContactID IN ('{0}') AND OITaskID IN ('{1}')", allContactNumbers.ConcatWith("','"), oiTaskIds.ConcatWith("','")));
                                        actualOITaskIds = allAppointments.Select(x => x.OITaskID, true);

                                        // One report covers every contact of the company, while
                                        // the address and parameters come from the contact that
                                        // triggered it.
                                        parameterizedRunner.Invoke(string.Format("({0}) AND OIContactID IN ('{1}')", baseFilter, allContactNumbers.ConcatWith("','")), actualOITaskIds.ToArray(), contactParameters);

                                        // Marks all company members as done, even when the run
                                        // failed, so no second report is made for that company.
                                        processedContactIds.AddRange(allContactNumbers);
                                    }
                                }
                            });
                            break;
                    }
                }
                #endregion

                try
                {
                    // die massenabrechnung
                    if (showMergedPDF && pdfFiles.Any())
                    {
                        // The summary goes to a fixed subfolder of the user's documents folder,
                        // not the random temp folder.
                        string tempDir = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "ElledexTerminauswertung");
                        Directory.CreateDirectory(tempDir);

                        // The name is built from the short date and time with dots and colons
                        // replaced by dashes, which keeps it valid as a file name.
                        string outputFile = Path.Combine(tempDir, string.Format("Terminauswertung-Zusammenfassung-{0}-{1}.pdf", DateTime.Now.ToShortDateString().Replace(".", "-"), DateTime.Now.ToShortTimeString().Replace(":", "-")));

                        if (firstInvoiceNr.IsNotEmptyOrWhiteSpace() && lastInvoiceNr.IsNotEmptyOrWhiteSpace())
                        {
                            // When numbers were recorded, the range replaces the timestamp, e.g.
                            // Terminauswertung-Zusammenfassung-R-100 bis R-105.pdf.
                            outputFile = Path.Combine(tempDir, string.Format("Terminauswertung-Zusammenfassung-{0} bis {1}.pdf", firstInvoiceNr, lastInvoiceNr));
                        }

                        // Merges the PDFs of successful groups in processing order and then opens
                        // the result with the default viewer.
                        Documents.ConvertFilesToPDFAndMerge(outputFile, pdfFiles.ToArray(), true, true);
                        Process.Start(outputFile);
                    }
                }
                catch (Exception ex)
                {
                    // A merge failure is shown with its own message but does not discard the
                    // collected messages.
                    ex.Show("Bei der Erstellung der Zusammenstellung ist ein Fehler aufgetreten!");
                }
            }
            catch (Exception ex)
            {
                ex.Show();
            }
            // Messages collected before an exception are still returned, since all errors above
            // are only displayed.
            return messages.ToArray();
        }

        public bool SendReportAndAddToActivities(string[] oitaskids, string subjectPräfix = null, string bodyToAdd = "anbei erhalten Sie die gewünschte(n) Auswertung(en).", string[] attachments = null, bool showEMail = false)
        {
            try
            {
                // Without the time module flag no mail is created and the call reports failure.
                if (!Common.ModulElledexTime)
                    return false;

                if (!oitaskids.Any())
                    return false;

                bool bSendOk = true;
                // The first task ID resolves the activity that creates the mail; the other IDs are
                // passed along for linking.
                ActivityItem item = oitaskids.First().TryGetActivityItemFromOITaskID();
                // Every occurrence of the first ID is removed from the extra IDs, so duplicates of
                // it are not passed twice.
                if (item.IsNull() || !item.CreateMailWithOutIndexDialog(subjectPräfix, bodyToAdd, attachments, oitaskids.ToList().Where(x => x != oitaskids.First()).ToArray(), showEMail))
                {
                    bSendOk = false;
                }
                return bSendOk;
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
