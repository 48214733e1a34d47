/*
 * Builds a transfer request that describes moving one file onto the API drive, saves it as an XML
 * file in the API transfer folder and, unless createvars is set, waits for the API's answer and
 * turns it into a MoveToAPIResult. Values are gathered by reflection from the filename options,
 * the activity, its entry and a contact into the ItemProprties of the shared static currTransData,
 * which each call replaces. The gathering order matters, because later steps overwrite or reset
 * earlier values. Nearly every step sits in its own try block, so a failing property is simply
 * left out and the request is still written. Any exception from the core steps ends in the outer
 * handler, which fills Errormsg and shows or only saves the error depending on doNotShowErrors.
 */
using System;
using System.Linq;
using System.Threading.Tasks;
using Elledex.Core.Items;
using Elledex.Transfer;
using PGK.Extensions;
using System.Windows.Forms;
using System.Text.RegularExpressions;
using Path = System.IO.Path;

namespace Elledex.Core
{
    public static partial class APIOI{
        /// <summary>Moves a file that belongs to no activity onto the API drive.</summary>
        public static MoveToAPIResult MoveToAPI(string source, string destination) => MoveToAPI(null, null, source, destination);

        /// <summary>
        /// Passing createvars writes a fixed API.xml, sets date values to DateTime.MinValue and
        /// skips the wait for a response. overrideFile switches the file prefix from "API" to
        /// "APIOverwrite", and a positive maxCountOverRide replaces the default wait count handed
        /// to CheckResponseAPI.
        /// </summary>
        public static MoveToAPIResult MoveToAPI(ActivityItem activityitem, Documents.FileNameOptions options, string sourceFileName, string destFileName, ContactItem contact = null, bool openDocument = false, bool createvars = false, ActivityEntry entry = null, bool doNotShowErrors = false, int maxCountOverRide = 0, bool overrideFile = false)
        {
 
                // ret is what every path returns except an OK or warning answer. That covers
                // inactive modes, createvars, a false result from CheckResponseAPI and any caught
                // exception.
                MoveToAPIResult ret = new MoveToAPIResult();

                // With none of the three file modes active, nothing is written and the still-empty
                // ret comes back.
                if (!FileModeIsActive && !FileUploadModeIsActive && !FileModeBackupIsActive) return ret;

                CheckIfAPIIsRunning();

                try
                {
                    // The same prefix and timestamp name both the request file and its response
                    // folder. That shared name is what links an answer to this request.
                    string tp = overrideFile ? "APIOverwrite" : "API";
                    // The timestamp reaches milliseconds, in the pattern day.month.year, then
                    // hour_minute_second_millisecond. Underscores stand in for colons, which are
                    // not allowed in file names.
                    string filenname = DateTime.Now.ToString("dd.MM.yyyy H_mm_ss_fff");
                   currTransData = new TransDataTask
                    {
                        OptionFilePath =
                            Path.Combine(TransFolderPathAPI, 

                                String.Format("{0}-{1}.xml", tp, filenname)),
                        OptionResponseFolderPath = Path.Combine(TransFolderPathAPIResponse, String.Format("{0}-{1}", tp, filenname))
                    };
                    if (createvars)
                    {
                        // Only the request path becomes the fixed API.xml. The timestamped
                        // response folder path stays set but is never read, because the response
                        // check below is skipped when createvars is true.
                        currTransData.OptionFilePath = Path.Combine(TransFolderPathAPI, "API.xml");
                    }

                    #region Add properties

                    try
                    {
                        //FileNameOptions
                        if (options.IsNull()) options = new Documents.FileNameOptions();
                        // Only options properties whose names contain "Index" or "DocumentSubject"
                        // are copied. ContainsAny matches substrings, so Index1 to Index6 all
                        // qualify. A null options object has already been replaced by a default
                        // instance above.
                        var psoptions = options.GetType().GetProperties();
                        for (int i = 0, loopTo = psoptions.Length - 1; i <= loopTo; i++)
                        {
                            var pino = psoptions[i];
                            try
                            {
                                if (!IgnoreProperty(pino.Name) && pino.Name.ContainsAny(new[] { "Index", "DocumentSubject" })
                                )
                                {
                                    var val = options.GetPropertyValue(pino.Name);
                                    try
                                    {
                                        // An empty option falls back to the activity's value. For
                                        // example, an empty options.Index3 takes
                                        // activityitem.Index.Index3, and an empty DocumentSubject
                                        // takes entry.Subject. With no activity or entry, the
                                        // value stays null.
                                        if (val == null || val.ToString().IsEmptyOrWhiteSpace())
                                        {
                                            if (pino.Name.Contains("Index"))
                                                val = activityitem?.Index.GetPropertyValue(pino.Name);
                                            else if (pino.Name.Contains("DocumentSubject"))
                                                val = entry?.Subject;
                                        }
                                    }
                                    catch (Exception ex)
                                    {
                                        ex.SaveIfDebugmodus();
                                    }

                                    // The key is added even when val is still null. This lets the
                                    // later path-derived loop find FileNameOptions.IndexN and
                                    // overwrite it in place.
                                    currTransData.ItemProprties.Add(String.Format("FileNameOptions.{0}", pino.Name), val);
                                }
                            }
                            catch (Exception ex)
                            {
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                    }

                    if (activityitem.IsNotNull())
                    {
                        try
                        {
                            var ps = activityitem.GetType().GetProperties();
                            for (int i = 0, loopTo1 = ps.Length - 1; i <= loopTo1; i++)
                            {
                                var pi = ps[i];
                                try
                                {
                                    // The exclusions are substring matches, so any activity
                                    // property whose name merely contains "Status" is left out as
                                    // well.
                                    if (!IgnoreProperty(pi.Name) && !pi.Name.ContainsAny(new[] { "Status", "OldHistory", "VerteilerExternString", "VerteilerInternString" })
                                    )
                                        currTransData.ItemProprties.Add(String.Format("ActivityItem.{0}", pi.Name), activityitem.GetPropertyValue(pi.Name));
                                }
                                catch (Exception ex)
                                {
                                }
                            }
                        }
                        catch (Exception ex)
                        {
                        }

                        #region "Add userproperties"

                        try
                        {
                            if (activityitem.UserProperties.IsNotNull())
                            {
                                foreach (var up in activityitem.UserProperties)
                                {
                                    try
                                    {
                                        // 9: dtAbsoluteDate, 16: dtAbsoluteDateTime
                                        if (createvars && up.Value == null && (up.Type == 9 || up.Type == 16))
                                        {
                                            up.Value = DateTime.MinValue;
                                        }

                                        currTransData.ItemProprties.Add(String.Format("ActivityItemUP.{0}", up.Name), up.Value);
                                    }
                                    catch (Exception ex)
                                    {
                                    }
                                }
                            }
                        }
                        catch (Exception ex)
                        {
                        }

                        #endregion

                        try
                        {
                            // The six index values are added one by one in a single try. If Index
                            // is null, none are added. If one Add fails, the ones after it are
                            // skipped.
                            currTransData.ItemProprties.Add("ActivityItem.Index1", activityitem.Index.Index1);
                            currTransData.ItemProprties.Add("ActivityItem.Index2", activityitem.Index.Index2);
                            currTransData.ItemProprties.Add("ActivityItem.Index3", activityitem.Index.Index3);
                            currTransData.ItemProprties.Add("ActivityItem.Index4", activityitem.Index.Index4);
                            currTransData.ItemProprties.Add("ActivityItem.Index5", activityitem.Index.Index5);
                            currTransData.ItemProprties.Add("ActivityItem.Index6", activityitem.Index.Index6);
                        }
                        catch (Exception ex)
                        {
                        }

                    }

                    if (entry.IsNotNull())
                    {
                        try
                        {
                            var ps = entry.GetType().GetProperties();
                            for (int i = 0, loopTo2 = ps.Length - 1; i <= loopTo2; i++)
                            {
                                var pi = ps[i];
                                try
                                {
                                    // The "Type" substring is checked first, so every entry
                                    // property whose name contains it is sent as a string via
                                    // ToString. SimpleText is not a key: it goes to TaskEntryText,
                                    // which is why the final branch excludes names containing
                                    // "Text".
                                    if (pi.Name.ContainsAny(new[] { "Type", "MailingType", "Direction" }
                                        ))
                                        currTransData.ItemProprties.Add(String.Format("ActivityEntry.{0}", pi.Name), entry.GetPropertyValue(pi.Name)?.ToString());
                                    else if (pi.Name == "SimpleText")
                                        currTransData.TaskEntryText = entry.SimpleText;
                                    else if (pi.Name == "Mail")
                                    {
                                        // Mail is expanded into ActivityEntryMail.* keys, minus
                                        // the listed names. If entry.Mail is null, the exception
                                        // is caught per property and no mail keys are added.
                                        var mailProperties = entry.Mail.GetType().GetProperties();
                                        for (int j = 0, loopTo3 = mailProperties.Length - 1; j <= loopTo3; j++)
                                        {
                                            var mailProperty = mailProperties[j];
                                            if (!IgnoreProperty(mailProperty.Name) && !mailProperty.Name.ContainsAny(new[] { "Mail", "Body", "Index1", "LetterTitle", "OITaskID", "Path", "Subject" }
                                                ))
                                                currTransData.ItemProprties.Add(String.Format("ActivityEntryMail.{0}", mailProperty.Name), entry.Mail.GetPropertyValue(mailProperty.Name));
                                        }
                                    }
                                    else if (!IgnoreProperty(pi.Name) && !pi.Name.ContainsAny(new[] { "Text", "OIContactID" }
                                        ))
                                        currTransData.ItemProprties.Add(String.Format("ActivityEntry.{0}", pi.Name), entry.GetPropertyValue(pi.Name));
                                }
                                catch (Exception ex)
                                {
                                }
                            }
                        }
                        catch (Exception ex)
                        {
                        }
                    }

                    // With no contact passed in, the activity's own ContactItem is used, so an
                    // activity still sends its contact's data.
                    if (contact.IsNull() && activityitem?.ContactItem.IsNotNull() == true)
                        contact = activityitem.ContactItem;

                    if (contact.IsNotNull())
                    {
                        try
                        {
                            var ps = contact.GetType().GetProperties();
                            for (int i = 0, loopTo4 = ps.Length - 1; i <= loopTo4; i++)
                            {
                                var pi = ps[i];
                                try
                                {
                                    // "Address" is also a substring match, so every contact
                                    // property containing it is skipped. The address comes instead
                                    // from the eight AdrFields values added after the loop.
                                    if (!IgnoreProperty(pi.Name) && !pi.Name.ContainsAny(new[] { "AppointmentInfo", "AttachmentsList", "ContactTelephonePhoneNumbers", 
                                        "Address", "DoNotRefreshFromImport", "TemplateEmailDomain", "AdrHistorie" }
                                        ))
                                        currTransData.ItemProprties.Add(string.Format("Contact.{0}", pi.Name), 
                                            contact.GetPropertyValue(pi.Name));
                                }
                                catch (Exception ex)
                                {
                                }
                            }

                            // These run after the loop inside the same try. A null AdrFields skips
                            // all eight but keeps the properties already added.
                            currTransData.ItemProprties.Add("Contact.AdrField1", contact.AdrFields.AdrField1);
                            currTransData.ItemProprties.Add("Contact.AdrField2", contact.AdrFields.AdrField2);
                            currTransData.ItemProprties.Add("Contact.AdrField3", contact.AdrFields.AdrField3);
                            currTransData.ItemProprties.Add("Contact.AdrField4", contact.AdrFields.AdrField4);
                            currTransData.ItemProprties.Add("Contact.AdrField5", contact.AdrFields.AdrField5);
                            currTransData.ItemProprties.Add("Contact.AdrField6", contact.AdrFields.AdrField6);
                            currTransData.ItemProprties.Add("Contact.AdrField7", contact.AdrFields.AdrField7);
                            currTransData.ItemProprties.Add("Contact.AdrField8", contact.AdrFields.AdrField8);

                        }
                        catch (Exception ex)
                        {
                        }


                        #region "Add userproperties"

                        try
                        {
                            if (contact.UserProperties?.IsNotEmpty() == true
                            )
                            {
                                foreach (var up in contact.UserProperties)
                                {
                                    try
                                    {
                                        // 9: dtAbsoluteDate, 16: dtAbsoluteDateTime
                                        if (createvars && up.Value == null && (up.Type == 9 || up.Type == 16)
                                            )
                                            up.Value = DateTime.MinValue;

                                        // The same createvars rule as for activity user properties
                                        // applies: an empty type 9 or 16 value is sent as
                                        // DateTime.MinValue.
                                        currTransData.ItemProprties.Add(string.Format("ContactUP.{0}", up.Name), up.Value);
                                    }
                                    catch (Exception ex)
                                    {
                                    }
                                }
                            }
                        }
                        catch (Exception ex)
                        {
                        }

                        #endregion


                    }

                    if (createvars)
                    {
                        foreach (var p in currTransData.ItemProprties)
                        {
                            // With createvars, every collected key whose lowercased name contains
                            // "time" or "date" is forced to DateTime.MinValue. For example,
                            // ActivityItem.CreateDate becomes MinValue whatever it held.
                            // User-property keys are exempt because they were handled by type
                            // above. The fixed keys added next come after this reset and are never
                            // touched by it.
                            if ((p.Name.ToLower().ContainsAny(new[] { "time", "date" })) && !p.Name.StartsWith("ContactUP.") && !p.Name.StartsWith("ActivityItemUP."))
                            {
                                try
                                {
                                    p.Value = DateTime.MinValue;
                                }
                                catch (Exception ex)
                                {
                                }
                            }
                        }
                    }

                    #endregion

                    // These four keys are always sent. ForeignID is null when there is no
                    // activity.
                    currTransData.ItemProprties.Add("ForeignID", activityitem?.ForeignID);
                    currTransData.ItemProprties.Add("OpenDocument", openDocument);
                    currTransData.ItemProprties.Add("SourceFilename", sourceFileName);
                    currTransData.ItemProprties.Add("DestFilename", destFileName);

                    try
                    {
                        // Index values read from the file path win over the options and the
                        // activity. For each i from 1 to 6, a non-empty value taken from
                        // destFileName is written to FileNameOptions.Index{i}, or from
                        // sourceFileName when destFileName is blank. The key is updated if present
                        // and added otherwise. One exception stops the remaining indexes.
                        int i = 1;
                        do
                        {
                            ItemProperty ip = currTransData.ItemProprties[$"FileNameOptions.Index{i}"];

                            if (Common.GetIndexValueFromFilePath(destFileName.IfEmptyOrWhiteSpace(sourceFileName), i).IsNotEmptyOrWhiteSpace())
                            {
                                if (ip.IsNull())
                                {
                                    currTransData.ItemProprties.Add($"FileNameOptions.Index{i}", Common.GetIndexValueFromFilePath(destFileName.IfEmptyOrWhiteSpace(sourceFileName), i));
                                }
                                else
                                {
                                    currTransData.ItemProprties[$"FileNameOptions.Index{i}"].Value = Common.GetIndexValueFromFilePath(destFileName.IfEmptyOrWhiteSpace(sourceFileName), i);

                                }
                            }

                            i += 1;
                        }
                        while (i <= 6);
                    }
                    catch (Exception ex)
                    {
                    }

                    if (ApiType == ApiKind.windream)
                    {
                        try
                        {
                            // The Index6 name is taken from the options first and from the
                            // activity's own Index6 only when the options leave it blank. That
                            // name selects the Index6 entry whose Description is parsed below.
                            string index6Name = default;

                            try
                            {
                                index6Name = options?.Index6;
                            }
                            catch (Exception ex)
                            {
                            }

                            try
                            {
                                if (index6Name.IsEmptyOrWhiteSpace())
                                    index6Name = activityitem?.Index.Index6;
                            }
                            catch (Exception ex)
                            {
                            }

                            // If no Index6 entry has this name, FirstOrDefault yields null. The
                            // Description access then throws, and neither DocumentTyp nor
                            // FolderTyp is added.
                            string index6Description = Common.MDB.Index6.Where(x => x.Indexname == index6Name).FirstOrDefault().Description;
                            // The group captures everything after "DocumentTyp:" up to the next
                            // line feed. A description line "DocumentTyp:Invoice" therefore yields
                            // DocumentTyp = Invoice, and FolderTyp is read the same way.
                            var regex = new Regex("DocumentTyp:(?'DocTyp'[^\\n]+)");
                            var m = regex.Match(index6Description);
                            if (m.Success)
                            {
                                currTransData.ItemProprties.Add("DocumentTyp", m.Groups["DocTyp"].Value);
                            }

                            var folderTypRegex = new Regex(@"FolderTyp:(?'FolderTyp'[^\n]+)");
                            var folderTypMatch = folderTypRegex.Match(index6Description);
                            if (folderTypMatch.Success)
                            {
                                currTransData.ItemProprties.Add("FolderTyp", folderTypMatch.Groups["FolderTyp"].Value);
                            }




                        }
                        catch (Exception ex)
                        {
                        }
                    }

                    try
                    {
                        // On a failed save, the caller is blocked for a single retry three seconds
                        // later. If the retry also fails, Wait throws an AggregateException, which
                        // goes to the outer handler as an ordinary error.
                        currTransData.Save();
                    }
                    catch (Exception ex)
                    {
                        // Aus welchen Grund kann ich genau nicht nachvollziehen aber Methode TaskData.Save(OptionFilePath) löst manchmal Fehler aus
                        // wenn arbeitet man direkt mit dem File ohne Backup auf gleichem Netzwerk ist alles OK.
                        // Daher ist bei der Fehlerauslösung nach Pausse von 3 Sek (hilfweise) ein zweiter Versuch eingefügt.
                        Task.Factory.StartNewDelayed(3000, () =>
                        {
                            currTransData.Save();
                        }).Wait();
                    }

                    #region "Check response from API"

                    if (createvars == false)
                    {

                        // The default wait count is 60, or 240 for eAkte, and debug mode doubles
                        // both to 120 and 480. A positive maxCountOverRide replaces whichever
                        // applies.
                        int maxcount = Common.DebugModus == false ? (ApiType != ApiKind.eAkte ? 60 : 240) : ApiType != ApiKind.eAkte ? 120 : 480;
                        if (maxCountOverRide > 0)
                            maxcount = maxCountOverRide;

                        // When rslt is false, nothing is thrown and control falls through to
                        // return ret without an error message.
                        var (rslt, m) = CheckResponseAPI(currTransData.OptionResponseFolderPath, maxcount, "");
                        if (rslt)
                        {
                            // A valid answer has at least two lines: a status line and the
                            // document path. Anything shorter is treated as a version mismatch and
                            // goes to the outer handler.
                            if (m.IsNull() || m.Count() < 2)
                            {
                                throw new Exception("Unerwartete Eingabe seitens API. Bitte prüfen Sie Ihre Versionen.");
                            }
                            else
                            {
                                if (m[0].StartsWith(PräfixMsgOK) || m[0].StartsWith(PräfixMsgWarning))
                                {
                                    string DocumentPath = destFileName;
                                    string ForeignID = string.Empty;
                                    try
                                    {
                                        DocumentPath = m[1];
                                    }
                                    catch (Exception ex)
                                    {
                                    }
                                    try
                                    {
                                        ForeignID = m[2];
                                    }
                                    catch (Exception ex)
                                    {
                                    }

                                    // A warning still counts as success. The text after the prefix
                                    // is logged and shown in a warning box, and only when that
                                    // text is non-empty. An OK line with extra text after the
                                    // prefix shows that text in a plain box.
                                    if (m[0].StartsWith(PräfixMsgWarning))
                                    {
                                        var msg = m[0].Substring(PräfixMsgWarning.Length).Trim();
                                        if (msg.IsNotEmptyOrWhiteSpace())
                                        {
                                            new Exception(msg).Save();
                                            msg.ShowMsgBox(MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                        }

                                    }
                                    else if (m[0] != PräfixMsgOK)
                                    {
                                        (m[0].Substring(PräfixMsgOK.Length).Trim()).ShowMsgBox();
                                    }

                                    // This is the only place Succsess is set to true, and it
                                    // returns straight away, past the final return ret.
                                    return new MoveToAPIResult()
                                    {
                                        Succsess = true,
                                        DocumentPath = DocumentPath,
                                        ForeignID = ForeignID
                                    };

                                }
                                else
                                {
                                    // Any other status joins all lines with CRLF. A leading
                                    // error-file prefix is cut off, and the rest becomes the
                                    // message the outer handler stores in Errormsg.
                                    string msg = m.ConcatWith("\r\n");

                                    if (msg.StartsWith(PräfixMsgErrorFile))
                                    {
                                        msg = msg.Substring(PräfixMsgErrorFile.Length);
                                    }

                                    throw new Exception(msg);

                                }
                            }
                        }
                    }

                    #endregion
                }
                catch (Exception ex)
                {
                    // A timeout is only saved, after an optional generic message box, and Errormsg
                    // is not filled in this branch. A caller therefore sees an unsuccessful result
                    // with no message.
                    if (ex.Message == Timeoutmsg)
                    {
                        if (doNotShowErrors == false)
                        {
                            $"Es ist ein Fehler beim Anlegen des Dokumentes aufgetreten!{"\r\n"}{"\r\n"}Bitte wenden Sie sich an Ihren Administrator.".ShowMsgBox();
                        }

                        // Soll auf keinen Fall angezeigt werden, nur gespeichert
                        ex.Save();
                    }
                    else
                    {
                        // Alle anderen Fehler solln gespeichert und (bei false) angezeigt werden.
                        if (doNotShowErrors == true)
                        {
                            // Every other error always fills Errormsg. doNotShowErrors only
                            // chooses between saving it silently and showing it.
                            ret.Errormsg = ex.Message;
                            ex.Save();
                        }
                        else
                        {
                            ret.Errormsg = ex.Message;
                            ex.Show();
                        }
                    }
                }

                // A caller can tell an OK or warning answer from every other outcome only by
                // Succsess, which stays false on this path.
                return ret;
            
        }
        }
}
