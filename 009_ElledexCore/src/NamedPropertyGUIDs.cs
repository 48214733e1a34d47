/*
 * Holds a fixed set of GUID strings, each in braced form with uppercase hex digits, so that other
 * code can refer to them by name instead of repeating the literals.
 */
namespace Elledex.Core
{
    using System.Runtime.CompilerServices;

    /// <summary>
    /// Only public const string fields are declared, so members are read through the type name and
    /// the class keeps no state.
    /// </summary>
    public sealed class NamedPropertyGUIDs
    {
        /// <summary>
        /// Being const, each value is copied into calling assemblies at compile time, so a changed
        /// value reaches them only after they are rebuilt.
        /// </summary>
        public const string PS_PUBLIC_STRINGS = "{00020329-0000-0000-C000-000000000046}";
        public const string PSETID_Common = "{00062008-0000-0000-C000-000000000046}";
        public const string PSETID_Address = "{00062004-0000-0000-C000-000000000046}";
        public const string PS_INTERNET_HEADERS = "{00020386-0000-0000-C000-000000000046}";
        public const string PSETID_Appointment = "{00062002-0000-0000-C000-000000000046}";
        public const string PSETID_Meeting = "{6ED8DA90-450B-101B-98DA-00AA003F1305}";
        public const string PSETID_Log = "{0006200A-0000-0000-C000-000000000046}";
        public const string PSETID_Messaging = "{41F28F13-83F4-4114-A584-EEDB5A6B0BFF}";
        public const string PSETID_Note = "{0006200E-0000-0000-C000-000000000046}";
        public const string PSETID_PostRss = "{00062041-0000-0000-C000-000000000046}";
        public const string PSETID_Task = "{00062003-0000-0000-C000-000000000046}";
        public const string PSETID_UnifiedMessaging = "{4442858E-A9E3-4E80-B900-317A210CC15B}";
        public const string PS_MAPI = "{00020328-0000-0000-C000-000000000046}";
        public const string SETID_AirSync = "{71035549-0739-4DCB-9163-00F0580DBBDF}";
        public const string PSETID_Sharing = "{00062040-0000-0000-C000-000000000046}";
        public const string PSETID_Report = "{00062013-0000-0000-C000-000000000046}";
        /// <summary>
        /// Guid.ToString("B") yields lowercase hex, so an ordinal string comparison against these
        /// values fails; parsing them with Guid.Parse, which ignores case, matches.
        /// </summary>
        public const string PSETID_Remote = "{00062014-0000-0000-C000-000000000046}";
    }
}
