using System.Collections.Generic;

namespace Elledex.Core
{
    /// <summary>
    /// The files that a new appointment's status report names (AppointmentController): the report goes
    /// into the appointment's body, which can't hold them, so they wait here until the appointment is
    /// shown and are attached to it then.
    /// </summary>
    public static class OIHelper
    {
        public static readonly List<string> attList = new List<string>();
    }
}
