using System;
using Microsoft.Office.Interop.Outlook;

namespace Elledex.Core
{
    /// <summary>Something done with a configured folder.</summary>
    public delegate void FolderAction<T>(T folder);

    /// <summary>A step that takes and gives nothing.</summary>
    public delegate void VoidAction();

    /// <summary>The appointment that one controller creates and the activity it belongs to.</summary>
    public partial class AppointmentController
    {
        public enum AppointmentTyp { None, Normal, Meeting, MeetingOnline, Statusmail, Rechnung }

        private AppointmentItem olAppointmentItem;
        /// <summary>The shown appointment's window (CreateAppointment keeps it).</summary>
        private Inspector inspector;

        /// <summary>The user working with the appointment: the current user.</summary>
        private static Items.MasterData.User GetUser() => Common.BenutzerAbs;
        private Items.ActivityItem activity;
        private string appointmentID;

        public class AppointmentSavedEventArgs : EventArgs
        {
            public Items.ActivityItem Activity { get; set; }
        }

        /// <summary>Raised when the appointment has been saved and filed in its activity.</summary>
        public event EventHandler<AppointmentSavedEventArgs> AppointmentSavedEvent;
    }
}
