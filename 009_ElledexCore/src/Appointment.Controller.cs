/*
 * Keeps two kinds of data up to date. The first is a bracketed personal short sign at the front of
 * an RDOMail item's subject. The second is a running invoice or delivery-note number, stored as
 * text in a per-type file under the configured documents root. UpdateSubjectShortSign removes any
 * existing prefix and writes the short sign of the user looked up in the master data.
 * GetNextInvoiceID reads the counter file and increments its trailing number. Only when asked, it
 * passes the result to SetInvoiceID, which overwrites that file.
 */
using System;
using System.IO;
using System.Text.RegularExpressions;
using Microsoft.VisualBasic.CompilerServices;
using Redemption;
using MDBCore = Elledex.Core.Items.MasterData;

namespace Elledex.Core
{
    public partial class AppointmentController
    {
        /// <summary>
        /// Greedy, so EndZahl captures the last run of digits that follows a non-digit. For
        /// example, "RE-0041" gives "0041". Text made only of digits does not match.
        /// </summary>
        const string RegexRechnungsNummer = @".*[^\d](?'EndZahl'\d+)";
        /// <summary>
        /// Matches a word in brackets at the very start, such as "[AB]". A bracket holding non-word
        /// characters, such as "[A-B]", does not match and stays in the subject.
        /// </summary>
        const string RegexUserShortSignInSubject = @"^\[(?'shortSign'\w+)\]";

        #region Subject
        /// <summary>Die Methode setzt für eine Behandlung im Subject den User (persönliches Kurzzeichen)</summary>
        /// <param name="rdoItem">Die aktuelle Behandlung</param>
        /// <param name="newUserNameFromMDB">Der Nutzer, der gesetzt werden soll</param>
        public static void UpdateSubjectShortSign(RDOMail rdoItem, string newUserNameFromMDB)
        {
            try
            {
                // A null result or a user flagged IsNotInMDB makes the method drop the prefix
                // instead of replacing it.
                MDBCore.User user = Common.MDB.GetUserFromName(newUserNameFromMDB);
                if (rdoItem.IsNotNull())
                {
                    string appointmentSubject = rdoItem.Subject;
                    // Only a subject starting with "[" is stripped. The colon after the bracket is
                    // cut separately, so "[AB]: Massage" becomes "Massage".
                    if (rdoItem.Subject.StartsWith("["))
                    {
                        appointmentSubject = Regex.Replace(rdoItem.Subject, RegexUserShortSignInSubject, "").Trim();
                        if (appointmentSubject.StartsWith(":"))
                        {
                            appointmentSubject = appointmentSubject.Substring(1).Trim();
                        }
                    }

                    // Example: a user with ShortSign "CD" turns "[AB]: Massage" into "[CD]:
                    // Massage". Without a valid user, the result is "Massage".
                    if (user?.IsNotInMDB == false)
                        rdoItem.Subject = $"[{user.ShortSign}]: {appointmentSubject}";
                    else
                        rdoItem.Subject = appointmentSubject;
                }
            }
            catch (Exception ex)
            {
                throw;
            }
        }
        #endregion

        #region InvoiceID

        /// <summary>Die Methode liefert Die nächste Rechnungs-/Lieferscheinnummer.</summary>
        /// <param name="typ">Rechnungs- oder Lieferschein-Nr.</param>
        /// <param name="saveInvoceNr">Die Rechnungsnummer sofort speichern.</param>
        /// <returns>Die nächste Rechnungsnummer</returns>
        public static string GetNextInvoiceID(ReportGenerator.SpecialAppointmentTyp typ = ReportGenerator.SpecialAppointmentTyp.Rechnung, bool saveInvoceNr = false)
        {
            try
            {
                int value = 0;
                // SetInvoiceID builds the same file name, so both methods must keep this pattern
                // in step.
                string fo = $"{StringExtensions.EnsureEndsWith(typ.ToString(), "s")}NR.txt";
                string filename = System.IO.Path.Combine(Common.OIConfig.Documents.RootPath, fo);
                try
                {
                    // If the root directory is unreachable, the method returns "0" and leaves the
                    // file untouched.
                    if (!System.IO.Directory.Exists(Common.OIConfig.Documents.RootPath))
                    {
                        ControlExtension.ShowMsgBox(StringExtensions.FormatWith("Die automatische Rechnungsnummer konnte nicht erzeugt werden. Überprüfen Sie die ggf. die Verbindung zum Netzlaufwerk '{0}'", Common.OIConfig.Documents.RootPath));
                        return value.ToString();
                    }

                    if (System.IO.File.Exists(filename))
                    {
                        string rsText = System.IO.File.ReadAllText(filename);
                        var match = new Regex(RegexRechnungsNummer).Match(rsText);
                        // The pattern is not anchored, and "." stops at a line break. Comparing
                        // the match with the whole text therefore accepts only a prefix followed
                        // by trailing digits. A trailing newline or a purely numeric text falls
                        // through to the plain-number parse below.
                        if (match.Success && string.CompareOrdinal(match.Value, rsText) == 0)
                        {
                            value = Conversions.ToInteger(match.Groups["EndZahl"].Value);
                            // An overflow here is caught by the general handler further down and
                            // ends as "0".
                            value = checked(value + 1);
                            // Keeps the text before the number and replaces as many trailing
                            // characters as the new number has digits. For example, "RE-0041"
                            // becomes 42 and then "RE-0042". This path writes the file only when
                            // saveInvoceNr is set.
                            string nextId = $"{rsText.Substring(0, rsText.Length - value.ToString().Length)}{value}";
                            if (saveInvoceNr)
                            {
                                SetInvoiceID(nextId, typ);
                            }
                            return nextId;
                        }

                        try
                        {
                            // If the text is neither a prefixed nor a plain number, value becomes -1,
                            // nothing is saved and the result is "0".
                            value = Conversions.ToInteger(rsText);
                        }
                        catch (Exception ex)
                        {
                            // SetProjectError and ClearProjectError set and then reset the Visual
                            // Basic runtime's Err state around the swallowed exception.
                            ProjectData.SetProjectError(ex);
                            value = -1;
                            ProjectData.ClearProjectError();
                        }
                    }
                }
                catch (System.IO.IOException ex)
                {
                    // Only I/O failures show a message; other failures are silent. Both set value
                    // to -1, so the final increment gives "0".
                    ProjectData.SetProjectError(ex);
                    ex.Show($"Die automatische Rechungsnummer konnte nicht automatisch generiert werden.{"\r\n"}{"\r\n"}Bitte überprüfen Sie Ihre Netzwerkverbindung un versuchen es erneut.");
                    value = -1;
                    ProjectData.ClearProjectError();
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    value = -1;
                    ProjectData.ClearProjectError();
                }

                // Worked cases: a missing file leaves value at 0 and gives "1", and a file holding
                // "41" gives "42". A positive value is saved only when saveInvoceNr is set, so a
                // failed read never overwrites the counter.
                value = checked(value + 1);
                if (value > 0 && saveInvoceNr)
                {
                    SetInvoiceID(Conversions.ToString(value), typ);
                }

                return value.ToString();
            }
            catch (Exception ex)
            {
                throw;
            }
        }

        /// <summary>Schreibt die übergebene Rechnungs-Nr. als LaufNr in die Datei "&lt;Typ&gt;sNR.txt" im Dokumentenverzeichnis</summary>
        /// <param name="IDString">Die neue Rechnungsnr. als aktuelle Lauf-Nr.</param>
        /// <param name="typ">Rechnungs- oder Lieferschein-Nr.</param>
        public static void SetInvoiceID(string IDString, ReportGenerator.SpecialAppointmentTyp typ = ReportGenerator.SpecialAppointmentTyp.Rechnung)
        {
            try
            {
                try
                {
                    string fo = $"{StringExtensions.EnsureEndsWith(typ.ToString(), "s")}NR.txt";
                    string filename = System.IO.Path.Combine(Common.OIConfig.Documents.RootPath, fo);

                    if (!System.IO.Directory.Exists(Common.OIConfig.Documents.RootPath))
                    {
                        ControlExtension.ShowMsgBox(StringExtensions.FormatWith("Die automatische Rechnungsnummer konnte nicht erzeugt werden. Überprüfen Sie die ggf. die Verbindung zum Netzlaufwerk '{0}'", Common.OIConfig.Documents.RootPath));
                        return;
                    }

                    // The whole file content is replaced with IDString, which GetNextInvoiceID
                    // later reads back as the current number.
                    System.IO.File.WriteAllText(filename, IDString);
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    // Write failures go to ex.Save and are not passed on, so a caller cannot tell
                    // whether the number was stored.
                    ex.Save("");
                    ProjectData.ClearProjectError();
                }
            }
            catch (Exception ex)
            {
                throw;
            }
        }
        #endregion
    }
}
