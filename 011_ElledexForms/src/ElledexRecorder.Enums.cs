/*
 * Declares the recorder's nested enums and the delegate types for its events and for device button
 * presses.
 */
namespace Elledex.Forms
{
    public partial class ElledexRecorder
    {
        /// <summary>What a recording does with the file it goes into.</summary>
        public enum RecMode
        {
            /// <summary>
            /// ChangeRecMode adds one to CurrentRecMode and wraps from Überschreiben back to
            /// Anfügen, so the declared order sets the cycle Anfügen, Einfügen, Überschreiben.
            /// Abspielen is never reached by stepping.
            /// </summary>
            Abspielen,
            Anfügen,
            /// <summary>
            /// Anhängen shares Anfügen's value. Checks against Anhängen, such as the append branch
            /// in StopRecMCI, therefore also match Anfügen.
            /// </summary>
            Anhängen = Anfügen,
            Einfügen,
            Überschreiben
        }

        /// <summary>The state the record button shows.</summary>
        public enum RecState
        {
            Fortsetzen,
            Pause,
            Speichere
        }

        public delegate void NewRecModeEventHandler(RecMode mode);
        public delegate void NewRecButtonStateEventHandler(RecState state);
        public delegate void NewStateEventHandler(string state);
        public delegate void PlayModusStateChangedEventHandler(bool playmodus);
        public delegate void FileReadyEventHandler(string filepath);
        public delegate void CloseFormEventHandler();

        internal partial class Devices
        {
            internal delegate void DeviceButtonPressedEventHandler(HotkeyButton button);

            /// <summary>The dictation device's buttons.</summary>
            public enum HotkeyButton
            {
                /// <summary>
                /// None is what CheckOther returns for a key it does not map.
                /// </summary>
                None,
                Aufnahme,
                Forward,
                JumpToEnd,
                Pause,
                Play,
                PlayMode,
                Play_Pause,
                Rec_Modus,
                Reset,
                Rewind,
                Songstopp,
                Stop,
                Toend,
                Vor,
                Zurück
            }
        }
    }
}
