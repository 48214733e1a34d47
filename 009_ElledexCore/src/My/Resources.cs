using System.IO;

namespace Elledex.Core.My.Resources
{
    /// <summary>The library's resources (Visual Basic's My.Resources) that its code names; the files lie in Resources/ and are embedded.</summary>
    internal static class Resources
    {
        /// <summary>The file name of the user's configuration in the local working folder.</summary>
        internal static string UserConfigXml => "UserConfig.xml";

        /// <summary>The built-in grid layouts of the contact views (Views, serialized).</summary>
        internal static string ContactViews => Text("ContactViews.xml");

        /// <summary>The built-in grid layouts of the activity views (Views, serialized), the seminar mail merge layout among them.</summary>
        internal static string TaskViews => Text("TaskViews.xml");

        /// <summary>The name of the seminar mail merge layout in TaskViews.</summary>
        internal static string SeminarSeriendruck => "Seminar Seriendruck";

        /// <summary>The grid layout of the contacts' mail merge view ("Seriendruck").</summary>
        internal static string Views_ViewSeriendruck => Text("ViewSeriendruck.xml");

        /// <summary>The contact fields and the Outlook properties they are kept in (ItemPropList, serialized).</summary>
        internal static string ContactMapping => Text("ContactMapping.xml");

        /// <summary>The activity fields and the Outlook task properties they are kept in (ItemPropList, serialized).</summary>
        internal static string TaskMapping => Text("TaskMapping.xml");

        /// <summary>Outlook's electronic business card layout for a contact with a picture.</summary>
        internal static string BusinessCardLayout => Text("BusinessCardLayout.xml");

        /// <summary>The jump list's icons, zipped.</summary>
        internal static byte[] Icons => Bytes("Icons.zip");

        /// <summary>The spell checker's dictionaries (Hunspell .dic/.aff and the custom word lists), zipped.</summary>
        internal static byte[] Spellchecker => Bytes("Spellchecker.zip");

        static Stream Open(string name) => typeof(Resources).Assembly.GetManifestResourceStream("Elledex.Core.Resources." + name);

        static string Text(string name)
        {
            using (var reader = new StreamReader(Open(name)))
                return reader.ReadToEnd();
        }

        static byte[] Bytes(string name)
        {
            using (var stream = Open(name))
            using (var copy = new MemoryStream())
            {
                stream.CopyTo(copy);
                return copy.ToArray();
            }
        }
    }
}
