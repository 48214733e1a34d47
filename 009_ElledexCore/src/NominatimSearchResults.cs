/*
 * Mirrors Nominatim's XML answer in one table, "place", with all its columns as strings. The first
 * eight columns are mapped as attributes of <place> and the rest as child elements. The row
 * getters throw StrongTypingException on DBNull, so callers check the IsXNull methods before
 * reading.
 */
using System;
using System.Data;

namespace Elledex.Core
{
    /// <summary>
    /// The answer of the Nominatim geocoding search (format=xml, addressdetails=1) as a data set:
    /// &lt;searchresults&gt; with one &lt;place&gt; per hit (lat, lon as attributes, the address parts as
    /// elements). As in a typed data set, reading a column that the answer left empty throws.
    /// </summary>
    public class NominatimSearchResults : DataSet
    {
        public NominatimSearchResults()
        {
            // The data set's name matches the XML root element, <searchresults>.
            DataSetName = "searchresults";
            Tables.Add(new placeDataTable());
        }

        public placeDataTable place => (placeDataTable)Tables["place"];

        public class placeDataTable : TypedTableBase<placeRow>
        {
            public placeDataTable()
            {
                TableName = "place";
                // Attribute mapping makes the XML reading and writing use these as attributes,
                // e.g. <place lat="52.5" lon="13.4">.
                foreach (var name in new[] { "place_id", "osm_type", "osm_id", "lat", "lon", "display_name", "class", "type" })
                    Columns.Add(name, typeof(string)).ColumnMapping = MappingType.Attribute;
                // These keep the default element mapping, i.e. child elements such as <road>.
                foreach (var name in new[] { "house_number", "road", "suburb", "village", "town", "city", "county", "state", "postcode", "country", "country_code" })
                    Columns.Add(name, typeof(string));
            }

            /// <summary>
            /// These overrides make the table build placeRow objects for its rows and make copies
            /// of the table placeRow tables too.
            /// </summary>
            protected override Type GetRowType() => typeof(placeRow);
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) => new placeRow(builder);
            protected override DataTable CreateInstance() => new placeDataTable();
        }

        public class placeRow : DataRow
        {
            internal placeRow(DataRowBuilder builder) : base(builder) { }

            /// <summary>
            /// A missing value reads as DBNull.Value, which fails the string pattern, so the getter
            /// throws.
            /// </summary>
            private string Get(string column) => this[column] is string value ? value : throw new StrongTypingException($"The value for column '{column}' in table 'place' is DBNull.", null);

            public string lat { get => Get("lat"); set => this["lat"] = value; }
            public string lon { get => Get("lon"); set => this["lon"] = value; }
            public string display_name { get => Get("display_name"); set => this["display_name"] = value; }
            public string road { get => Get("road"); set => this["road"] = value; }
            public string village { get => Get("village"); set => this["village"] = value; }
            public string town { get => Get("town"); set => this["town"] = value; }
            public string city { get => Get("city"); set => this["city"] = value; }
            public string state { get => Get("state"); set => this["state"] = value; }
            public string postcode { get => Get("postcode"); set => this["postcode"] = value; }
            public string country { get => Get("country"); set => this["country"] = value; }
            public string county { get => Get("county"); set => this["county"] = value; }
            /// <summary>
            /// Only these seven columns have null checks. For example, a village hit may have no
            /// city, so IscityNull is tested before reading city.
            /// </summary>
            public bool IscityNull() => IsNull("city");
            public bool IscountyNull() => IsNull("county");
            public bool IsstateNull() => IsNull("state");
            public bool IstownNull() => IsNull("town");
            public bool IsvillageNull() => IsNull("village");
            public bool IsroadNull() => IsNull("road");
            public bool IspostcodeNull() => IsNull("postcode");
        }
    }
}
