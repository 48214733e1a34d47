/*
 * Builds a contact's address text and letter salutation for German-language correspondence.
 * GetCompanyNameTotal and SetLetterTitle each first try an expression from Common.OIConfig. They
 * pass it through CheckLetterTitleFrauFirst and TryResolveExpressions, then clean up the text. If
 * curly braces survive resolution, they show an error and call themselves once more in a mode that
 * uses built-in rules instead. GetLetterTitles resolves every salutation in the master data the
 * same way to offer a list of choices.
 */
using System;
using System.ComponentModel;
using System.Diagnostics.Contracts;
using System.Linq;
using Microsoft.VisualBasic;
using Elledex.Core.Items;
using PGK.Extensions;

namespace Elledex.Core
{
    public static partial class ContactExtensions
    {
        /// <summary>
        /// Returns the address-block text: a company with department and office location, or a
        /// salutation word, each followed by the person's name on its own line. With
        /// ignoreExpressions set, the configured expressions are skipped and only the built-in
        /// rules apply.
        /// </summary>
        public static string GetCompanyNameTotal(this ContactItem obj, bool ignoreExpressions = false)
        {
            try
            {
                string info = "";
                // Stays empty when ignoreExpressions is true, which forces the built-in branch
                // below.
                string expression = "";
                //Prüfen, ob CompanyNameTotalExpression angegeben ist
                if (!ignoreExpressions)
                {
                    // A home address or a blank company name selects the home expression, so a
                    // contact without a company never gets company formatting.
                    if (obj.SelectedMailingAddress == ContactItem.MailingAddressSelection.Home || obj.CompanyName.IsEmptyOrWhiteSpace())
                    {
                        expression = Common.OIConfig.CompanyNameTotalExpressionHome;
                    }
                    else
                    {
                        expression = Common.OIConfig.CompanyNameTotalExpressionCompany;
                    }
                }

                if (expression.IsEmptyOrWhiteSpace())  //nein hat die Standardabfolge
                {
                    // Any exception in the built-in rules is swallowed, and the method returns
                    // whatever info holds at that point.
                    try
                    {
                        // prüft, ob Private oder Geschäftliche Adresse angezeigt werden soll
                        if (obj.SelectedMailingAddress == ContactItem.MailingAddressSelection.Home | Microsoft.VisualBasic.Strings.Trim(obj.CompanyName).IsEmpty())
                        {
                            // hier wird der Firmenname und das Titel-Attribut in das Feld Company gesetzt
                            if (obj.Title.IfEmpty("").ToLower().EndsWith("herr") & string.IsNullOrEmpty(obj.TitleAcademic))
                            {
                                // Turns "Herr" into the address form "Herrn", but only when there
                                // is no academic title.
                                info = $"{obj.Title}n";
                            }
                            else if (obj.TitleAcademic.IsNotEmpty() & obj.Title.IsNotEmpty())
                            {
                                // Removes the academic title if the Title field repeats it. For
                                // example, Title "Herr Dr." with TitleAcademic "Dr." gives "Herr"
                                // and then "Herrn".
                                string strTitle = Microsoft.VisualBasic.Strings.Trim(obj.Title.Replace(obj.TitleAcademic, ""));
                                if (strTitle.ToLower().EndsWith("herr"))
                                {
                                    strTitle += "n";
                                }
                                if (strTitle == "Familie")
                                {
                                    // Returning here skips the name-appending block below. The
                                    // name follows on the next line, after a leading space.
                                    return $"{strTitle}{"\r\n"} {Microsoft.VisualBasic.Strings.Trim($"{obj.FirstName} {obj.LastName}")}";

                                }
                                else
                                {
                                    // For example, this gives "Herrn\r\nDr. Max Mustermann".
                                    return $"{strTitle}{"\r\n"}{obj.TitleAcademic} {Microsoft.VisualBasic.Strings.Trim($"{obj.FirstName} {obj.LastName}")}";
                                }
                            }
                            else
                            {
                                if (obj.Title.IsNotEmpty())
                                {
                                    info = $"{obj.Title}";
                                }
                            }
                        }
                        else
                        {
                            // Business address: department and office location are each added on a
                            // new line, and only if a company name is present.
                            info = $"{obj.CompanyName}";
                            if (info.IsNotEmpty() && obj.Department.IsNotEmpty())
                            {
                                info += $"{"\r\n"}{obj.Department}";
                            }
                            if (info.IsNotEmpty() && obj.OfficeLocation.IsNotEmpty())
                            {
                                info += $"{"\r\n"}{obj.OfficeLocation}";
                            }
                        }

                        // hier wird der Name (z.B. Herr Dipl.-Ing. Max Mustermann) ergänzt.
                        if (obj.LastName.IsNotEmpty())
                        {
                            string strPerson = "";
                            // The title goes in front of the person only for a business address
                            // with a company. In the home case the title already forms the first
                            // line of info.
                            if (Microsoft.VisualBasic.Strings.Trim(obj.CompanyName).IsNotEmpty() && obj.SelectedMailingAddress != ContactItem.MailingAddressSelection.Home && obj.Title.IsNotEmpty())   //wenn Geschäftsadresse, dann gibt's Firma, daher Person nachschieben.
                            {

                                if (obj.Title.IfEmpty("").ToLower().EndsWith("herr"))
                                {
                                    if (obj.TitleAcademic.IsEmptyOrWhiteSpace())
                                    {
                                        strPerson += $"{obj.Title}n";
                                    }
                                    else
                                    {
                                        // For example, Title "Herr" and TitleAcademic "Dr." give
                                        // "Herrn Dr.".
                                        strPerson += Microsoft.VisualBasic.Strings.Trim($"{obj.Title}n {obj.TitleAcademic}");
                                    }
                                }
                                else if (obj.Title != "")
                                {
                                    if (string.IsNullOrEmpty(obj.TitleAcademic))
                                    {
                                        strPerson += $"{obj.Title}".Trim();
                                    }
                                    else
                                    {
                                        // Same stripping as in the home case, except that
                                        // "Familie" drops the academic title entirely.
                                        string strTitle = Microsoft.VisualBasic.Strings.Trim(obj.Title.Replace(obj.TitleAcademic, ""));
                                        if (strTitle == "Familie")
                                        {
                                            strPerson += Microsoft.VisualBasic.Strings.Trim($"{strTitle}");
                                        }
                                        else
                                        {
                                            strPerson += Microsoft.VisualBasic.Strings.Trim($"{strTitle} {obj.TitleAcademic}");
                                        }
                                    }
                                }
                            }
                            // The nested Trim calls remove extra spaces when parts are empty. For
                            // example, an empty prefix and an empty first name leave only the last
                            // name.
                            strPerson = Microsoft.VisualBasic.Strings.Trim($"{strPerson} {Microsoft.VisualBasic.Strings.Trim($"{obj.FirstName} {obj.LastName}")}");
                            // The person forms the whole text if nothing came before, for example
                            // a home contact with no title; otherwise it goes on its own line.
                            if (info.IsEmpty())
                            {
                                info = strPerson;
                            }
                            else if (strPerson.IsNotEmpty())
                            {
                                info += $"{"\r\n"}{strPerson}";
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                    }
                    // Ends the built-in path, so the expression post-processing below never runs
                    // on this result.
                    return info;
                }

                expression = CheckLetterTitleFrauFirst(obj, expression);

                //Es wurde CompanyNameTotalExpression angegeben
                info = TryResolveExpressions(obj, expression);

                try
                {
                    // A null value is taken to mean the user property is not set for this contact.
                    object upTitle = obj.GetUserpropertyValueByName("UPTitle");
                    object upLastName = obj.GetUserpropertyValueByName("UPLastName");
                    // Removes a dangling "und" after the title, e.g. "Herr und Müller" becomes
                    // "Herr Müller", unless UPTitle holds a value.
                    if (obj.Title.IsNotEmpty() && info.Contains(obj.Title) && upTitle == null)
                    {
                        info = info.Replace(obj.Title + " und", obj.Title);
                    }

                    if (obj.LastName.IsNotEmpty() && info.Contains(obj.LastName) && upLastName == null)
                    {
                        info = info.Replace(obj.LastName + " und", obj.LastName);
                    }
                }
                catch (Exception ex)    //wenn kein UPTitel oder UPLastName-Feld vorhanden sind, funktioniert das Removen von " und" nicht
                {
                }

                // Substring(3) cuts "und" from the trimmed text, which can leave the space that
                // followed it.
                if (info.Trim().StartsWith("und"))
                {
                    info = info.Trim().Substring(3);
                }

                // Cuts the four characters " und", e.g. "Herr Müller und" becomes "Herr Müller".
                if (info.Trim().EndsWith(" und"))
                {
                    info = info.Trim().Substring(0, info.Trim().Length - 4);
                }

                // The check ignores case, but Replace is case-sensitive. "Herr " does not match
                // inside "Freiherr ", so Freiherr needs its own replacements.
                if (info.ToLower().Contains("herr"))
                {
                    info = info.Replace("Herr ", "Herrn ");
                    info = info.Replace("Herr\r\n", "Herrn \r\n");
                    info = info.Replace("Freiherr ", "Freiherrn ");
                    info = info.Replace("Freiherr\r\n", "Freiherrn \r\n");
                }

                // Leftover braces count as unresolved placeholders. The retry with
                // ignoreExpressions true returns from the built-in path, so it recurses only one
                // level deep.
                if (info.Contains("{") || info.Contains("}"))
                {
                    Common.ShowError($"CompanyNameTotal-Expression fehlerhaft! (Ergebniss: {expression}", null, MsgBoxStyle.Critical, "");
                    return GetCompanyNameTotal(obj, true);
                }

                return info;
            }

            catch (Exception ex)
            {
                // Rethrows the same exception, keeping its stack trace for the caller.
                throw;
            }
        }

        /// <summary>
        /// Resolves each master-data salutation for this contact and returns the distinct results
        /// as bindable choices. The masterdata reference is only read here.
        /// </summary>
        public static BindingList<MasterData.AdrField> GetLetterTitles(ContactItem obj, ref MasterData masterdata)
        {
            try
            {
                var letterTitles = new BindingList<MasterData.AdrField>();
                try
                {
                    foreach (var anrede in masterdata.LetterSalution)
                    {
                        string info = TryResolveExpressions(obj, anrede.Name);
                        UpdateLetterTitleAfterTryResolveExpression(ref info);
                        // Whether a duplicate is caught depends on how AdrField defines equality,
                        // since a new instance is compared each time.
                        if (!letterTitles.Contains(new MasterData.AdrField { Name = info }))
                        {
                            letterTitles.Add(new MasterData.AdrField { Name = info });
                        }
                    }
                }
                catch (Exception ex)
                {
                }
                // If any entry throws, the loop stops and the titles gathered so far are returned.
                return letterTitles;
            }

            catch (Exception ex)
            {
                throw;
            }
        }

        /// <summary>
        /// Sets obj.LetterTitle from the configured default expression. With fallback true, or when
        /// no expression is configured, it uses fixed German salutations instead.
        /// </summary>
        public static void SetLetterTitle(this ContactItem obj, bool fallback = false)
        {
            try
            {
                // The non-short-circuit | evaluates both sides; either an empty expression or
                // fallback selects the built-in rules.
                if (Common.OIConfig.LetterTitleDefaultExpression.IsEmptyOrWhiteSpace() | fallback)
                {
                    // Anrede! Bei leerem Nach- und Vorname kommt "Sehr geehrte Frau ", daher abfangen in erster Anschau!
                    if (string.IsNullOrEmpty(obj.Title) | string.IsNullOrEmpty(obj.LastName))
                    {
                        obj.LetterTitle = $"Sehr geehrte Damen und Herren";
                    }
                    else
                    {
                        // The academic part comes from GetLetterTitleAcademic, not straight from
                        // TitleAcademic.
                        string strTitleAcademic = obj.GetLetterTitleAcademic();

                        // "herr" is tested before "frau", so any title containing "herr", such as
                        // "Freiherr", gets the male salutation.
                        if (obj.Title.ToLower().Contains("herr"))
                        {
                            if (string.IsNullOrEmpty(strTitleAcademic))
                            {
                                obj.LetterTitle = $"Sehr geehrter Herr {obj.LastName}";
                            }
                            else
                            {
                                obj.LetterTitle = $"Sehr geehrter Herr {strTitleAcademic} {obj.LastName}";
                            }
                        }
                        else if (obj.Title.ToLower().Contains("frau"))
                        {
                            if (string.IsNullOrEmpty(strTitleAcademic))
                            {
                                obj.LetterTitle = $"Sehr geehrte Frau {obj.LastName}";
                            }
                            else
                            {
                                obj.LetterTitle = $"Sehr geehrte Frau {strTitleAcademic} {obj.LastName}";
                            }
                        }
                        else
                        {
                            // Titles matching neither word, such as "Familie", get the generic
                            // salutation.
                            obj.LetterTitle = $"Sehr geehrte Damen und Herren";
                        }
                    }
                }
                else
                {
                    string expression = Common.OIConfig.LetterTitleDefaultExpression;
                    expression = CheckLetterTitleFrauFirst(obj, expression);

                    string strInfo = TryResolveExpressions(obj, expression);
                    UpdateLetterTitleAfterTryResolveExpression(ref strInfo);
                    // The retry passes fallback true, which takes the built-in branch, so the
                    // recursion ends after one call.
                    if (strInfo.Contains("{") || strInfo.Contains("}"))
                    {
                        Common.ShowError($"CompanyNameTotal-Expression fehlerhaft! (Ergebniss: {strInfo}", null, MsgBoxStyle.Critical, "");
                        SetLetterTitle(obj, true);
                    }
                    else
                    {
                        obj.LetterTitle = strInfo;
                    }
                }
            }
            catch (Exception ex)
            {
                // Passes any exception on to the caller unchanged.
                throw;
            }
        }
    }
}
