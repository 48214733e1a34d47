/*
 * Copies mapped values between this list of MappingItem entries (each with a name, a type name and
 * a value) and a DataObject item, and from that item onto a Redemption RDOMail. FillElledexItem
 * goes through each mapping that has a value, follows dotted names into nested DataObjects,
 * converts the value by its type name or by special-case rules, and sets it. It then stores user
 * properties, corrects activity status and percent values, and fills the creator. SetPropsToOlItem
 * goes the other way, either for every property or only for those in the item's original values,
 * and recurses into nested DataObjects. Both methods return the list, so calls can be chained.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Reflection;
using System.Runtime.CompilerServices;
using Elledex.Core.Items;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Redemption;
using Thinktecture.DataObjectModel;


namespace Elledex.Core;

public partial class ItemPropList : List<MappingItem>
{
    public ItemPropList FillElledexItem(DataObject item, bool ignoreUPs = false)
    {
        // Identity fields are copied only when they hold text, so blank values never overwrite
        // what the item already has.
        if (EntryID.IsNotEmptyOrWhiteSpace())
            item.SetValue(nameof(EntryID), EntryID);

        if (StoreID.IsNotEmptyOrWhiteSpace())
            item.SetValue(nameof(StoreID), StoreID);

        if (FolderPath.IsNotEmptyOrWhiteSpace())
            item.SetValue(nameof(FolderPath), FolderPath.Replace(@"\\", ""));

        // Now Set all Properties

        foreach (var p in this.Where(p => p.Value != null))
            try
            {
                object value = null;
                value = RuntimeHelpers.GetObjectValue(p.Value);
                var type = Type.GetType(p.TypeName);

                // A dotted name such as "ContactItem.Index.Index1" splits into three parts: the
                // loop below descends through the first two, and the last part is the property
                // that gets set. A plain name gives one part, and the loop does not run.
                var path = StringExtensions.Split(p.Name, @"\.");

                var propItem = item;

                for (var i = 0; i <= path.Length - 2; i++) propItem = (DataObject)propItem.GetValue(path[i]);

                var attribute = path[path.Length - 1];

                // The value is read as whole minutes, so 90 becomes 1 hour 30 minutes.
                if (p.TypeName.Contains("TimeSpan"))
                {
                    propItem.SetValue(attribute, new TimeSpan(0, Conversions.ToInteger(p.Value), 0));
                    continue;
                }

                // Achtung muss vor DateTime kommen
                if (p.TypeName.Contains("MailingAddressSelection"))
                    type = typeof(Items.ContactItem.MailingAddressSelection);
                else if (
                    p.TypeName.Contains("Date") | p.Value is DateTime)
                {
                    type = typeof(DateTime);
                    // ToValidatedNullable can yield null, and the null is then set as is without
                    // conversion to local time.
                    if (value != null) value = ((DateTime)p.Value).ToValidatedNullable();
                    // Datum Localtime ist leider falsch in Redemption gespeichert UTC immer!
                    if (value != null)
                    {
                        var dateTime = Conversions.ToDate(value);
                        value = dateTime.ToLocalTime();
                    }

                    // Dates are set here and skip the generic CTypeDynamic conversion at the end.
                    propItem.SetValue(attribute, RuntimeHelpers.GetObjectValue(value));

                    continue;
                }

                else if (p.Name == "AdrSelectedMailingAddress" && p.Value == null)
                {
                    value = 2;// Other Enum
                }
                else if (p.Name == "Categories" & p.Value != null)
                {
                    // A string is kept unchanged; any other value must be an enumerable of objects
                    // and is joined by ConvertCategoriesToString.
                    if (p.Value is string)
                        value = RuntimeHelpers.GetObjectValue(p.Value);
                    else
                        value = ConvertCategoriesToString((IEnumerable<object>)p.Value);
                }

                else if (p.Name == "PercentComplete" & p.Value != null)
                {
                    // Fractions up to 1 are scaled to percent, so 0.5 becomes 50. Anything still
                    // above 100 is divided by 10 until it is not, so 750 becomes 75.
                    double dblPercentComplete = Conversions.ToDouble(value);
                    if (dblPercentComplete <= 1d)
                        value = dblPercentComplete * 100.0d;
                    while (Operators.ConditionalCompareObjectGreater(value, 100, false))
                        value = Operators.DivideObject(value, 10);
                }

                else if (p.Name == "OIActivityEntries")
                {
                    // The cast throws for items that are not activities, and the outer catch then
                    // saves that error with the property name.
                    var activityItem = (ActivityItem)item;
                    if ((value as string).IsNotEmpty())
                        try
                        {
                            activityItem.ActivityEntries = ActivityEntriesController.LoadActivityEntries(value.ToString(), () => FolderPath, FolderPath);
                        }

                        catch (Exception ex)
                        {
                            ProjectData.SetProjectError(ex);
                            ex.Save("PropertyName: {0}".FormatWith(p.OlPropertyName));
                            // When loading fails, an existing list is flagged as changed instead
                            // of being replaced.
                            if (activityItem.ActivityEntries.IsNotNull()) activityItem.ActivityEntries.ListHasChanged = true;

                            ProjectData.ClearProjectError();
                        }
                    else if (value == null && activityItem.ActivityEntries.IsNotNull()
                     ) activityItem.ActivityEntries.ListHasChanged = true;

                    continue;
                }

                else if (p.Name.Contains("Status"))
                {
                    // A non-null "OIStatus" mapping takes precedence and is resolved through the
                    // late-bound GetStatus. Otherwise only the "Status" attribute itself is mapped
                    // from its OutlookTaskStatus integer.
                    var statusItem = this.FirstOrDefault(m => m.OlPropertyName == "OIStatus" && m.Value != null);
                    if (statusItem.IsNotNull() && statusItem.Value != null)
                    {
                        value = NewLateBinding.LateGet(Common.MDB, null, "GetStatus", new[] { statusItem.Value }, null, null, null);
                    }

                    else if (attribute == "Status")
                    {
                        value = Common.MDB.GetOutlookTaskStatus((OutlookTaskStatus)Conversions.ToInteger(value));
                    }

                    // An unresolved status leaves the item's status untouched.
                    if (value == null) continue;

                    // Whatever name matched, the result goes to the Status property, and its own
                    // runtime type makes the final conversion a no-op.
                    attribute = "Status";
                    type = value.GetType();
                }

                else if (attribute == "MailMergeType")
                {
                    // A value of zero or below clears the property instead of setting an enum
                    // member.
                    if (Conversions.ToInteger(value) > 0)
                        propItem.SetValue(attribute, (MailMergeType)value);
                    else
                        propItem.SetValue(attribute, null);
                    continue;
                }
                else
                {
                    // The lookup does not throw and ignores case, so an unknown type name gives
                    // null here.
                    type = Type.GetType(p.TypeName, false, true);
                }

                // Property zuweisen
                if (!(value is object[]))
                    propItem.SetValue(attribute,
                        RuntimeHelpers.GetObjectValue(Conversion.CTypeDynamic(RuntimeHelpers.GetObjectValue(value), type)));
            }

            catch (TargetInvocationException ex)
            {
                // Invocation errors from property setters are dropped without being saved. Every
                // other error is saved with the mapping's OlPropertyName, and the loop goes on to
                // the next mapping.
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }

            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ex.Save("PropertyName: {0}".FormatWith(p.OlPropertyName));
                ProjectData.ClearProjectError();
            }

        if (ignoreUPs == false)
            // store the UserProperties
            item.SetValue("UserProperties", GetUserPropertiesValue());

        if (ObjectExtensions.IsOfType<ActivityItem>(item))
        {
            var ele = (ActivityItem)item;
            // An activity that is not complete cannot stay at 100 percent, so it is set back to
            // 75.
            if ((OutlookTaskStatus)ele.Status.OutlookStatus != OutlookTaskStatus.Complete && ele.PercentComplete == 100)
                ele.PercentComplete = 75;

            if ((OutlookTaskStatus)ele.Status.OutlookStatus == OutlookTaskStatus.Complete)
            {
                // A completed activity reverts to NotStarted when its completion year lies outside
                // 2000–3000, or when it is flagged Complete below 100 percent.
                if ((ele.DateCompleted.Year < 2000 | ele.DateCompleted.Year > 3000) || (ele.PercentComplete < 100 & ele.Complete))
                    ele.Status = Common.MDB.GetOutlookTaskStatus(OutlookTaskStatus.NotStarted);
            }

            ele.VorgangZustaendigOrg = ele.VorgangZustaendig;
        }

        if (ObjectExtensions.IsOfType<ContactItem>(item))
        {
            var ele = (ContactItem)item;
            ele.AdrZustaendigOrg = ele.AdrZustaendig;
            // The mapping whose OlPropertyName is "WebPage" wins, and the current WebPage is the
            // fallback.
            ele.WebPage = Conversions.ToString(GetValueByOlPropertyName("WebPage", ele.WebPage));
        }
        // wenn der Wert leer ist
        var aufnehmer = item.GetValue("OICreator") as string;
        // The creator falls back to the "Aufnehmer" mapping. A value with no space is passed
        // through SpaceOnUpper.
        if (aufnehmer.IsEmpty()) aufnehmer = Conversions.ToString(GetValueByOlPropertyName("Aufnehmer"));
        if (aufnehmer.IsNotEmpty() && !aufnehmer.Contains(" ")) aufnehmer = aufnehmer.SpaceOnUpper();

        // OICreator is always written, even when it is still empty.
        item.SetValue(nameof(ActivityItem.OICreator), aufnehmer);

        return this;
    }

    /// <summary>
    /// Writes the item's values to olItem through SetOLProperties. With writeAll every public
    /// property is written; otherwise only the keys of the item's original values are. Nested
    /// DataObject properties recurse in both modes, and user properties come from the item's
    /// UserProperties table.
    /// </summary>
    public ItemPropList SetPropsToOlItem(DataObject item, RDOMail olItem, bool writeAll = false)
    {
        // Writes the item's value of the matching writable mapping (of that name, else as getItem finds it, e.g. a
        // contact's Index.Index1) to the Outlook item.
        var propertyAction = (Action<string>)(propertyName =>
        {
            // An activity's contact (a nested ContactItem) writes only its "ContactItem." fields, not the activity's own ones of that name (its Categories).
            var mappingItem = olItem is RDOTaskItem && item is ContactItem
                ? this.FirstOrDefault(p => p.Name.EqualsOrdinal("ContactItem." + propertyName) && !p.OlPropertyIsReadOnly)
                : this.FirstOrDefault(p => p.Name.EqualsOrdinal(propertyName) && !p.OlPropertyIsReadOnly) ?? getItem(item, propertyName);
            // The resolver returns the chosen mapping for the written name and finds any other
            // name by its OlPropertyName.
            if (mappingItem.IsNotNull())
                SetOLProperties(item, name => name == propertyName ? mappingItem : this.FirstOrDefault(p => p.OlPropertyName == name), olItem, new[] { propertyName });
        });

        // Store UserPorperties in CustomProperties because the User can changed them in Outlook (Edit Item) or changes according Sync-Helper
        dsUserProperties.UserPropertyDataTable dt = null;

        // Only activities and contacts carry a user property table. If reading it fails, dt stays
        // null and user properties are skipped.
        if (ObjectExtensions.IsOfType<ActivityItem>(item) | ObjectExtensions.IsOfType<ContactItem>(item))
        {
            try
            {
                dt = (dsUserProperties.UserPropertyDataTable)item.GetValue("UserProperties");
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
        }

        // Values are checked before anything is written to olItem.
        CheckPropValuesForSaving(item, olItem);

        if (ObjectExtensions.IsOfType<ActivityItem>(item))
        {
            var ele = (ActivityItem)item;
            ele?.SetLastDateProperties();
            // Editing is ended after the last-date properties are set, so their values are
            // committed before the writes below.
            item.EndEdit();
        }

        if (writeAll)
        {
            foreach (var prop in item.GetType().GetProperties().Where(p => p.Name!="LookupItem" & p.Name != nameof(ActivityItem.ActivityEntries)))
                try
                {
                    // Item, ActivityEntries and, for a contact inside a task, Index are never
                    // written.
                    if (prop.Name.Equals("Item") | prop.Name.Equals("ActivityEntries") | olItem is RDOTaskItem & ObjectExtensions.IsOfType(item, typeof(ContactItem)) & prop.Name.Equals("Index"))
                        continue;

                    // Subitems
                    if (prop.PropertyType.BaseType == typeof(DataObject))
                        SetPropsToOlItem((DataObject)item.GetValue(prop.Name), olItem, true);

                    else
                        propertyAction(prop.Name);
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    // A failing property is saved, and the loop continues with the next one.
                    ex.Save();
                    ProjectData.ClearProjectError();
                }
            // UserProperties
            SetUserPropertiesValue(olItem, dt);
            // Accepting the changes clears the table's pending rows, so a later partial write
            // sends only newer edits.
            if (dt.IsNotNull()) dt.AcceptChanges();
        }
        else
        {
            // Only keys present in the original values are written, and CreationTime is always
            // left out.
            var originalValues =item.GetOriginalValues();
            foreach (var keyValuePair in originalValues)
                if (keyValuePair.Key.EqualsOrdinal("CreationTime")==false)
                    propertyAction(keyValuePair.Key);

            foreach (var prop in item.GetType().GetProperties().Where(p => p.PropertyType.BaseType == typeof(DataObject) && p.Name != nameof(ActivityItem.ActivityEntries)))
                    SetPropsToOlItem((DataObject)item.GetValue(prop.Name), olItem);

            // UserProperties
            if (dt.IsNotNull())
            {
                // A new Outlook item with no EntryID gets the whole table; an existing one gets
                // only the changed rows.
                if (olItem.EntryID.IsEmptyOrWhiteSpace())
                    SetUserPropertiesValue(olItem, dt);
                else
                    SetUserPropertiesValue(olItem, (dsUserProperties.UserPropertyDataTable)dt.GetChanges());

                dt.AcceptChanges();
            }
        }
        return this;
    }
}
