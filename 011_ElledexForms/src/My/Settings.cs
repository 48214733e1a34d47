/*
 * Holds the views' per-user settings through ApplicationSettingsBase, where each property reads
 * and writes the base indexer under its own name, so the string key always matches the property.
 * Default is one shared, synchronized instance, and MySettingsProperty.Settings hands out that
 * same object. MyProject gives static access to Visual Basic's Computer and ApplicationBase
 * objects, each created once when the class is first used.
 */
using System.Configuration;

namespace Elledex.Forms.My
{
    /// <summary>The views' per-user settings: the last view of each list, the search options, the navigation group state.</summary>
    public sealed class MySettings : ApplicationSettingsBase
    {
        /// <summary>
        /// Synchronized wraps the instance so property access is locked across threads. Values set
        /// here reach the user's settings store only when the inherited Save is called.
        /// </summary>
        public static MySettings Default { get; } = (MySettings)Synchronized(new MySettings());

        /// <summary>
        /// User-scoped, so each Windows user keeps their own value; until one is saved the getter
        /// returns an empty string, not null.
        /// </summary>
        [UserScopedSetting, DefaultSettingValue("")]
        public string Views_CurrentViewNameContacts { get => (string)this[nameof(Views_CurrentViewNameContacts)]; set => this[nameof(Views_CurrentViewNameContacts)] = value; }

        [UserScopedSetting, DefaultSettingValue("")]
        public string Views_CurrentViewNameTasks { get => (string)this[nameof(Views_CurrentViewNameTasks)]; set => this[nameof(Views_CurrentViewNameTasks)] = value; }

        [UserScopedSetting, DefaultSettingValue("")]
        public string Views_CurrentViewNameWVTasks { get => (string)this[nameof(Views_CurrentViewNameWVTasks)]; set => this[nameof(Views_CurrentViewNameWVTasks)] = value; }

        /// <summary>
        /// The default text "False" is converted to the bool false on first read.
        /// </summary>
        [UserScopedSetting, DefaultSettingValue("False")]
        public bool Views_SearchOIDocsOnly { get => (bool)this[nameof(Views_SearchOIDocsOnly)]; set => this[nameof(Views_SearchOIDocsOnly)] = value; }

        /// <summary>
        /// Typed as string, so until another value is set the getter returns the text "False"
        /// rather than a bool.
        /// </summary>
        [UserScopedSetting, DefaultSettingValue("False")]
        public string Views_SearchAdditionalProperties { get => (string)this[nameof(Views_SearchAdditionalProperties)]; set => this[nameof(Views_SearchAdditionalProperties)] = value; }

        [UserScopedSetting, DefaultSettingValue("False")]
        public string Views_SearchFullText { get => (string)this[nameof(Views_SearchFullText)]; set => this[nameof(Views_SearchFullText)] = value; }

        [UserScopedSetting, DefaultSettingValue("")]
        public string Views_SearchPathFilter { get => (string)this[nameof(Views_SearchPathFilter)]; set => this[nameof(Views_SearchPathFilter)] = value; }

        [UserScopedSetting, DefaultSettingValue("False")]
        public bool NavGroupAnsichtenCollapsed { get => (bool)this[nameof(NavGroupAnsichtenCollapsed)]; set => this[nameof(NavGroupAnsichtenCollapsed)] = value; }
    }

    public static class MySettingsProperty
    {
        /// <summary>
        /// Returns the same instance as MySettings.Default, so a change made through either one is
        /// seen by both.
        /// </summary>
        public static MySettings Settings => MySettings.Default;
    }
}

namespace Elledex.Forms.My
{
    /// <summary>The computer (registry, keyboard) and the program's information as Visual Basic's My gives them.</summary>
    internal static class MyProject
    {
        public static Microsoft.VisualBasic.Devices.Computer Computer { get; } = new Microsoft.VisualBasic.Devices.Computer();

        public static Microsoft.VisualBasic.ApplicationServices.ApplicationBase Application { get; } = new Microsoft.VisualBasic.ApplicationServices.ApplicationBase();
    }
}
