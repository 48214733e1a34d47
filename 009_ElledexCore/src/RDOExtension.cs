/*
 * Turns MAPI property tags into DASL schema references and maps .NET type names to MAPI tag types.
 * The two DASL helpers differ only in whether the result is wrapped in double quotes.
 * GetTagTypeFromSystemType passes the type's short name to GetTagTypeFromSystemTypeString, where
 * any unmatched name becomes a Unicode string type.
 */
using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using PostSharp.Patterns.Diagnostics;
using Redemption;

namespace Elledex.Core
{
    public static partial class RDOExtension
    {
        /// <summary>
        /// The hex digits from Conversion.Hex go into the {0} slot, and the whole URI is wrapped in
        /// literal double quotes so it can sit inside a DASL filter expression.
        /// </summary>
        public static string GetDASLPropFilter(this MAPITags tag)
        {
            string schemaDASLFilter;
            try
            {
                schemaDASLFilter = "\"http://schemas.microsoft.com/mapi/proptag/0x{0}\"".FormatWith(Conversion.Hex((int)tag));
            }
            catch (Exception ex)
            {
                throw;
            }

            return schemaDASLFilter;
        }

        /// <summary>
        /// Gives the same URI as GetDASLPropFilter but without the surrounding quotes, as a plain
        /// property path.
        /// </summary>
        public static string GetDASLProp(MAPITags tag)
        {
            string schemaDASLPath;
            try
            {
                schemaDASLPath = "http://schemas.microsoft.com/mapi/proptag/0x{0}".FormatWith(Conversion.Hex((int)tag));
            }
            catch (Exception ex)
            {
                throw;
            }

            return schemaDASLPath;
        }

        public static TagTypes GetTagTypeFromSystemTypeString(string type)
        {
            // Removing "System." lets "System.Int32" and "Int32" hit the same case. A null
            // argument throws NullReferenceException here.
            type = type.Replace("System.", "");
            TagTypes tagType;
            switch (type)
            {
                case "Boolean":
                    {
                        tagType = TagTypes.TypeBoolean;
                        break;
                    }

                // "Date" is the Visual Basic name for DateTime, so both map to the system-time
                // type.
                case "Date":
                case "DateTime":
                    {
                        tagType = TagTypes.TypeSysTime;
                        break;
                    }

                case "Decimal":
                    {
                        tagType = TagTypes.TypeCurrency;
                        break;
                    }

                case "Double":
                    {
                        tagType = TagTypes.TypeDouble;
                        break;
                    }

                case "Int16":
                    {
                        tagType = TagTypes.TypeInt16;
                        break;
                    }

                case "Int32":
                    {
                        tagType = TagTypes.TypeInt32;
                        break;
                    }

                case "Int64":
                    {
                        tagType = TagTypes.TypeInt64;
                        break;
                    }

                case "String":
                    {
                        tagType = TagTypes.TypeUnicode;
                        break;
                    }
                // Byte maps to binary, while TimeSpan below is stored as a 32-bit integer.
                case "Byte":
                    {
                        tagType = TagTypes.TypeBinary;
                        break;
                    }
                case "TimeSpan":
                    {
                        tagType = TagTypes.TypeInt32;
                        break;
                    }

                // Any unlisted name, such as "Single" or "Guid", is treated as a Unicode string.
                default:
                    {
                        tagType = TagTypes.TypeUnicode;
                        break;
                    }
            }

            return tagType;
        }

        public static TagTypes GetTagTypeFromSystemType(Type type)
        {
            // Type.Name has no namespace, so typeof(DateTime) yields "DateTime", which maps to
            // TypeSysTime.
            return GetTagTypeFromSystemTypeString(type.Name);
        }
    }
}
