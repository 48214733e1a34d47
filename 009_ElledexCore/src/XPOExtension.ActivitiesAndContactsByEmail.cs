/*
 * Queries an XPO session for activities and contacts using criteria strings. E-mail lookup checks
 * three address columns case-insensitively, as a suffix match or a trimmed whole-value LIKE. When
 * that LIKE query throws or finds nothing, it falls back to a LINQ equality query.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using DevExpress.Data.Filtering;
using DevExpress.Xpo;
using Elledex.Core.Items;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Core;

public static partial class XPOExtension
{
    [Log]
    public static ICollection<XPOActivity> GetActivities(this Session obj, string filter)
    {
        // The collection is disposed on return, so results are copied with ToList first.
        using var x = new XPCollection<XPOActivity>(obj, CriteriaOperator.Parse(filter));
        return x.ToList();
    }

    [Log]
    public static ICollection<XPOContact> GetContactsByEmailAddress(this Session obj, string email, bool contains = false)
    {
        try
        {
            if (contains)
                return GetContacts(obj, $"LOWER([Email1Address]) LIKE '%{email.IfEmpty("").Replace("'", "").ToLower()}' OR LOWER([Email2Address]) LIKE '%{email.IfEmpty("").Replace("'", "").ToLower()}' OR LOWER([Email3Address]) LIKE '%{email.IfEmpty("").Replace("'", "").ToLower()}'");
            ICollection<XPOContact> c = null;
            // Exceptions are swallowed so a failed query reaches the fallback below.
            try
            {
                c = GetContacts(obj, $"TRIM(LOWER([Email1Address])) LIKE '{email.IfEmpty("").Replace("'", "").ToLower().Trim()}' OR TRIM(LOWER([Email2Address])) LIKE '{email.IfEmpty("").Replace("'", "").ToLower().Trim()}' OR TRIM(LOWER([Email3Address])) LIKE '{email.IfEmpty("").Replace("'", "").ToLower().Trim()}'");
            }
            catch (Exception)
            {
            }
            // The fallback compares the raw email, without lowering, trimming or quote removal.
            if (c == null || c.Count < 1)
                return new XPQuery<XPOContact>(obj).Where(x => x.Email1Address == email || x.Email2Address == email || x.Email3Address == email).ToList();
            return c;
        }
        catch (Exception ex)
        {
            MiscellaneousExtension.Show(ex, "E-Mail: " + email);
        }

        return [];
    }

    [Log]
    public static string GetContactByTitle(this Session obj, string firstname)
    {
        try
        {
            // Quotes are doubled here, not removed: "O'Neil" becomes O''Neil.
            var x = $"LOWER([FirstName]) LIKE '{firstname.IfEmpty("").Replace("'", "''").ToLower()}'";
            return GetContacts(obj, x).FirstOrDefault()?.Title;
        }
        catch (Exception ex)
        {
            MiscellaneousExtension.Save(ex, "Firstname: " + firstname);
        }

        return null;
    }
}
