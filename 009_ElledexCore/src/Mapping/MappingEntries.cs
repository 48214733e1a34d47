/*
 * Builds, converts and persists a list of property mapping entries. AddClassToPropertyInfo walks a
 * type by reflection, descends into DataObject-typed properties and adds one entry per other
 * property under its dotted path. The list becomes dictionaries keyed by either side, or goes
 * through Serialization.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Reflection;
using System.Xml.Serialization;
using System.Linq;
using PGK.Extensions;
using Thinktecture.DataObjectModel;

using PostSharp.Extensibility;
using PostSharp.Patterns.Diagnostics;


namespace Elledex.Core.Mapping
{
	[Serializable()]
    [Log(AttributeTargetTypeAttributes = MulticastAttributes.Public)]

    public class MappingEntries : BindingList<MappingEntry>
	{
		public MappingEntries()
		{
		}

		public Dictionary<string, MappingEntry> ToPropertyKeyDictionary()
		{
		    // LINQ ToDictionary throws ArgumentException on duplicate names, so each path must
		    // appear once.
		    return this.ToDictionary(entry => entry.PropertyInfo.Name);
		}

		public Dictionary<string, MappingEntry> ToFieldKeyDictionary()
		{
		    return this.ToDictionary(entry => entry.MappedPropertyInfo.Name);
		}

		public void AddClassToPropertyInfo(Type type, string parent = "")
		{

		    System.Reflection.PropertyInfo [] properties = type.GetProperties();
            // Read-only properties are skipped, as are those declared in the DataObjectModel
            // library itself.
            var publicProperties = properties.Where( p => p.CanWrite && p.Module.Name != "Thinktecture.DataObjectModel.dll");
            foreach (System.Reflection.PropertyInfo property in publicProperties)
            {
                // Only types whose immediate base is DataObject are expanded; deeper-derived types
                // become one leaf entry.
                if (property.PropertyType.BaseType == typeof(DataObject))
                {

                    // With parent "Customer" and property "Address", the recursion gets
                    // "Customer.Address", so a nested "City" becomes "Customer.Address.City".
                    if (parent.IsEmpty())
                        AddClassToPropertyInfo(property.PropertyType, property.Name);
                    else
                        AddClassToPropertyInfo(property.PropertyType, "{0}.{1}".FormatWith(parent, property.Name));

                }
                else
                {
                    // AddNew creates the entry and appends it to this list.
                    MappingEntry entry = AddNew();
                    if (parent.IsNotEmpty())
                        entry.PropertyInfo.Name = "{0}.{1}".FormatWith(parent, property.Name);
                    else
                        entry.PropertyInfo.Name = property.Name;

                    entry.PropertyInfo.TypeName = property.PropertyType.ToString();
                    entry.MappedPropertyInfo = new OutlookPropertyInfo();

                    entry = null;
                }
            }
        }
		#region serialization

		public void SaveToFile(string path)
		{
			Serialization<MappingEntries>.SaveToFile(path, this);
		}

		/// <summary>
		/// Loading is static and returns a new list rather than filling this one.
		/// </summary>
		public static MappingEntries LoadFromFile(string path)
		{
			return Serialization<MappingEntries>.LoadFromFile(path);
		}

		public static MappingEntries LoadFromString(string serializedObj)
		{
			return Serialization<MappingEntries>.LoadFromString(serializedObj);
		}

		#endregion

	}
}
