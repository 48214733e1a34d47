// The start-up jobs Initializations.Start and InitConfig run that belong to outside systems and
// lists this project does not hold (telephone call-forwarding profiles, Xdesk, sub-clients, the
// booking, signing, sales and transaction servers, the FAH sync, status tracing). Nothing in the
// files says what they read or write, so here they are plain stand-ins that do nothing and let
// start-up run; the README names them.
namespace Elledex.Core
{
    public static partial class Common
    {
        /// <summary>Stand-in: the outside services start-up starts (see the file's head).</summary>
        public static void StartServices() { }
    }

    public partial class Initializations
    {
        // Initializations.Start, with a loaded configuration.
        private static void GetBenutzerliste() { }
        private static void InitializeCaches() { }
        private static void GetListRufumleitungsprofilNamen() { }
        private static void GetListRufumleitungsprofilNamengKontakt() { }
        private static void GetRufumleitungsprofilID() { }
        private static void GetExportKontaktVorlage() { }
        private static void GetXdeskGroupID() { }
        private static void hGetTeilmandanten() { }
        private static void CreateTicketFolder() { }

        // Initializations.InitConfig, online only unless noted.
        private static void SendFailedBookingsExport() { }
        private static void ValidateTimer() { }
        private static void AutoSigningTimer() { }
        private static void AdministratorTimer() { }
        private static void HyBook4FMTimer() { }
        private static void FIRESaleTimer() { }
        private static void RestoreFirmenkontie() { }
        private static void RestorePersonal() { }
        private static void CheckForWAMLanccess() { }
        private static void ReadTransactionServerPort() { }
        private static void ReadFAHSyncPath() { }
        // Online and offline.
        private static void StatusTraceTimer() { }
    }
}
