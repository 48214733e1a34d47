
using System;
using System.Collections.Generic;
using System.Linq;

namespace Elledex.Core;

/// <summary>
/// Liste von Outlook-Eigenschaften für die Erstellung von Filtern und Anzeige von Feldern in der Oberfläche
/// </summary>
public partial class ItemPropList : List<MappingItem>
{
    /// <summary>
    /// Seminar-Eigenschaften hinzufügen
    /// !event-func!
    /// </summary>
    public ItemPropList CheckModuleSeminarProperties()
    {
        if (Common.ModulSeminar)
        {
            // Snapshot the matches with ToArray before ForEach sets IsIndexProperty, so the query
            // is not evaluated again while items change.
            this.Where(i => i.OlPropertyName!.StartsWith("OCT-SEMINAR")).ToArray().ForEach(p => p.IsIndexProperty = true);
        }
        else // im Workflow sollen alle gesehen werden
        {
            // Without the seminar module, all OCT-SEMINAR entries are marked non-filterable. Both
            // branches return this, so calls can be chained.
            this.Where(i => i.OlPropertyName!.StartsWith("OCT-SEMINAR")).ToArray().ForEach(p => p.IsIndexProperty = false);
        }
        return this;
    }

    /// <summary>
    /// Benutzereigenschaften hinzufügen. Über GetMapping auf Benutzereigenschaften zuordnen.
    /// !event-func!
    /// </summary>
    public ItemPropList CheckUserProperties()
    {
        // Appends one GetMapping result per user property to the end of the list.
        UserPropertiesExtension.GetUPProps().ForEach(userProp => this.Add(GetMapping(userProp)));
        return this;
    }

    /// <summary>
    /// Ergänze die Mapping-Liste um die ID (ACHTUNG: EntryID) des Outlook-Elementes
    /// DaslWhere mit der EntryID (Id) funktioniert in FolderEx.Items nicht mehr. Deshalb ab MAPI1.2 PR_SEARCH_KEY verwenden!
    /// ID alleine würde am primary folder und foreign folders doppelte EntryIDs erzeugen, daher SearchKey verwenden
    /// </summary>
    /// <param name="item">PostEx (Outlook.MailItem) oder AppointmentItemEx (Outlook.AppointmentItem)</param>
    public ItemPropList AddDASLEntryID(Redemption._MAPIProp item)
    {
        try
        {
            var entryids = this.GetMappingItemByOlPropName("EntryID");

            if (entryids.IsNull())
            {
                entryids = new MappingItem()
                {
                    OlPropertyName = "EntryID",
                    Name = "EntryID",
                    IsIndexProperty = true,
                    OlUserPropertyType = (int) Redemption.rdoUserPropertyType.rdoTypeText,
                    OlPropertyIsReadOnly = true
                };
            }

            // DASL is set again from the current item on every call, whether the entry was found
            // or newly built.
            entryids.DASL = RDOExtension.GetDASLEntryID(item, false);

            this.Insert(0, entryids); // am Besten gleich an den Anfang der Liste packen

            // LastModificationTime anfügen
            var lastModificationTimes = this.GetMappingItemByOlPropName("LastModificationTime");

            if (lastModificationTimes.IsNull())
            {
                lastModificationTimes = new MappingItem
                {
                    OlPropertyName = "LastModificationTime",
                    Name = "LastModificationTime",
                    IsIndexProperty = true,
                    OlUserPropertyType = (int) Redemption.rdoUserPropertyType.rdoTypeDateTime,
                    OlPropertyIsReadOnly = true,
                    OlIsUserProperty = false,
                    OlTagName = "PR_LastModificationTime",
                    OlTag = Convert.ToInt32("0x30080040", 16)
                };
            }
            else
            {
                // Remove the existing entry first so that the Insert below moves it instead of
                // listing it twice.
                this.Remove(lastModificationTimes);
            }

            // Index 1 puts LastModificationTime right after EntryID. This relies on the insert at
            // index 0 above.
            this.Insert(1, lastModificationTimes);
        }
        catch (Exception)
        {
            // Rethrowing with a bare throw keeps the original stack trace.
            throw;
        }

        return this;
    }

    /// <summary>
    /// Eigenschaft kann als Filterkriterium verwendet werden
    /// </summary>
    public IEnumerable<string> GetIndexFilterTags()
    {
        // Properties without an OlTagName are dropped, so fewer tags than index properties may
        // come back.
        return GetIndexProperties().Select(f => f.OlTagName).IgnoreNulls();
    }

    /// <summary>
    /// Gibt alle IndexProperty's des Ordners zurück (die als Filterkriterium verwendet werden können)
    /// </summary>
    public IEnumerable<MappingItem> GetIndexProperties()
    {
        // Only entries whose IsIndexProperty is exactly true count. False and null are both left
        // out.
        return this.Where(p => p.IsIndexProperty == true).IgnoreNulls();
    }
}
