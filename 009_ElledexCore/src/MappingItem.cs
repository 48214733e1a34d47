/*
 * Describes one mapped property and turns it into either a lookup tag or a filter column
 * expression. Instances are plain data holders with public setters, so they can be filled by
 * XmlSerializer as well as by code. GetTag picks between the numeric OlTag and the DASL string
 * depending on whether OlGUID is set. GetFilterTag either returns the plain OlPropertyName or
 * wraps DASL in a quoted expression aliased to a column name derived by GetSQLColumnName.
 */
using System;
using System.Xml.Serialization;

namespace Elledex.Core
{
    [Serializable]
    public class MappingItem
    {
        private string _OlPropertyName;

        private string _Name;

        private bool _IsIndexProperty;

        private object _Value;

        private int _OlTag;

        private string _OlTagName;

        private string _DASL;

        private string _OlGUID;

        private int _OlUserPropertyType;

        private bool _OlIsUserProperty;

        private bool _OlPropertyIsReadOnly;

        private string _TypeName;

        private bool _Checked = false;

        private string _SqlASName;

        public string OlPropertyName
        {
            get { return _OlPropertyName; }
            set { _OlPropertyName = value; }
        }

        public string Name
        {
            get { return _Name; }
            set { _Name = value; }
        }

        public bool IsIndexProperty
        {
            get { return _IsIndexProperty; }
            set { _IsIndexProperty = value; }
        }

        public object Value
        {
            get { return _Value; }
            set { _Value = value; }
        }

        public int OlTag
        {
            get { return _OlTag; }
            set { _OlTag = value; }
        }

        public string OlTagName
        {
            get { return _OlTagName; }
            set { _OlTagName = value; }
        }

        public string DASL
        {
            get { return _DASL; }
            set { _DASL = value; }
        }

        public string OlGUID
        {
            get { return _OlGUID; }
            set { _OlGUID = value; }
        }

        public int OlUserPropertyType
        {
            get { return _OlUserPropertyType; }
            set { _OlUserPropertyType = value; }
        }

        public bool OlIsUserProperty
        {
            get { return _OlIsUserProperty; }
            set { _OlIsUserProperty = value; }
        }

        public bool OlPropertyIsReadOnly
        {
            get { return _OlPropertyIsReadOnly; }
            set { _OlPropertyIsReadOnly = value; }
        }

        public string TypeName
        {
            get { return _TypeName; }
            set { _TypeName = value; }
        }

        /// <summary>
        /// XmlIgnore keeps this flag out of serialized output, so a deserialized item always starts
        /// with Checked false.
        /// </summary>
        [XmlIgnore]
        public bool Checked
        {
            get { return _Checked; }
            set { _Checked = value; }
        }

        public string SqlASName
        {
            get { return _SqlASName; }
            set { _SqlASName = value; }
        }

        public MappingItem()
        {
            // A new item defaults TypeName to "System.String" until a caller or the deserializer
            // sets another type name.
            TypeName = typeof(string).ToString();
        }

        public object GetTag()
        {
            // With no OlGUID the integer OlTag is returned, boxed as object; otherwise the DASL
            // string is returned, so callers must handle both types.
            if (OlGUID.IsEmpty())
            {
                return OlTag;
            }

            return DASL;
        }

        public string GetFilterTag()
        {
            // The aliased form is used only when DASL is set and is not "EntryID", and the
            // property is a user property or OlPropertyName is "EntryID"; every other case returns
            // OlPropertyName.
            if (DASL.IsEmpty() || DASL.EquivalentTo("EntryID") || (!OlIsUserProperty && !OlPropertyName.EquivalentTo("EntryID")))
            {
                return OlPropertyName;
            }

            return "\"" + DASL + "\" AS '" + GetSQLColumnName() + "'";
        }

        private string GetSQLColumnName()
        {
            if (SqlASName.IsNotEmpty())
            {
                return SqlASName;
            }

            string result = OlPropertyName;

            // Replace removes every "Adr" occurrence, not only the prefix, e.g. "AdrIndexName"
            // becomes "IndexName".
            if ((Name.IsNotEmpty() && Name.Contains("ContactItem") && OlPropertyName.StartsWith("Adr") && !OlPropertyName.Contains("AdrFeld")) || OlPropertyName.StartsWith("AdrIndex"))
            {
                result = OlPropertyName.Replace("Adr", "");
            }

            // This check runs after the prefix stripping, so "AdrZustaendig" always maps to
            // "VorgangZustaendig" whatever Name holds.
            if (OlPropertyName == "AdrZustaendig")
            {
                result = "VorgangZustaendig";
            }

            return result.GetNormalizedUPName();
        }

        public override string ToString()
        {
            return OlPropertyName;
        }
    }
}
