using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Reflection;

namespace Thinktecture.DataObjectModel
{
	/// <summary>
	/// Reads and writes data object properties by name and lists the data properties of a type,
	/// leaving out the members that <see cref="DataObject"/> itself declares (state, mode, errors).
	/// </summary>
	internal static class ReflectionHelper
	{
		private static readonly HashSet<string> _internalProperties = new HashSet<string>(
			typeof(DataObject).GetProperties(BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.Instance).Select(p => p.Name));

		/// <summary>
		/// Gets the public data properties of the object's type.
		/// </summary>
		public static IEnumerable<PropertyInfo> GetFilteredPropertyInfos(object obj)
		{
			return GetFilteredPropertyInfos(obj.GetType());
		}

		/// <summary>
		/// Gets the public data properties of a type: no indexers and none of DataObject's own members.
		/// </summary>
		public static IEnumerable<PropertyInfo> GetFilteredPropertyInfos(Type type)
		{
			return type.GetProperties(BindingFlags.Public | BindingFlags.Instance)
				.Where(p => p.GetIndexParameters().Length == 0 && !_internalProperties.Contains(p.Name));
		}

		/// <summary>
		/// Returns true when the property is a data property and not one of DataObject's own members.
		/// </summary>
		public static bool CheckForInternalProperies(PropertyDescriptor prop)
		{
			return prop != null && !_internalProperties.Contains(prop.Name);
		}

		public static PropertyDescriptorCollection GetPropertyDescriptors(Type type)
		{
			return TypeDescriptor.GetProperties(type);
		}

		/// <summary>
		/// Gets the columns a bound list shows, computed columns included.
		/// </summary>
		public static PropertyDescriptorCollection GetPropertyDescriptors(ITypedList list)
		{
			return list.GetItemProperties(null);
		}

		/// <summary>
		/// Gets the descriptor of a property of the type, ignoring case; null if there is none.
		/// </summary>
		public static PropertyDescriptor GetPropertyDescriptor(Type type, string propertyName)
		{
			return TypeDescriptor.GetProperties(type).Find(propertyName, true);
		}

		public static PropertyDescriptor GetPropertyDescriptor(object item, string propertyName)
		{
			return GetPropertyDescriptor(item.GetType(), propertyName);
		}

		public static bool PropertyExists(Type type, string propertyName)
		{
			return FindProperty(type, propertyName) != null;
		}

		/// <summary>
		/// Gets the type of the named property, or null if the object has no such property.
		/// </summary>
		public static Type GetPropertyType(object obj, string propertyName)
		{
			PropertyInfo info = FindProperty(obj.GetType(), propertyName);
			return info == null ? null : info.PropertyType;
		}

		public static object GetPropertyValue(object obj, string propertyName)
		{
			return GetProperty(obj, propertyName).GetValue(obj, null);
		}

		public static object GetPropertyValue(string propertyName, object obj)
		{
			return GetPropertyValue(obj, propertyName);
		}

		public static void SetPropertyValue(string propertyName, object value, object obj)
		{
			GetProperty(obj, propertyName).SetValue(obj, value, null);
		}

		private static PropertyInfo GetProperty(object obj, string propertyName)
		{
			PropertyInfo info = FindProperty(obj.GetType(), propertyName);
			if (info == null)
			{
				throw new ArgumentException(String.Format("Property name \"{0}\" not found.", propertyName));
			}

			return info;
		}

		/// <summary>
		/// Finds a public instance property by exact name, else ignoring case; the most derived one wins.
		/// </summary>
		private static PropertyInfo FindProperty(Type type, string propertyName)
		{
			PropertyInfo[] infos = type.GetProperties(BindingFlags.Public | BindingFlags.Instance)
				.Where(p => p.GetIndexParameters().Length == 0).ToArray();
			return infos.FirstOrDefault(p => p.Name == propertyName)
				?? infos.FirstOrDefault(p => String.Equals(p.Name, propertyName, StringComparison.OrdinalIgnoreCase));
		}
	}
}
