namespace Elledex.Core
{
    public static partial class Common
    {
        /// <summary>The shared signatures and pictures that master data offers for a user's signature and picture.</summary>
        public static string PublicSignaturePath => GetPublicPath("Signatures");
        public static string PublicPicturesPath => GetPublicPath("Pictures");

        /// <summary>The file patterns of the pictures master data offers for a user's signature and picture.</summary>
        public static string[] ExtensionsPictures { get; } = { "*.png", "*.jpg", "*.emf" };

        /// <summary>Raised (on the filling thread) when a fill of the appointments table has ended; the appointment views refresh on it.</summary>
        public static event System.EventHandler AppointmentsTableComplete;
    }
}
