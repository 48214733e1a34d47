using System;
using System.Drawing;

namespace Thinktecture.DataObjectModel
{
	/// <summary>
	/// Provides helper methods for data types
	/// </summary>
	static class DataTypeHelper
	{
		/// <summary>
		/// Gets the image index for a data type (numeric types get one index, string types another, and so on)
		/// </summary>
		/// <param name="dataType">The data type.</param>
		/// <returns></returns>
		public static DataTypeImage GetImageIndex(Type dataType)
		{
			// Nullable forms are listed beside each value type because typeof(int?) is a different
			// Type from typeof(int). Float and sbyte appear in neither list, so they fall through
			// to String. Int64 and long are the same type, so those checks repeat.
			if (dataType == typeof(short) ||
				dataType == typeof(int) ||
				dataType == typeof(long) ||
				dataType == typeof(UInt16) ||
				dataType == typeof(UInt32) ||
				dataType == typeof(UInt64) ||
				dataType == typeof(Int64) ||
				dataType == typeof(decimal) ||
				dataType == typeof(double) ||
				dataType == typeof(byte) ||
				dataType == typeof(short?) ||
				dataType == typeof(int?) ||
				dataType == typeof(long?) ||
				dataType == typeof(UInt16?) ||
				dataType == typeof(UInt32?) ||
				dataType == typeof(UInt64?) ||
				dataType == typeof(Int64?) ||
				dataType == typeof(decimal?) ||
				dataType == typeof(double?) ||
				dataType == typeof(byte?))
			{
				return DataTypeImage.Numeric;
			}

			if (dataType == typeof(string) || dataType == typeof(char) || dataType == typeof(char?))
			{
				return DataTypeImage.String;
			}

			if (dataType == typeof(System.DateTime) || dataType == typeof(System.DateTime?))
			{
				return DataTypeImage.DateTime;
			}

			if (dataType == typeof(bool) || dataType == typeof(bool?))
			{
				return DataTypeImage.Bool;
			}

			// Only the exact Image type matches here; a derived type such as Bitmap is not equal
			// to typeof(Image) and falls through.
			if(dataType == typeof(Image))
			{
				return DataTypeImage.Image;
			}

			// Null and every unlisted type, including Guid and TimeSpan, end up shown with the
			// string image.
			return DataTypeImage.String;
		}
	}
}
