using System;
using System.Collections.Generic;
using DevExpress.Xpo;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using Elledex.Core.Items;
using Elledex.Enums;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Redemption;

namespace Elledex.Core.OutlookHelper
{
    public static partial class OutlookController
    {
        /// <summary>
        /// Es wird die Outlook-Adresse aus der X400- Adresse ausgelesen.
        /// </summary>
        /// <param name="email">EMail-Adresse.</param>
        /// <param name="session"></param>
        /// <returns>Ergebnis der ausgelesenen SMTP-Adresse</returns>
        public static string ConvertX400ToSMTPAddressFromEmailAddress(string email, IRDOSession session = null)
        {
            // The finally block releases the session only while this flag is set; it is set only
            // when the session is created here, so a session passed in by the caller is never
            // released here.
            bool disposeRedemptionDisposeRedemption = false;
            try
            {
                // Only values containing a slash are treated as X.400/Exchange addresses; null,
                // empty and plain SMTP addresses come back unchanged without opening a session.
                if (email.IsEmpty() || !email.Contains("/")) // Bei E-Mail EntryId nur SMTP-EMails
                    return email;

                // A caller can pass a shared session to avoid opening a new Redemption session per
                // address; a null argument makes one here.
                if (session == null)
                {
                    session = RDOExtension.CreateRDOSession(true);
                    disposeRedemptionDisposeRedemption = true;
                }
                // Resolving against the address book needs a live Exchange connection, so offline,
                // cached-disconnected or non-Exchange modes return the input unchanged instead of
                // waiting for a failing lookup.
                if (Common.OutlookInstance.Session.Offline ||
                    session.ExchangeConnectionMode.EqualsAny(rdoExchangeConnectionMode.olCachedDisconnected,
                    rdoExchangeConnectionMode.olCachedOffline,
                    rdoExchangeConnectionMode.olDisconnected,
                    rdoExchangeConnectionMode.olNoExchange,
                    rdoExchangeConnectionMode.olOffline)
                    )
                {
                    return email;
                }

                // ResolveName returns an address entry for the X.400 string; the other overload
                // converts that entry to SMTP.
                return ConvertX400ToSMTPAddress(session.AddressBook.ResolveName(email, Missing.Value, Missing.Value));
            }

            catch (COMException)
            {
                // Every failure falls back to the original value, so callers never get null back
                // for a non-null input.
                return email;
            }
            catch (Exception)
            {
                return email;
            }
            finally
            {
                if (disposeRedemptionDisposeRedemption)
                {
                    object _ = session;
                    OutlookExtension.ReleaseComObject(ref _);
                    session = (IRDOSession)_;
                }
            }
        }

        /// <summary>
        /// Es wird die Outlook-Adresse aus der X400-Adresse ausgelesen.
        /// </summary>
        /// <param name="entry">Redemption-RDO-AddressEntry</param>
        /// <returns>Ergebnis der ausgelesenen SMTP-Adresse</returns>
        public static string ConvertX400ToSMTPAddress(RDOAddressEntry entry)
        {
            var convertX400ToSmtpAddress = "";
            try
            {
                if (entry.IsNull())
                    return convertX400ToSmtpAddress;

                // The lookup order is SMTPAddress, then the proxy list, then the display name; an
                // empty string is returned only for a null entry or when an exception comes before
                // any value is found.
                convertX400ToSmtpAddress = entry.SMTPAddress;
                if (convertX400ToSmtpAddress.IsEmpty())
                {
                    if (entry[MAPITags.PR_EMS_AB_PROXY_ADDRESSES] is object[] proxies && proxies.Length > 0) // wenn Proxie-Adresse vorhanden, ist die primäre Adresse SMTP, sonst nicht, also suche nach der richtigen in der Liste
                        convertX400ToSmtpAddress = Conversions.ToString(proxies.FirstOrDefault(x => x.ToString().StartsWith("SMTP:"))).Replace("SMTP:", "").Trim();

                    // The display name is a last resort and need not be an e-mail address.
                    if (convertX400ToSmtpAddress.IsEmpty())
                        convertX400ToSmtpAddress = entry.Name;
                }

                return convertX400ToSmtpAddress;
            }
            catch (COMException ex)
            {
                return convertX400ToSmtpAddress;
            }
            catch (Exception ex)
            {
                return convertX400ToSmtpAddress;
            }
        }

        /// <summary>
        /// The indexed contacts with an X400 address (one holding a '/') get their SMTP addresses
        /// in Outlook through CheckX400AndSMTP, are saved there and indexed again.
        /// </summary>
        public static void CheckX400AndSMTPInIndex()
        {
            List<string> entryIDs;
            using (var uow = UnitOfWorkExtensions.CreateUnitOfWork())
            {
                entryIDs = uow.Query<XPOContact>().ToList()
                    .Where(c => new[] { c.Email1Address, c.Email2Address, c.Email3Address }.Any(a => a != null && a.Contains("/")))
                    .Select(c => c.EntryID).ToList();
            }
            if (!entryIDs.Any())
                return;

            RDOSession session = RDOExtension.CreateRDOSession(true);
            try
            {
                foreach (string entryID in entryIDs)
                {
                    try
                    {
                        var contact = (RDOContactItem)session.GetMessageFromID(entryID, Missing.Value, Missing.Value);
                        CheckX400AndSMTP(contact);
                        contact.Save();
                    }
                    catch (Exception ex)
                    {
                        ex.SaveIfDebugmodus();
                    }
                }
            }
            finally
            {
                OutlookExtension.ReleaseCom(ref session);
            }
            entryIDs.SaveToIndex<XPOContact>();
        }

        /// <summary>
        /// Setzt die SMTP-Adresse auf X400-Adressen.
        /// Dadurch sollte es bei 2007 zu keinen Fehlern mehr kommen, wenn die SMTP-Adresse fehlt.
        /// </summary>
        /// <param name="contact">Das Kontaktobjekt, welches überprüft werden soll.</param>
        /// <remarks>Veraltet. Wurde nur für Outlook 2007 zusammengebaut, da es immer wieder Probleme wegen fehlender  SMTP-Adressen gab.</remarks>
        private static void CheckX400AndSMTP(ContactItem contact)
        {
            try
            {
                if (contact.IsNull()) return;

                // Each field is converted on its own; a field that fails keeps its old value,
                // while an exception from the contact itself ends the method, leaving earlier
                // fields already changed.
                contact.Email1Address = ConvertX400ToSMTPAddressFromEmailAddress(contact.Email1Address);
                contact.Email2Address = ConvertX400ToSMTPAddressFromEmailAddress(contact.Email2Address);
                contact.Email3Address = ConvertX400ToSMTPAddressFromEmailAddress(contact.Email3Address);
            }

            catch (COMException ex)
            {

            }
            catch (Exception ex)
            {

            }
        }

        /// <summary>
        /// Setzt die SMTP-Adresse auf X400-Adressen.
        /// Dadurch sollte es bei 2007 zu keinen Fehlern mehr kommen, wenn die SMTP-Adresse fehlt.
        /// </summary>
        /// <param name="contact">Das Kontaktobjekt, welches überprüft werden soll.</param>
        /// <remarks>Veraltet. Wurde nur für Outlook 2007 zusammengebaut, da es immer wieder Probleme wegen fehlender  SMTP-Adressen gab.</remarks>
        private static void CheckX400AndSMTP(RDOContactItem contact)
        {
            try
            {
                if (contact.IsNull()) return;

                EmailDisplayAction<string, string> convertX400ToSmtpAddressDel =
                    (ref string address, ref string displayName) => address = ConvertX400ToSMTPAddressFromEmailAddress(address);

                var email1Address = contact.Email1Address;
                var email1DisplayName = contact.Email1DisplayName;
                // The display name is read and written back unchanged, because the delegate only
                // rewrites the address.
                convertX400ToSmtpAddressDel(ref email1Address, ref email1DisplayName);
                // The display name is written before the address, keeping the same order for all
                // three fields.
                contact.Email1DisplayName = email1DisplayName;
                contact.Email1Address = email1Address;

                var email2Address = contact.Email2Address;
                var email2DisplayName = contact.Email2DisplayName;
                convertX400ToSmtpAddressDel(ref email2Address, ref email2DisplayName);
                contact.Email2DisplayName = email2DisplayName;
                contact.Email2Address = email2Address;

                var email3Address = contact.Email3Address;
                var email3DisplayName = contact.Email3DisplayName;
                convertX400ToSmtpAddressDel(ref email3Address, ref email3DisplayName);
                contact.Email3DisplayName = email3DisplayName;
                contact.Email3Address = email3Address;
            }

            catch (COMException ex)
            {

            }
            catch (Exception ex)
            {

            }
        }

    }
}
