/*
 * Builds the name-to-value property dictionary used to fill a document: item properties first,
 * then sender ("Abs…") fields, user properties and caller options. CreateDocumentPropList drives
 * the work and calls CreatePropsAbsender for the sender fields. CreatePropsAbsender calls itself
 * once so the result holds two key sets: plain "Abs…" keys for the chosen sender and
 * "AbsBenutzer…" keys for the current or default user. Most steps sit in their own catch-all
 * blocks, so a failing step only leaves its keys out and the rest of the list is still returned.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Elledex.Core.Items;
using static Elledex.Core.Items.MasterData;
using Elledex.Core;
using Thinktecture;
using Thinktecture.DataObjectModel;
using System.Data;
using System.IO;
using Elledex.Enums;
using Elledex.Core.OutlookHelper;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using PGK.Extensions;

namespace Elledex.Core
{
    public partial class Documents 
    {
        /// <summary>
        /// Returns a new dictionary on every call. A null item skips the item properties but still
        /// gets sender keys. Options may be null, in which case subject, "VorgangBetreff" and index
        /// keys are not set.
        /// </summary>
        public static Dictionary<string, object> CreateDocumentPropList(DataObject item, FileNameOptions options = null, string userName = "")
        {
            Dictionary<string, object> propList;
            try
            {
                propList = new Dictionary<string, object>();
                // Starts from the item's own properties so the later merges and overrides work on
                // top of them.
                if (item.IsNotNull())
                {
                    propList = GetItemPropList(item);
                }

                // Absender Daten
                try
                {
                    // When no user name is passed, the responsible user is read from the item. The
                    // exact GetType comparison matches only ContactItem or ActivityItem
                    // themselves, not derived types. A null item throws here, and the empty catch
                    // swallows it, so the default sender is used.
                    if (userName.IsEmptyOrWhiteSpace())
                    {
                        try
                        {
                            if (item.GetType() == typeof(ContactItem))
                            {
                                userName = Conversions.ToString(item?.GetValue("AdrZustaendig"));
                            }
                            else if (item.GetType() == typeof(ActivityItem))
                            {
                                userName = Conversions.ToString(item?.GetValue("VorgangZustaendig"));
                            }
                        }
                        catch (Exception ex)
                        {
                        }
                    }

                    // A found name is looked up in the master database, and those sender fields
                    // are merged. With no name, CreatePropsAbsender falls back to the configured
                    // or current user.
                    if (userName.IsNotEmpty())
                    {
                        User user = Common.MDB.GetUserFromName(userName);
                        propList.AddRangeUnique(CreatePropsAbsender(user));
                    }
                    else
                    {
                        propList.AddRangeUnique(CreatePropsAbsender());
                    }
                }
                catch (Exception ex)
                {
                }

                try
                {
                    // The explicit cast throws if the value is some other type. The catch then
                    // skips user properties and leaves the list as it is.
                    var @do = (dsUserProperties.UserPropertyDataTable?)item?.GetValue("UserProperties");
                    if (@do.IsNotNull())
                    {
                        propList.AddRangeUnique(CreatePropsUserProperties(@do));
                    }
                }
                catch (Exception ex)
                {
                }

                if (options.IsNotNull())
                {
                    if (options.DocumentSubject.IsNotEmpty())
                    {
                        // The indexer overwrites any "Subject" that came from the item, so the
                        // caller's subject wins.
                        propList["Subject"] = options.DocumentSubject;
                    }

                    try
                    {
                        if (item.IsOfType(typeof(ActivityItem)))
                        {
                            // Add throws if "VorgangBetreff" already exists. The catch keeps the
                            // earlier value in that case.
                            propList.Add("VorgangBetreff", item?.GetValue("Subject"));
                        }
                    }
                    catch (Exception ex)
                    {
                    }

                    // The six index values are written only when the index dialog is enabled in
                    // configuration. They overwrite existing keys, and null option values are
                    // stored as null.
                    if (Common.OIConfig.Documents.DocIndexShowDialog)
                    {
                        propList["Index1"] = options.Index1;
                        propList["Index2"] = options.Index2;
                        propList["Index3"] = options.Index3;
                        propList["Index4"] = options.Index4;
                        propList["Index5"] = options.Index5;
                        propList["Index6"] = options.Index6;
                    }
                }
            }
            catch (Exception ex)
            {
                // Rethrows with the stack intact. Inner steps swallow their own errors, so this
                // only sees failures outside them.
                throw;
            }

            return propList;
        }

        /// <summary>
        /// With addadditionalProps true, the method makes one nested call with false, so it
        /// recurses only one level. A passed user gives "Abs…" keys plus "AbsBenutzer…" keys for
        /// the default user. A null user gives "AbsBenutzer…" keys plus "Abs…" keys for that same
        /// default user.
        /// </summary>
        public static Dictionary<string, object> CreatePropsAbsender(User? user = null, bool addadditionalProps = true)
        {
            Dictionary<string, object> propList;
            try
            {
                propList = new Dictionary<string, object>();

                try
                {
                    string userSuffix = "";

                    // The default user is Common.BenutzerAbs when set, otherwise the user resolved
                    // from the current Outlook user. If that is still null, the first
                    // user.CompanyName read throws and is swallowed, and only the keys from the
                    // nested call remain.
                    if (user is null)
                    {
                        if (Common.BenutzerAbs is null)
                        {
                            user = OutlookController.GetUserFromCurrentUser();
                        }
                        else
                        {
                            user = Common.BenutzerAbs;
                        }

                        userSuffix = "Benutzer";
                        if (addadditionalProps)
                        {
                            // The nested call receives a non-null user, so its suffix stays empty
                            // and it writes the plain "Abs…" keys for the same user.
                            propList.AddRangeUnique(CreatePropsAbsender(user, false));
                        }
                    }
                    else if (addadditionalProps)
                    {
                        // The nested call with null writes the "AbsBenutzer…" keys for the default
                        // user next to this sender's plain keys.
                        propList.AddRangeUnique(CreatePropsAbsender(null, false));
                    }

                    // {0} in each key template takes the suffix. For example, "Abs{0}Email"
                    // becomes "AbsEmail" or "AbsBenutzerEmail". Writing through the indexer means
                    // a repeated key overwrites instead of throwing.
                    KeyValueAction<string, string> setValue = (key, val) => propList[key.FormatWith(userSuffix)] = val;

                    setValue("Abs{0}Firma", user.CompanyName);
                    setValue("Abs{0}Abteilung", user.Department);
                    setValue("Abs{0}Email", user.EMail);
                    setValue("Abs{0}Fax", user.Fax);
                    setValue("Abs{0}Funk", user.Mobil);
                    setValue("Abs{0}Ort", user.PLZCity);
                    setValue("Abs{0}Kurzzeichen", user.ShortSign);
                    setValue("Abs{0}Strasse", user.Street);
                    setValue("Abs{0}Tel", user.Telephone);
                    setValue("Abs{0}Kommentar", user.Comment);
                    setValue("Abs{0}Anrede", user.Title);
                    setValue("Abs{0}Position", user.Position);
                    setValue("Abs{0}Standort", user.Location);

                    try
                    {
                        string vorName = default;
                        string nachName = default;
                        string cleanName;
                        // If the trimmed name is empty, this block writes no name, picture,
                        // signature or "AbsBenutzer" keys.
                        cleanName = Strings.Trim(user.Name);
                        vorName = "";
                        nachName = "";

                        if (!string.IsNullOrEmpty(cleanName))
                        {
                            string[] t = cleanName.Split(",");
                            // Exactly one comma is read as "Last, First". For example, "Last,
                            // First" gives VorName "First" and NachName "Last".
                            if (t.Length == 2)
                            {
                                vorName = Strings.Trim(t[1]);
                                nachName = Strings.Trim(t[0]);
                            }
                            else if (cleanName.Contains(" "))
                            {
                                // The split happens at the last space. For example, "First Middle
                                // Last" gives VorName "First Middle" and NachName "Last". A name
                                // with no space and no comma becomes NachName only.
                                vorName = Strings.Trim(cleanName.Substring(0, cleanName.LastIndexOf(" ")));
                                nachName = Strings.Trim(cleanName.Substring(cleanName.LastIndexOf(" ")));
                            }
                            else
                            {
                                nachName = cleanName;
                            }

                            bool namesSet;
                            namesSet = false;
                            // Stored first and last names win over the parsed parts. namesSet ends
                            // with the result of the last-name check, because that check always
                            // runs after the first-name check.
                            if (user.FirstName.IsEmptyOrWhiteSpace())
                            {
                                setValue("Abs{0}VorName", vorName);
                                namesSet = false;
                            }
                            else
                            {
                                setValue("Abs{0}VorName", user.FirstName);
                                namesSet = true;
                            }

                            if (user.LastName.IsEmptyOrWhiteSpace())
                            {
                                setValue("Abs{0}NachName", nachName);
                                namesSet = false;
                            }
                            else
                            {
                                setValue("Abs{0}NachName", user.LastName);
                                namesSet = true;
                            }

                            // For example, with LastName set and FirstName empty, the name becomes
                            // just the last name. With FirstName set and LastName empty, the
                            // parsed parts are used instead.
                            if (namesSet)
                            {
                                setValue("Abs{0}Name", Strings.Trim("{0} {1}".FormatWith(user.FirstName, user.LastName)));
                            }
                            else
                            {
                                setValue("Abs{0}Name", Strings.Trim("{0} {1}".FormatWith(vorName, nachName)));
                            }

                            if (userSuffix.IsNotEmpty())
                            {
                                // "AbsBenutzerName" exists only because it was written just above
                                // with the same suffix. Moving this line earlier would throw, and
                                // the catch would then drop the picture and signature keys.
                                setValue("AbsBenutzer", Conversions.ToString(propList["AbsBenutzerName"]));
                            }

                            // The picture and signature keys are written only when the file exists
                            // locally, and they hold the full combined path.
                            if (user.Picture.IsNotEmptyOrWhiteSpace() && File.Exists(Path.Combine(Common.LocalPicturesPath, user.Picture)))
                            {
                                setValue("Abs{0}Picture", Path.Combine(Common.LocalPicturesPath, user.Picture));
                            }

                            if (user.Signature.IsNotEmptyOrWhiteSpace() && File.Exists(Path.Combine(Common.LocalSignaturePath, user.Signature)))
                            {
                                setValue("Abs{0}Signature", Path.Combine(Common.LocalSignaturePath, user.Signature));
                            }
                        }
                    }
                    catch (Exception t)
                    {
                    }
                }
                catch (Exception ex)
                {
                }
            }
            catch (Exception ex)
            {
                // Only errors outside the inner catch-all blocks reach here, so in practice sender
                // failures result in fewer keys, not an exception.
                throw;
            }

            return propList;
        }
    }
}
