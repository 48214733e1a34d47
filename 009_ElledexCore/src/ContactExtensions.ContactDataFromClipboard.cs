/*
 * Reads contact details from free text (passed in, or taken from the clipboard) and writes them
 * into the contact: phone, fax and mobile numbers, up to three mail addresses, web page, business
 * address, company, first and last name, salutation, academic title and job title. Most steps
 * match regular expressions against the whole normalized text, and each piece that gets assigned
 * is cut out of a working copy. The lines still left in that copy are returned, so the caller sees
 * what could not be placed. Fields are filled only while empty unless overwrite is set; in that
 * case phone and mail fields are cleared first and restored from backups where nothing new was
 * found. Any exception stops parsing, and the text as prepared so far is returned.
 */
using Elledex.Core.Items;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using Elledex.Core;

namespace Elledex.Core
{
    public static partial class ContactExtensions
    {
        /// <summary>
        /// mdb is consulted only when checkTitleMDB or checkPositionMDB is set. A blank
        /// inputIfEmptyFromClipboard makes the method read the clipboard. The result is the trimmed
        /// text that no field took; on an exception it is the input text instead.
        /// </summary>
        public static string SetOrRefreshContactDataFormClipboard(this ContactItem contact, MasterData mdb = null, bool checkTitleMDB = false, bool checkPositionMDB = false, bool overwrite = false, string inputIfEmptyFromClipboard = "")
        {

            try
            {
                if (inputIfEmptyFromClipboard.IsEmptyOrWhiteSpace())
                {
                    // Clipboard access in Windows Forms needs an STA thread; otherwise a
                    // ThreadStateException is thrown, the outer catch handles it, and the
                    // still-empty text is returned.
                    inputIfEmptyFromClipboard = Clipboard.GetText(TextDataFormat.UnicodeText);
                }

                // Pipes and middle dots become line breaks, so a one-line signature such as "A |
                // B" turns into two lines. The patterns below anchor on line starts (\A or \n),
                // and the final split of leftovers uses CRLF.
                inputIfEmptyFromClipboard = inputIfEmptyFromClipboard.ReplaceAll(new List<string>() { "|", "·" }, "\r\n");

                // input is the working copy that matched text is removed from.
                // inputIfEmptyFromClipboard stays whole, so most steps still see text that an
                // earlier step already consumed.
                string input = inputIfEmptyFromClipboard;
                // Set by any address step that assigns a value; together with the leftover text it
                // decides the country fallback at the end.
                bool UpdateAddress = false;

                // These values are used only when overwrite is set, to restore a field that the
                // clearing emptied and that no match refilled.
                string backupPhone1 = contact.ContactTelephonePhoneNumbers.BusinessTelephoneNumber,
                    backupPhone2 = contact.ContactTelephonePhoneNumbers.Business2TelephoneNumber,
                    backupFax = contact.ContactTelephonePhoneNumbers.BusinessFaxNumber,
                    backupMobile = contact.ContactTelephonePhoneNumbers.MobileTelephoneNumber,
                    backupMail1 = contact.Email1Address,
                    backupMail2 = contact.Email2Address,
                    backupMail3 = contact.Email3Address;

                // The slots must be cleared before the scan, because each number is stored only
                // into an empty slot.
                if (overwrite)
                {
                    contact.ContactTelephonePhoneNumbers.Business2TelephoneNumber = "";
                    contact.ContactTelephonePhoneNumbers.BusinessTelephoneNumber = "";
                    contact.ContactTelephonePhoneNumbers.MobileTelephoneNumber = "";
                    contact.ContactTelephonePhoneNumbers.BusinessFaxNumber = "";
                }

                // Suche IBANs heraus
                string inputWithoutIban = inputIfEmptyFromClipboard;

                // IBAN text is removed only from the copy used for the phone search, so its digits
                // are not read as a phone number. The match runs through word characters and
                // whitespace, line breaks included, up to the first other character. The IBAN
                // stays in input, so it can show up in the returned leftovers.
                foreach (Match item in Regex.Matches(inputWithoutIban, @"IBAN:*([\s|\w])+"))
                {
                    // Removing each matched IBAN from the copy leaves only the remaining digit
                    // runs for the phone search below.
                    inputWithoutIban = inputWithoutIban.Replace(item.Value, "");
                }

                // Suche Tel-/Fax-Nummern
                int index = 0;
                // Typ is either a bare "+" or one of the labels, followed by any non-digits (so
                // "Tel.: " or "Fax " are taken whole). Tel is 6 to 26 characters without letters,
                // newlines or commas, ending in a digit. Example "Tel: 0711 123456": Typ "Tel: "
                // and Tel "0711 123456".
                foreach (Match item in Regex.Matches(inputWithoutIban, @"(\\\s)*\(*(?'Typ'(\+|T\:|T|F\:|F|M\:|M|tel|Tel|TEL|Mob|mob|MOBIL|fax|Fax|FAX|phone|Phone|PHONE|Fon|FON)[^\d]*)\.*\s*[:|\)]*\s*(?'Tel'[^A-z\n,]{6,26}\d)(\\\s)*"))
                {
                    // Lower-casing and trimming turn "Tel: " into "tel:", which is the form the
                    // type checks below compare against.
                    string type = item.Groups["Typ"].Value.IfEmpty("").ToLower().Trim();
                    string tel = item.Groups["Tel"].Value.IfEmpty("").Replace("+49(0)", "+49 ").Trim();

                    // An unlabeled international number such as "+49 711 123456" matches with Typ
                    // "+". The plus belongs to the number, so it is moved back, and the empty type
                    // makes it a general number.
                    if (type == "+")
                    {
                        type = "";
                        tel = "+" + tel;
                    }

                    // A label followed by a plus, such as "tel +", has the number's plus absorbed
                    // into Typ by the non-digit run; it is moved back the same way.
                    if (type.EndsWith("+"))
                    {
                        // Dropping the final character removes only the trailing "+" from the
                        // type, leaving the label itself for the type checks.
                        type = type.Substring(0, type.Length - 1);
                        tel = "+" + tel;
                    }

                    // Detektiere Tel-Typ
                    if ((type + " ").ContainsAny(new string[] { "f:", "fax", "f " }))
                    {
                        // Handelt es sich um eine Fax-Nummer
                        if (contact.ContactTelephonePhoneNumbers.BusinessFaxNumber.IsEmptyOrWhiteSpace())
                        {
                            // A fax number is stored only into an empty fax slot. If the slot is
                            // already filled, the number is skipped and stays in input. Fax and
                            // mobile numbers do not advance index.
                            contact.ContactTelephonePhoneNumbers.BusinessFaxNumber = tel;
                            input = input.Replace(item.Value, "");
                        }
                    }
                    else if ((type + " ").ContainsAny(new string[] { "m:", "mob", "m " }))
                    {
                        // Handelt es sich um eine Handy-Nummer?
                        if (contact.ContactTelephonePhoneNumbers.MobileTelephoneNumber.IsEmptyOrWhiteSpace())
                        {
                            // The mobile slot follows the same rule: the first mobile match wins,
                            // and later ones stay in the leftover text.
                            contact.ContactTelephonePhoneNumbers.MobileTelephoneNumber = tel;
                            input = input.Replace(item.Value, "");
                        }
                    }
                    else if (index < 2)
                    {
                        // Handelt es sich um eine allgemeine Tel.-Nr.
                        if (contact.ContactTelephonePhoneNumbers.BusinessTelephoneNumber.IsEmptyOrWhiteSpace())
                        {
                            // index counts general numbers. Only while it is below 2 are the first
                            // and second business slots filled, in that order.
                            contact.ContactTelephonePhoneNumbers.BusinessTelephoneNumber = tel;
                            input = input.Replace(item.Value, "");
                        }
                        else if (contact.ContactTelephonePhoneNumbers.Business2TelephoneNumber.IsEmptyOrWhiteSpace())
                        {
                            // A second number equal to the first is not stored twice, but it is
                            // still removed from input and still counts toward index.
                            if (contact.ContactTelephonePhoneNumbers.BusinessTelephoneNumber != tel)
                            {
                                // The second business slot receives only a number that differs
                                // from the first slot's number.
                                contact.ContactTelephonePhoneNumbers.Business2TelephoneNumber = tel;
                            }
                            input = input.Replace(item.Value, "");
                        }
                        else
                        {
                            // Nummern ignorieren gerade
                            index = 2;
                        }

                        // When both slots were already full, index is set to 2 and this increment
                        // makes it 3, so every later general number is skipped and stays in the
                        // leftovers.
                        index++;
                    }

                }

                // Runs after the scan, so only slots that the clearing emptied and no match
                // refilled get their previous value back.
                if (overwrite)
                {
                    if (contact.ContactTelephonePhoneNumbers.BusinessTelephoneNumber.IsEmptyOrWhiteSpace())
                    {
                        contact.ContactTelephonePhoneNumbers.BusinessTelephoneNumber = backupPhone1;
                    }

                    if (contact.ContactTelephonePhoneNumbers.Business2TelephoneNumber.IsEmptyOrWhiteSpace())
                    {
                        contact.ContactTelephonePhoneNumbers.Business2TelephoneNumber = backupPhone2;
                    }

                    if (contact.ContactTelephonePhoneNumbers.BusinessFaxNumber.IsEmptyOrWhiteSpace())
                    {
                        contact.ContactTelephonePhoneNumbers.BusinessFaxNumber = backupFax;
                    }

                    if (contact.ContactTelephonePhoneNumbers.MobileTelephoneNumber.IsEmptyOrWhiteSpace())
                    {
                        contact.ContactTelephonePhoneNumbers.MobileTelephoneNumber = backupMobile;
                    }
                }

                // Suche Mail-Adressen

                if (overwrite)
                {
                    // As with phones, clearing must happen before the scan so each mail slot
                    // accepts the first new addresses in text order.
                    contact.Email1Address = "";
                    contact.Email2Address = "";
                    contact.Email3Address = "";
                }

                // index is reused for mail matches after the phone loop no longer needs it.
                index = 0;

                // The scan is skipped entirely when all three mail slots already hold a value and
                // overwrite is off.
                if (contact.Email1Address.IsEmptyOrWhiteSpace() || contact.Email2Address.IsEmptyOrWhiteSpace() || contact.Email3Address.IsEmptyOrWhiteSpace())
                {
                    // An optional "Mail:" or "E-Mail-Adresse:" label is part of the match, so
                    // removing item.Value from input also removes the label. "(at)" is accepted in
                    // place of "@" and converted back when the address is stored.
                    foreach (Match item in Regex.Matches(inputIfEmptyFromClipboard, @"((E-){0,1}Mail(-Adresse){0,1}(:){0,1}){0,1}\s*(?'mail'[A-z0-9._%+-]+(@|\(at\))[A-z0-9._%+-]+)"))
                    {
                        // At most three matches are considered; after all slots are full, index
                        // jumps to 3 and the increment makes it 4, so the rest are ignored.
                        if (index < 3)
                        {
                            if (contact.Email1Address.IsEmptyOrWhiteSpace())
                            {
                                // Each match goes into the first empty slot, in the order Email1,
                                // Email2, Email3.
                                contact.Email1Address = item.Groups["mail"].Value.Replace("(at)", "@");
                                input = input.Replace(item.Value, "");
                            }
                            else if (contact.Email2Address.IsEmptyOrWhiteSpace())
                            {
                                contact.Email2Address = item.Groups["mail"].Value.Replace("(at)", "@");
                                input = input.Replace(item.Value, "");   
                            }
                            else if (contact.Email3Address.IsEmptyOrWhiteSpace())
                            {
                                contact.Email3Address = item.Groups["mail"].Value.Replace("(at)", "@");
                                input = input.Replace(item.Value, "");
                            }
                            else
                            {
                                // Irgendwann ist Schluss
                                index = 3;
                            }

                            // The increment runs for every considered match, whether or not a slot
                            // took it.
                            index++;
                        }

                    }
                }

                if (overwrite)
                {
                    // Restores previous addresses only for slots the scan left empty after
                    // overwrite cleared them.
                    if (contact.Email1Address.IsEmptyOrWhiteSpace())
                    {
                        contact.Email1Address = backupMail1;
                    }

                    if (contact.Email2Address.IsEmptyOrWhiteSpace())
                    {
                        contact.Email2Address = backupMail2;
                    }

                    if (contact.Email3Address.IsEmptyOrWhiteSpace())
                    {
                        contact.Email3Address = backupMail3;
                    }
                }

                // Suche Webadressen
                if (contact.WebPage.IsEmptyOrWhiteSpace() || overwrite)
                {
                    var webAdress = Regex.Match(inputIfEmptyFromClipboard, @"((Internet|Hompage|Web(site){0,1}):){0,1}\s*[<\\/]*(http://){0,1}(?'www'www[^\s<>]+\w)[/\\>]*");

                    if (webAdress.Success)
                    {
                        contact.WebPage = webAdress.Groups["www"].Value;
                        // The whole match, label included, is removed from input.
                        input = input.Replace(webAdress.Value, "");
                    }
                }

                // Suche Firma, PLZ, Ort aus Adress.-Block
                if (contact.BusinessAddress.Address.IsEmptyOrWhiteSpace() || overwrite)
                {
                    // Street first: a line with a street, then a comma, dash, pipe or newline, an
                    // optional one- or two-letter uppercase country code, a 4–5 digit postal code,
                    // and the city.
                    var address = Regex.Match(inputIfEmptyFromClipboard, @"(\A|\n)\s*(?'str'\w[\w \-\.\d]+(\w|\d))\s*[-,|\n]+\s*((?'countryCode'[A-Z]{1,2})*)*( |-)*(?'plz'\d{4,5})\s+(?'ort'\w[\w -\.\d]+(\w|\d))");

                    if (address.Success)
                    {
                        if (contact.BusinessAddress.Address.IsEmptyOrWhiteSpace() || overwrite)
                        {
                            // Street, postal code, city and country are set together from one
                            // match, so the four fields always come from the same address block.
                            contact.BusinessAddress.AddressStreet = address.Groups["str"].Value.Trim();
                            contact.BusinessAddress.AddressPostalCode = address.Groups["plz"].Value;
                            contact.BusinessAddress.AddressCity = address.Groups["ort"].Value;

                            // Ermittle Landesnamen anhand von Landeskennzahl
                            contact.BusinessAddress.AddressCountry = GetCountryFromCountryCode(address.Groups["countryCode"].Value);

                            UpdateAddress = true;
                            // The match may begin with the newline that anchors it. Trimming keeps
                            // that line break in input, so the neighbouring lines do not merge.
                            input = input.Replace(address.Value.Trim(), "");
                        }
                    }
                }

                // The reverse order is tried next: postal code and city first, then the street
                // after a comma or newline. With overwrite set this runs even after the first
                // pattern matched, and a match here replaces the earlier result.
                if (contact.BusinessAddress.Address.IsEmptyOrWhiteSpace() || overwrite)
                {
                    var address = Regex.Match(inputIfEmptyFromClipboard, @"(\A|\n)\s*((?'countryCode'[A-Z]{1,2}){0,1}){0,1}( |-)*(?'plz'\d{4,5})\s+(?'ort'\w[\w -\.\d]+(\w|\d))\s*(,|\n)+\s*(?'str'\w[\w -\.\d]+(\w|\d))");

                    if (address.Success)
                    {
                        contact.BusinessAddress.AddressStreet = address.Groups["str"].Value.Trim();
                        contact.BusinessAddress.AddressPostalCode = address.Groups["plz"].Value;
                        contact.BusinessAddress.AddressCity = address.Groups["ort"].Value;
                        contact.BusinessAddress.AddressCountry = GetCountryFromCountryCode(address.Groups["countryCode"].Value);

                        UpdateAddress = true;
                        input = input.Replace(address.Value.Trim(), "");
                    }
                }

                // Suche nach PLZ (Zeilenanfang: "PLZ:" & mind 4-stellige Zahlenfolge nach optionalem Doppelpunkt)
                if (contact.BusinessAddress.AddressPostalCode.IsEmptyOrWhiteSpace() || overwrite)
                {
                    // Labeled single fields come next. Each is used only if its own field is still
                    // empty, or if overwrite is set. Here a line starting with "PLZ" or "PLZ:"
                    // followed by 4–5 digits supplies the postal code.
                    var postCode = Regex.Match(inputIfEmptyFromClipboard, @"(\n|\A)PLZ(:){0,1}\s+(?'plz'\d{4,5})");

                    if (postCode.Success)
                    {
                        contact.BusinessAddress.AddressPostalCode = postCode.Groups["plz"].Value;
                        UpdateAddress = true;
                        // Unlike the address blocks, the raw match is removed, including the
                        // newline that may start it.
                        input = input.Replace(postCode.Value, "");
                    }
                }

                // Suche nach Ort (Zeilenanfang: "Ort")
                if (contact.BusinessAddress.AddressCity.IsEmptyOrWhiteSpace() || overwrite)
                {
                    // The city is the rest of a line that starts with "Ort" or "Ort:".
                    var city = Regex.Match(inputIfEmptyFromClipboard, @"(\n|\A)Ort(:){0,1}\s+(?'ort'[^\n]+)");

                    if (city.Success)
                    {
                        contact.BusinessAddress.AddressCity = city.Groups["ort"].Value.Trim();
                        UpdateAddress = true;
                        input = input.Replace(city.Value, "");
                    }
                }

                // Suche nach Straße (Zeilenanfang: "Straße/Strasse/Stra.../[...]-Nr." )
                if (contact.BusinessAddress.AddressStreet.IsEmptyOrWhiteSpace() || overwrite)
                {
                    // This accepts "Straße" or "Strasse", optionally followed by ":", "/" or "\"
                    // and "Nr." or "Haus-Nr.". The rest of the line becomes the street.
                    var street = Regex.Match(inputIfEmptyFromClipboard, @"(\n|\A)Stra(ß|ss)e(:|/|\\){0,1}((Haus-){0,1}Nr(\.){0,1}){0,1}\s+(?'street'[^\n]+)");

                    if (street.Success)
                    {
                        contact.BusinessAddress.AddressStreet = street.Groups["street"].Value.Trim();
                        UpdateAddress = true;
                        input = input.Replace(street.Value, "");
                    }
                }

                // Firmenname
                if (contact.CompanyName.IsEmptyOrWhiteSpace() || overwrite)
                {
                    // Matching runs on input, so lines already taken by earlier steps cannot
                    // become the company. The company is a whole line ending in one of the listed
                    // legal-form suffixes, compared case-insensitively, followed by whitespace or
                    // the end of the text.
                    var company = Regex.Match(input, @"(\A|\n)(?'company'[^\n]+(mbh|OHG|KG|GbR|AG|KGaA|eG|e\.K(fm)*\.|e\.V\.|Limited|Ltd\.|WaG|UG|SE|SPE|VVaG|EWIV))(\s|$)", RegexOptions.IgnoreCase);

                    if (company.Success)
                    {
                        contact.CompanyName = company.Groups["company"].Value.Trim();
                        input = input.Replace(company.Value, "");
                    }
                }

                // Grußformel extrahieren
                if ((contact.FirstName.IsEmptyOrWhiteSpace() && contact.LastName.IsEmptyOrWhiteSpace()) || overwrite)
                {
                    // Used only when both names are empty or overwrite is set. It finds a line
                    // containing "Gru" or "Grü" (a closing greeting). After the break, an optional
                    // pair of short dotted abbreviations is skipped; then the first non-space
                    // token becomes the first name and the rest of that line the last name.
                    var head = Regex.Match(inputIfEmptyFromClipboard, @"(\A|\n)[^\n]+(g|G)r(u|ü)[^\n]+[^\w\d]+([\w]{1,5}\.\s*[\w]{1,5}\.\s*){0,1}(\w\s[^\n]*){0,1}\s*(?'firstname'[^\s]+){0,1}\s*(?'lastname'[^\n]+\w)");

                    if (head.Success)
                    {
                        contact.FirstName = head.Groups["firstname"].Value.Trim();
                        contact.LastName = head.Groups["lastname"].Value.Trim();
                        // Removing the whole match also removes the greeting line itself from the
                        // leftovers.
                        input = input.Replace(head.Value, "");
                    }

                }

                // Vorname / Nachname aus Feldbezeichnungen extrahieren
                if (contact.FirstName.IsEmptyOrWhiteSpace() || overwrite)
                {
                    // Labeled name lines ("Vorname", "Nachname" or "Zuname") can overwrite what
                    // the greeting produced when overwrite is set, because they run afterwards.
                    var firstname = Regex.Match(inputIfEmptyFromClipboard, @"(\n|\A)Vorname(:){0,1}\s+(?'firstname'[^\n]+)");

                    if (firstname.Success)
                    {
                        contact.FirstName = firstname.Groups["firstname"].Value.Trim();

                        input = input.Replace(firstname.Value, "");
                    }

                }

                if (contact.LastName.IsEmptyOrWhiteSpace() || overwrite)
                {
                    var lastname = Regex.Match(inputIfEmptyFromClipboard, @"(\n|\A)(Nach|Zu)name(:){0,1}\s+(?'lastname'[^\n]+)");

                    if (lastname.Success)
                    {
                        contact.LastName = lastname.Groups["lastname"].Value.Trim();
                        input = input.Replace(lastname.Value, "");
                    }

                }

                if (contact.Title.IsEmptyOrWhiteSpace() || overwrite)
                {
                    // The rest of an "Anrede" line is the salutation candidate.
                    var title = Regex.Match(inputIfEmptyFromClipboard, @"(\n|\A)Anrede(:){0,1}\s+(?'title'[^\n]+)");

                    if (title.Success)
                    {
                        string newTitel = title.Groups["title"].Value.Trim();

                        // The master-data check applies only when it is requested and mdb is
                        // present. If it is requested but mdb is null, the else branch accepts the
                        // value unchecked.
                        if (checkTitleMDB && mdb.IsNotNull())
                        {
                            // The candidate must equal an active salutation's name exactly;
                            // String.Equals here is ordinal and case-sensitive.
                            var matchedTitle = mdb.Salutions.Where(a => a.Name.Equals(newTitel) && a.IsInactive == false);

                            if (matchedTitle.IsNotNull() && matchedTitle.Count() > 0)
                            {
                                // A rejected candidate is neither stored nor removed, so it stays
                                // in the returned leftovers.
                                contact.Title = newTitel;
                                input = input.Replace(title.Value, "");
                            }
                        }

                        else
                        {
                            contact.Title = newTitel;
                            input = input.Replace(title.Value, "");
                        }
                    }
                }

                // The title and position steps need at least one name. Both steps build patterns
                // from parsed text, and any exception in them is absorbed here so the leftover
                // collection below still runs.
                try
                {
                    if (contact.FirstName.IsNotEmptyOrWhiteSpace() || contact.LastName.IsNotEmptyOrWhiteSpace())
                    {
                        // Akad. Titel
                        try
                        {
                            if (contact.TitleAcademic.IsEmptyOrWhiteSpace() || overwrite)
                            {
                                // The names are inserted into the pattern as is and must appear
                                // after "Dr", with optional dots, separated by a single space. A
                                // failure in this step alone is caught by the inner handler, so
                                // the position step still runs.
                                var matchTitel = Regex.Match(inputIfEmptyFromClipboard, string.Format(@"Dr\.*\s+{0} {1}", contact.FirstName.Trim(), contact.LastName.Trim()));

                                if (matchTitel.Success)
                                {
                                    contact.TitleAcademic = "Dr.";
                                    input = input.Replace(matchTitel.Value, "");
                                }
                            }
                        }
                        catch (Exception)
                        {

                        }

                        // Position (sollte mindestens 5 Zeichen lang sein - Beispiel "IT-Assistent" oder "Handelsagent")

                        if (contact.JobTitle.IsEmptyOrWhiteSpace() || overwrite)
                        {
                            // The candidate is the first run of 5 to 100 word characters, spaces,
                            // slashes, dashes, parentheses, "&" or "+" in what is left of input
                            // after all earlier removals.
                            var matchMail = Regex.Match(input, @"(?'position'[\w\\\/\- \(\)&\+]{5,100})");

                            if (matchMail.Success)
                            {
                                // Backslashes, slashes and parentheses are escaped so the
                                // candidate can be embedded in the next pattern and match itself
                                // literally.
                                string position = matchMail.Groups["position"].Value.Replace("\\", @"\\").Replace("/", @"\/").Replace("(", @"\(").Replace(")", @"\)");

                                // The candidate counts as a position only if the original text has
                                // it right after the first and last name, separated by whitespace.
                                var matchTitel = Regex.Match(inputIfEmptyFromClipboard, string.Format(@"{0}\s+{1}\s+(?'position'{2})", contact.FirstName, contact.LastName, position));

                                if (matchTitel.Success)
                                {
                                    // Parentheses are removed from the stored value, while the raw
                                    // group text is what gets removed from input.
                                    string newPosition = matchTitel.Groups["position"].Value.Replace("(", "").Replace(")", "").Trim();

                                    if (checkPositionMDB && mdb.IsNotNull())
                                    {
                                        // Same rule as for salutations: an exact match against an
                                        // active job title is required only when checking is
                                        // requested and mdb is present.
                                        var matchedPosition = mdb.JobTitle.Where(a => a.Name.Equals(newPosition) && a.IsInactive == false);

                                        if (matchedPosition.IsNotNull() && matchedPosition.Count() > 0)
                                        {
                                            contact.JobTitle = newPosition;
                                            input = input.Replace(matchTitel.Groups["position"].Value, "");
                                        }
                                    }

                                    else
                                    {
                                        contact.JobTitle = newPosition;
                                        input = input.Replace(matchTitel.Groups["position"].Value, "");
                                    }
                                }
                            }
                        }
                    }
                }
                catch (Exception)
                {

                }

                // Nicht zugeordnete Zeilen sammeln

                string[] separatingStrings = { "\r\n" };
                // Collects every line of input that no step removed.
                string result = "";

                foreach (string line in input.Split(separatingStrings, StringSplitOptions.None))
                {
                    // A line is kept if it still has content after dashes, underscores, slashes
                    // and backslashes are removed. For example "-----" is dropped as a separator
                    // line.
                    if (line.IsNotEmptyOrWhiteSpace() && line.Replace("-", "").Replace("_", "").Replace(@"\", "").Replace("/", "").IsNotEmptyOrWhiteSpace())
                    {
                        result += (line + "\r\n");
                    }
                }

                // This applies only when an address was set in this call and no country came from
                // it. If the single remaining line is "Deutschland" or "Germany", it is taken as
                // the country and nothing is left to return.
                if (UpdateAddress && contact.BusinessAddress.AddressCountry.IsEmptyOrWhiteSpace() && result.Trim().EqualsAny(new string[] { "Deutschland", "Germany" }))
                {
                    // Soviel Mut muss sein: Wenn der Rest "Deutschland" ist, übernehmen wir das mal als richtige Adresse, Zeilenumbrüche gehen eh verloren
                    contact.BusinessAddress.AddressCountry = "Deutschland";
                    result = "";
                }

                // Both helpers run only after every field has been parsed, so they see the final
                // values.
                SetTitleFromIndex(contact);
                SetLetterProperties(contact, true);

                // Trimming removes the CRLF added after the last kept line.
                return result.Trim();
            }
            catch (Exception)
            {
            }

            // Reached only through the catch. The value is the text as prepared when the exception
            // occurred: blank, the clipboard text, or the normalized text.
            return inputIfEmptyFromClipboard;
        }

    }
}
