/*
 * Extension helpers for DevExpress grids and Snap documents. Snap list sorting is copied into a
 * grid view's sort info. A document's sender ("Abs…") and event ("Event…") parameters are rebuilt
 * from a user or an event so templates can bind to them. The small string and file helpers stand
 * alone.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using DevExpress.XtraGrid.Columns;
using DevExpress.Snap.Core.API;
using Elledex.Core;
using static Elledex.Core.Items.MasterData;
using Microsoft.VisualBasic.CompilerServices;
using PGK.Extensions;

// ReSharper disable once CheckNamespace
namespace Elledex.Forms
{
    [StandardModule]
    internal static class Extensions
    {
        /// <summary>
        /// Only the view reached through the collection is used: its sort info is cleared, then
        /// rebuilt from each Snap sorting entry by matching the column with the same field name.
        /// </summary>
        public static void ClearAndAddRange(this GridColumnSortInfoCollection obj, SnapListSorting sorting)
        {
            obj.View.SortInfo.Clear();
            var sortInfos = sorting.Select(x=>new GridColumnSortInfo(obj.View.Columns.ColumnByFieldName(x.FieldName), x.SortOrder),true);
            // ToArray fixes the projected sequence once before handing it over, and the Any check
            // skips AddRange when the Snap list has no sorting.
            if (sortInfos.Any()) obj.View.SortInfo.AddRange(sortInfos.ToArray());
        }
        
        /// <summary>
        /// Old parameters whose names start with "Abs" are removed first, so calling this again
        /// replaces rather than duplicates them. With a null user, every parameter is still added,
        /// each with a null value, so templates still find the names.
        /// </summary>
        public static void AddAbsenderParameter(this SnapDocument obj, User user)
        {
            // ToArray copies the matches before removal, so the parameter collection is not
            // changed while it is being enumerated.
            obj.Parameters.Cast<object>().Select(x => (Parameter)x).Where(x => x.Name.StartsWith("Abs")).ToArray().ForEach(x=>obj.Parameters.Remove(x));
            Action<object, string> add = (value, name) =>
            {
                if (name.IsNotEmptyOrWhiteSpace())
                {
                    // For "Bild", and "Signatur" below, the value is taken as a file name and
                    // joined to the local folder, with backslashes doubled: "C:\Pics" and "a.png"
                    // give "C:\\Pics\\a.png". Where the value is null or the folder is missing,
                    // the raw value is stored instead.
                    if (name == "Bild" && value != null && Directory.Exists(Common.LocalPicturesPath))
                    {
                        obj.Parameters.Add("Abs" + name, Path.Combine(Common.LocalPicturesPath, value.ToString()) .Replace("\\", "\\\\"));
                    }
                    else if (name == "Signatur" && value != null && Directory.Exists(Common.LocalSignaturePath))
                    {
                        obj.Parameters.Add("Abs" + name, Path.Combine(Common.LocalSignaturePath, value.ToString()).Replace("\\", "\\\\"));
                    }
                    else obj.Parameters.Add("Abs" + name, value);
                }
            };
            add(user?.Name, "Name");
            add(user?.FirstName, "Vorname");
            add(user?.LastName, "Nachname");
            add(user?.CompanyName, "Firma");
            add(user?.Department, "Abteilung");
            add(user?.EMail, "Email");
            add(user?.Fax, "Fax");
            add(user?.Mobil, "Funk");
            add(user?.PLZCity, "Ort");
            add(user?.ShortSign, "Kurzzeichen");
            add(user?.Street, "Strasse");
            add(user?.Telephone, "Tel");
            add(user?.Comment, "Kommentar");
            add(user?.Title, "Anrede");
            add(user?.Position, "Position");
            add(user?.Location, "Standort");
            add(user?.Picture, "Bild");
            add(user?.Signature, "Signatur");
        }
        
        /// <summary>
        /// Follows the same remove-then-add pattern as the sender parameters, with the prefix
        /// "Event". Names are built from nameof, so the location's address becomes
        /// "EventLocationAddress".
        /// </summary>
        public static void AddEventParameter(this SnapDocument obj, Elledex.Core.Items.Event ev)
        {
            obj.Parameters.Cast<object>().Select(x => (Parameter)x).Where(x => x.Name.StartsWith("Event")).ToArray().ForEach(x=>obj.Parameters.Remove(x));
            Action<object, string> add = (value, name) =>
            {
                if (name.IsNotEmptyOrWhiteSpace())
                {
                    obj.Parameters.Add("Event" + name, value);
                }
            };
            add(ev?.Title, nameof(ev.Title));
            add(ev?.Topic, nameof(ev.Topic));
            add(ev?.Location, nameof(ev.Location));
            add(ev?.Location?.Address, nameof(ev.Location) + nameof(ev.Location.Address));
            add(ev?.Location?.Contact?.CompanyNameTotal, string.Concat(nameof(ev.Location), nameof(ev.Location.Contact.CompanyNameTotal)));
            add(ev?.Location?.Contact?.MailingAddressCity, string.Concat(nameof(ev.Location), nameof(ev.Location.Contact.MailingAddressCity)));
            add(ev?.Location?.Contact?.MailingAddressPostalCode, string.Concat(nameof(ev.Location), nameof(ev.Location.Contact.MailingAddressPostalCode)));
            add(ev?.Location?.Contact?.MailingAddressStreet, string.Concat(nameof(ev.Location), nameof(ev.Location.Contact.MailingAddressStreet)));
            add(ev?.Location?.Floor, nameof(ev.Location) + nameof(ev.Location.Floor));
            add(ev?.Location?.Room, nameof(ev.Location) + nameof(ev.Location.Room));
            // The null-conditional operator short-circuits the whole chain, so a null event yields
            // a null value rather than a formatted date or time.
            add(ev?.EventDate.ToShortDateString(), nameof(ev.EventDate));
            add(ev?.StartTime.ToShortTimeString(), nameof(ev.StartTime));
            add(ev?.EndTime.ToShortTimeString(), nameof(ev.EndTime));
            add(ev?.TimeOfEntry.ToShortTimeString(), nameof(ev.TimeOfEntry));
            // Exactly five slots, "EventSpeaker1" to "EventSpeaker5", are always added. With two
            // speakers, slots 1 and 2 hold them and 3 to 5 get null. With a null event, comparing
            // i against the null count is false, so every slot gets null.
            for (var i = 1; i <= 5; i++) add(i <= ev?.Speakers.Count ? ev.Speakers[i - 1] : null, string.Format("Speaker{0}", i));
        }

        /// <summary>Whether the texts are equal, ignoring case.</summary>
        public static bool EqualsIgnoreCase(this string obj, string value) => string.Equals(obj, value, StringComparison.OrdinalIgnoreCase);

        /// <summary>The text for comparing names: trimmed, in lower case, runs of blanks as one.</summary>
        public static string TidyUp(this string obj) => System.Text.RegularExpressions.Regex.Replace((obj ?? "").Trim(), @"\s+", " ").ToLowerInvariant();

        /// <summary>A property's value (by name) as text; "" where the object has no such property or it is empty.</summary>
        public static string GetPropertyValueAsString(this object obj, string propertyName) => Convert.ToString(obj.GetPropertyValue(propertyName)) ?? "";

        /// <summary>Writes the text to the file (UTF-8), replacing it.</summary>
        public static void SaveAsFile(this string text, string path) => File.WriteAllText(path, text ?? "");

        /// <summary>Whether the file is there.</summary>
        public static bool FileExist(this string path) => !string.IsNullOrEmpty(path) && File.Exists(path);

        /// <summary>The file's extension in lower case with its dot, e.g. ".pdf"; "" where it has none.</summary>
        public static string GetFileExt(this string path) => Path.GetExtension(path ?? "").ToLowerInvariant();

        /// <summary>
        /// Wraps the name and value in a new Parameter object before adding it to the collection.
        /// </summary>
        public static void Add(this ParameterCollection obj, string name, object value)
        {
            obj.Add(new Parameter { Name = name, Value = value });
        }
    }
}
