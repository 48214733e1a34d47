using System.Drawing;

namespace Elledex.Forms.My.Resources
{
    /// <summary>
    /// The screens' texts, file names and images. Where the art is missing an image is blank (16 or 32
    /// pixels, as its name says); the hotkey file for the dictation device is empty.
    /// </summary>
    public static class Resources
    {
        public static Bitmap pcvisit => new Bitmap(16, 16);
        public static Bitmap cloud_arrow_down => new Bitmap(16, 16);
        public static Bitmap cloud_arrow_down32 => new Bitmap(32, 32);
        public static Bitmap Refresh => new Bitmap(16, 16);
        public static Bitmap AssignTaskToTask4 => new Bitmap(16, 16);
        public static Bitmap RedCircle => new Bitmap(16, 16);
        public static Bitmap microsoft_sharepoint => new Bitmap(16, 16);

        public static string BitteGebenSieEinenWertEin => "Bitte geben Sie einen Wert ein.";
        public static string ErstelltAmVon => "Erstellt am {0} von {1}";
        public static string DieStammdatenbankKonnteNichtGespeichertWerden => "Die Stammdatenbank konnte nicht gespeichert werden.";
        public static string SeminarSeriendruck => "Seminar Seriendruck";

        /// <summary>File names of the default layouts of the contact and activity forms.</summary>
        public static string ContactDefaultFormDesignXml => "ContactDefaultFormDesign.xml";
        public static string TaskDefaultFormDesignXml => "TaskDefaultFormDesign.xml";
        public static string ElledexRecorderSettingsXml => "ElledexRecorderSettings.xml";

        public static byte[] ElledexRecorder___Philips_Hotkey_Configfile => new byte[0];
    }
}
