/*
 * Builds the property mappings that link Outlook appointment properties to the program's data
 * objects, and corrects one value on an item before it is saved. The class is a list of
 * MappingItem entries. AddUPMapping and AddOlPropMapping each append one entry and return the same
 * list, so calls can be chained. GetAppointmentProperties uses that chaining to append the full
 * appointment set in a fixed order and ends with a duration entry built by hand.
 * CheckPropValuesForSaving edits a single item in place and records its errors instead of throwing
 * them.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Elledex.Core.Items;
using Elledex.Transfer;
using Thinktecture.DataObjectModel;
using PostSharp.Patterns.Diagnostics;
using Microsoft.Office.Interop.Outlook;
using PGK.Extensions;
using Redemption;
using ContactItem = Elledex.Core.Items.ContactItem;

namespace Elledex.Core
{
    public partial class ItemPropList : System.Collections.Generic.List<MappingItem>
    {

        /// <summary>
        /// Only contact and activity items are changed, and the Outlook item parameter is not read
        /// here.
        /// </summary>
        private void CheckPropValuesForSaving( DataObject item, RDOMail olItem )
        {
            try
            {
                if ( item.IsOfType<ContactItem>() | item.IsOfType<ActivityItem>() )
                {
                    // The raw value goes through GetValueByOlPropertyName and is kept only if the
                    // result is a string; any other result becomes null.
                    var value = GetValueByOlPropertyName( "OICreator", item.GetValue( "OICreator" ) ) as string;
                    // "SalesTeam" has no space, so it is rewritten. "Sales Team" already has one
                    // and is left as it is.
                    if ( value.IsNotEmpty() && !value.Contains( " " ) )
                    {
                        // BeginEdit and EndEdit wrap the single SetValue so the change is made as
                        // one edit.
                        item.BeginEdit();
                        item.SetValue( "OICreator", value.RemoveAllSpecialCharacters().SpaceOnUpper() );
                        item.EndEdit();
                    }
                }
            }
            catch ( System.Exception ex )
            {
                // Any exception is recorded with Save and then swallowed, so the caller carries
                // on.
                ex.Save();
            }
        }

        /// <summary>
        /// A blank name adds nothing and returns the list unchanged, which keeps a chain intact.
        /// Every entry created here is a user property marked for indexing and carries the same
        /// fixed GUID.
        /// </summary>
        public ItemPropList AddUPMapping( string propName, OlUserPropertyType type = OlUserPropertyType.olText, string tagName = null, string dasl = null, string sqlASName = null )
        {
            if ( propName.IsEmptyOrWhiteSpace() )
                return this;

            MappingItem prop = new MappingItem();

            prop.OlGUID = "{00020329-0000-0000-C000-000000000046}";

            prop.OlIsUserProperty = true;
            prop.IsIndexProperty = true;
            prop.OlPropertyName = propName;
            // With no tag, the tag equals the name. AddUPMapping("TerminText") gets the tag
            // "TerminText", while AddUPMapping("CompanyName", olText, "AdrCompanyName") gets
            // "AdrCompanyName".
            prop.OlTagName = tagName.IfEmptyOrWhiteSpace( propName );
            prop.OlUserPropertyType = (int)type;
            prop.DASL = dasl;
            prop.SqlASName = sqlASName;
            Add( prop );
            return this;
        }

        /// <summary>
        /// Unlike AddUPMapping, this takes the GUID and tag exactly as given, so they are null when
        /// omitted. It leaves OlIsUserProperty at its default and stores no property type or SQL
        /// name.
        /// </summary>
        public ItemPropList AddOlPropMapping( string propName, OlUserPropertyType type = OlUserPropertyType.olText, string guid = null, string tagName = null, string dasl = null )
        {
            if ( propName.IsEmptyOrWhiteSpace() )
                return this;

            MappingItem prop = new MappingItem();

            prop.OlGUID = guid;
            prop.IsIndexProperty = true;
            prop.OlPropertyName = propName;
            prop.OlTagName = tagName;
            prop.DASL = dasl;

            Add( prop );
            return this;
        }

        public ItemPropList GetAppointmentProperties( RDOFolder2 folder )
        {
            // Entries are appended in call order, so the list order follows this chain.
            AddDASLEntryID( folder )
                .AddOlPropMapping( "Subject" )
                .AddOlPropMapping( "Location" )
                .AddOlPropMapping( "Start", OlUserPropertyType.olDateTime )
                .AddOlPropMapping( "End", OlUserPropertyType.olDateTime )
                .AddOlPropMapping( "Categories" )
                .AddOlPropMapping( "BusyStatus", OlUserPropertyType.olInteger )
                .AddOlPropMapping( "AllDayEvent", OlUserPropertyType.olYesNo )
                .AddOlPropMapping( "IsRecurring", OlUserPropertyType.olYesNo )
                .AddAppointmentCurrencyProperties( folder )

                .AddUPMapping( "TerminAbrechnungsStatus" )
                .AddUPMapping( "TerminIntern", OlUserPropertyType.olYesNo )
                .AddUPMapping( "TerminKm", OlUserPropertyType.olNumber )
                .AddUPMapping( "TerminRabatt", OlUserPropertyType.olPercent )
                .AddUPMapping( "TerminTaetigkeit" )
                .AddUPMapping( "VorgangZustaendig" )
                .AddUPMapping( "VorgangBetreff" )
                .AddUPMapping( "SpesenTextKurz" )
                .AddUPMapping( "TerminText" )

                .AddUPMapping( "CompanyName", OlUserPropertyType.olText, "AdrCompanyName" )
                .AddUPMapping( "FullName", OlUserPropertyType.olText, "AdrFullName" )
                .AddUPMapping( "FirstName", OlUserPropertyType.olText, "AdrFirstName" )
                .AddUPMapping( "LastName", OlUserPropertyType.olText, "AdrLastName" )
                .AddUPMapping( "Index1" )
                .AddUPMapping( "Index2" )
                .AddUPMapping( "Index3" )
                .AddUPMapping( "Index4" )
                .AddUPMapping( "Index5" )
                .AddUPMapping( "Index6" )

                .AddUPMapping( "TerminType" )

                .AddUPMapping( "OIAppointmentID" )

                .AddUPMapping( "OITaskID" )

                .AddUPMapping( "TerminDifferenzMinutes", OlUserPropertyType.olInteger, "TerminDifferenz" )
                .AddUPMapping( "TerminFahrzeitMinutes", OlUserPropertyType.olInteger, "TerminFahrzeit" )

                .AddUPMapping( "MailingAddressCity", OlUserPropertyType.olText, "AdrMailingAddressCity" )
                .AddUPMapping( "Department", OlUserPropertyType.olText, "AdrDepartment" )
                .AddUPMapping( "OfficeLocation", OlUserPropertyType.olText, "AdrOfficeLocation" )
                .AddUPMapping( "OIContactID" );

            // This entry is built by hand because neither helper produces it. AddUPMapping would
            // add the fixed GUID, and AddOlPropMapping would set neither the duration type nor the
            // user-property flag. Here the DASL "Duration" differs from the property name
            // "DurationMinutes".
            MappingItem duration = new MappingItem();
            duration.DASL = "Duration";
            duration.OlPropertyName = "DurationMinutes";
            duration.OlUserPropertyType = (int)OlUserPropertyType.olDuration;
            duration.IsIndexProperty = true;
            duration.OlIsUserProperty = true;
            Add( duration );
            return this;
        }
    }
}
