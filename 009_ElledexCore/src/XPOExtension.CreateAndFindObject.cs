/*
 * Extension helpers that fetch or create XPO objects in a Session: finding an object by equality
 * on a named property, optionally falling back to a freshly created instance, and reloading a
 * contact fetched by key.
 */
using DevExpress.Data.Filtering;
using DevExpress.Xpo;
using Elledex.Core.Items;
using Microsoft.VisualBasic.CompilerServices;
using System.Runtime.CompilerServices;

namespace Elledex.Core
{
	public static partial class XPOExtension
	{
		public static XPOContact ReloadContactByKey(Session obj, int oid)
		{
			XPOContact xPOContact = GetContactByKey(obj, oid);
			// Reload runs only when a contact was found, so an absent key returns null without
			// touching the session.
			if (xPOContact.IsNotNull())
			{
				obj.Reload(xPOContact);
			}
			return xPOContact;
		}

		public static XPO CreateObject<XPO>(this Session obj) where XPO : XPObject
		{
			// Instantiates through the session's class metadata, so the new object belongs to that
			// session.
			return Conversions.ToGenericParameter<XPO>(obj.GetClassInfo<XPO>().CreateObject(obj));
		}

		public static XPO GetOrCreateObject<XPO>(Session obj, string propName, object propValue) where XPO : XPObject
		{
			return FindObject<XPO>(obj, propName, RuntimeHelpers.GetObjectValue(propValue), true);
		}

		public static XPO FindObject<XPO>(Session obj, string propName, object propValue, bool createNewIfNull = false) where XPO : XPObject
		{
			XPO result;
			// BinaryOperator with two arguments compares for equality; with no match and the flag
			// set, the result is a new object.
			if (createNewIfNull && obj.FindObject<XPO>(new BinaryOperator(propName, RuntimeHelpers.GetObjectValue(propValue))).IsNull())
			{
				result = CreateObject<XPO>(obj);
			}
			else
			{
				result = obj.FindObject<XPO>(new BinaryOperator(propName, RuntimeHelpers.GetObjectValue(propValue)));
			}
			return result;
		}
	}
}
