/*
 * Shows message boxes titled with the current CommonExtensions.ApiName, saves and loads objects as
 * XML files, and turns string arrays into object arrays. The message box overloads all end in the
 * (text, style) overload, which holds the suppression rule and the fallback message. The XML
 * loaders return the passed object unchanged when the file is missing.
 */
using System;

using Microsoft.VisualBasic;
using System.Collections.Generic;
using System.Linq;

namespace Elledex.Common.Extensions
{
    public static class Extensions
    {
        public static void ShowMsgBox(string text)
        {
            Extensions.ShowMsgBox(text, MsgBoxStyle.SystemModal);
        }

        /// <summary>
        /// A null exception or a null message shows nothing.
        /// </summary>
        public static void ShowMsgBox(Exception ex)
        {
            try
            {
                if (ex == null)
                {
                    return;
                }

                string text = ex.Message;
                if (text is null)
                {
                    return;
                }

                Extensions.ShowMsgBox(text, MsgBoxStyle.SystemModal);
            }
            catch
            {
                Interaction.MsgBox("Eine Meldung konnte nicht angezeigt werden!");
            }
        }

        /// <summary>
        /// Text containing "EmailEntryIDs" is not shown and reports Ok as if confirmed. If showing
        /// fails, for example on null text, a generic message is shown and Abort is returned.
        /// </summary>
        public static MsgBoxResult ShowMsgBox(string text, MsgBoxStyle style)
        {
            try
            {
                if (text.Contains("EmailEntryIDs"))
                    return MsgBoxResult.Ok;

                return Interaction.MsgBox(text, style, "Elledex API " + CommonExtensions.ApiName);
            }
            catch
            {
                Interaction.MsgBox("Eine Meldung konnte nicht angezeigt werden!");
            }

            return MsgBoxResult.Abort;
        }

        /// <summary>
        /// StreamWriter(filename) replaces an existing file and writes UTF-8; serializer errors
        /// reach the caller.
        /// </summary>
        public static void SaveToFile<SerializableObject>(SerializableObject obj, string filename)
        {
            System.Xml.Serialization.XmlSerializer serializer = new System.Xml.Serialization.XmlSerializer(typeof(SerializableObject));
            using (System.IO.StreamWriter sw = new System.IO.StreamWriter(filename))
            {
                serializer.Serialize(sw, obj);
                sw.Close();
            }
        }

        /// <summary>
        /// If the file is missing, obj is returned as passed; otherwise the deserialized object is
        /// returned and also stored in the caller's variable through ref. Deserialize errors are
        /// not caught.
        /// </summary>
        static public SerializableObject LoadFromFile<SerializableObject>(ref SerializableObject obj, string fileName, System.Text.Encoding encoding)
        {
            if (System.IO.File.Exists(fileName))
            {
                using (System.IO.StreamReader sr = new System.IO.StreamReader(fileName, encoding))
                {
                    System.Xml.Serialization.XmlSerializer deserializer = new System.Xml.Serialization.XmlSerializer(typeof(SerializableObject));
                    obj = (SerializableObject)deserializer.Deserialize(sr);
                }
            }
            return obj;
        }

        /// <summary>
        /// Same as the overload above, with UTF-8 as the encoding.
        /// </summary>
        static public SerializableObject LoadFromFile<SerializableObject>(ref SerializableObject obj, string fileName)
        {
            if (System.IO.File.Exists(fileName))
            {
                using (System.IO.StreamReader sr = new System.IO.StreamReader(fileName, System.Text.Encoding.UTF8))
                {
                    System.Xml.Serialization.XmlSerializer deserializer = new System.Xml.Serialization.XmlSerializer(typeof(SerializableObject));
                    obj = (SerializableObject)deserializer.Deserialize(sr);
                }
            }
            return obj;
        }

        /// <summary>
        /// Only the return value carries the loaded object; the caller's variable is not changed.
        /// </summary>
        static public SerializableObject LoadFromFileVal<SerializableObject>(SerializableObject obj, string fileName)
        {
            if (System.IO.File.Exists(fileName))
            {
                using (System.IO.StreamReader sr = new System.IO.StreamReader(fileName, System.Text.Encoding.UTF8))
                {
                    System.Xml.Serialization.XmlSerializer deserializer = new System.Xml.Serialization.XmlSerializer(typeof(SerializableObject));
                    obj = (SerializableObject)deserializer.Deserialize(sr);
                }
            }
            return obj;
        }

        /// <summary>
        /// Null or empty input gives null, not an empty array; otherwise each string keeps its
        /// position, e.g. {"a","b"} gives an object[] holding "a" and "b".
        /// </summary>
        public static object[] GetObjectArray(string[] input)
        {
            if (input == null || input.Length < 1) return null;
            List<object> objList = new List<object>();
            foreach (var d in input)
                objList.Add(d);
            return objList.ToArray();
        }
    }
}
