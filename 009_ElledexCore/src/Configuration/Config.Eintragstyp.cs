using Elledex.Core.Items;

namespace Elledex.Core.Configuration
{
    public partial class Config
    {
        /// <summary>The maker's own internal licence, which turns on its in-house extras; no licence this configuration holds counts as it.</summary>
        public bool IsLizenzFSIntern => false;

        /// <summary>The types of the entries the program writes on its own.</summary>
        public EintragstypConfig Eintragstyp { get; set; } = new EintragstypConfig();

        public class EintragstypConfig
        {
            /// <summary>The entry that a result the program gives an activity leaves (AppointmentController: an appointment sent via Outlook).</summary>
            public ActivityEntry.ActivityEntryType erzEintrag { get; set; } = ActivityEntry.ActivityEntryType.History;
        }
    }
}
