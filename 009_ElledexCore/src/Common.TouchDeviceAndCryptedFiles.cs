/*
 * Keeps the licence info, detects a touch tablet, writes and reads the encrypted text files, and
 * reloads the appointments table from scratch.
 */
using System;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Input;

namespace Elledex.Core
{
    public static partial class Common
    {
        /// <summary>
        /// A null licence is replaced by a default LicenceInfo, so after this call LicInfo is never
        /// null.
        /// </summary>
        internal static void SetLicenceInfo(LicenceInfo li)
        {
            try
            {
                if (li.IsNull())
                {
                    li = new LicenceInfo();
                }

                _licenceInfo = li;
            }
            catch { throw; }
        }

        /// <summary>
        /// Only a missing assembly, reported as FileNotFoundException on the HasTouchTablet call,
        /// maps to false; other exceptions propagate.
        /// </summary>
        public static bool GetIsTouchDevice()
        {
            try
            {
                return HasTouchTablet();
            }
            // Without WPF's PresentationCore (Mono lacks it) there is no tablet to ask: no touch device.
            catch (FileNotFoundException) { return false; }
        }

        // A loop, not lambdas: their cached delegates would sit in Common's closure class and make the whole
        // class need PresentationCore. A method of its own, so that only its call fails where that is missing.
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private static bool HasTouchTablet()
        {
            foreach (TabletDevice td in Tablet.TabletDevices)
                if (td.Type == TabletDeviceType.Touch)
                    return true;
            return false;
        }

        public static void WriteCryptedFile(string content, string path)
        {
            try
            {
                // Umlauts and ß become #xx# markers before encryption, e.g. "Größe" becomes
                // "Gr#oe##sz#e"; ReadCryptedFile maps them back after decrypting and reads with
                // the same Encoding.Default.
                content = content.Replace("ä", "#ae#").Replace("Ä", "#AE#").Replace("ö", "#oe#").Replace("Ö", "#OE#").Replace("ü", "#ue#").Replace("Ü", "#UE#").Replace("ß", "#sz#");
                content = content.EncryptToString("YOUR_ENCRYPTION_KEY");
                File.WriteAllText(path, content, Encoding.Default);
            }
            catch { throw; }
        }

        public static string ReadCryptedFile(string path)
        {
            try
            {
                // A missing file reads as an empty string rather than an error.
                if (!File.Exists(path))
                    return string.Empty;

                var content = File.ReadAllText(path, Encoding.Default);
                // Text starting with "<" is returned unchanged, without decryption or marker
                // mapping.
                if (!content.StartsWith("<"))
                {
                    content = content.DecryptFromString("");
                    content = content.Replace("#ae#", "ä").Replace("#AE#", "Ä").Replace("#oe#", "ö").Replace("#OE#", "Ö").Replace("#ue#", "ü").Replace("#UE#", "Ü").Replace("#sz#", "ß");
                }
                return content;
            }
            catch { throw; }
        }

        public static void LoadTblAppointmentsReload()
        {
            try
            {
                // With no last refresh, the skip of unchanged appointments in
                // RefreshTblAppointments cannot apply; the table is also cleared before the new
                // load.
                Common.TblAppointmentsLastRefresh = null;
                Common.TblAppointments.Clear();
                LoadTblAppointments(false);
            }
            catch
            {
                throw;
            }
        }
    }
}
