/*
 * Finds XPOContact records in an XPO Session by OIContactID, disposes session providers that are
 * disposable, and finds the Outlook store ID of the configured folder whose path contains an
 * item's SessionPath. GetContactByContactID takes the first result of GetContactsByContactID.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using DevExpress.Xpo;
using DevExpress.Xpo.Helpers;
using Elledex.Core.Items;
using Microsoft.VisualBasic.CompilerServices;
using Common = Elledex.Core.Common;

namespace Elledex.Core;

public static partial class XPOExtension
{
    public static IEnumerable<XPOContact> GetContactsByContactID(this Session obj, string contactID)
    {
        if (contactID.IsEmpty())
        {
            return Enumerable.Empty<XPOContact>();
        }
        else
        {
            // Passing false makes the comparison case-sensitive, so IDs that differ only in case
            // do not match.
            return obj.Query<XPOContact>().Where(x => Operators.CompareString(x.OIContactID, contactID, false) == 0);
        }
    }

    public static XPOContact GetContactByContactID(this Session obj, string contactID)
    {
        return obj.GetContactsByContactID(contactID).FirstOrDefault();
    }

    public static void Dispose<T>(this T session) where T :ISessionProvider
    {
        // Providers that are not IDisposable are left untouched.
        if (session is IDisposable d)
        {
            d.Dispose();
        }
    }

    /// <summary>
    ///     Gibt die StoreID des konfigurierten Kontakt- oder Aufgabenordners zurück, dessen Pfad den SessionPath des Elements enthält.
    /// </summary>
    public static string GetStoreID(this XPOBaseItem obj)
    {
        try
        {
            // Upper-casing both sides makes this a case-insensitive substring test. Task folders
            // come first, so one wins when both kinds match.
            return Common.OIConfig.Outlook.GetTaskFolders().Concat(Common.OIConfig.Outlook.GetContactFolders()).FirstOrDefault(folder => folder.FolderPath.ToUpper().Contains(obj.SessionPath.ToUpper()))?.StoreID;
        }
        catch (Exception ex)
        {
            // Any failure is saved, and the method then returns null.
            ProjectData.SetProjectError(ex);
            ex.Save();
            ProjectData.ClearProjectError();
        }

        return null;
    }
}
