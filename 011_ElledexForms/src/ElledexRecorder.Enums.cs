namespace Elledex.Forms
{
    public partial class ElledexRecorder
    {
        /// <summary>What a recording does with the file it goes into.</summary>
        public enum RecMode
        {
            Abspielen,
            Anfügen,
            Anhängen,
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

        internal partial class Devices
        {
            /// <summary>The dictation device's buttons.</summary>
            public enum HotkeyButton
            {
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
