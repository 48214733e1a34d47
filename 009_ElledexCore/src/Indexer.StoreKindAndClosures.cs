/*
 * Nested helper classes of Indexer, each with an instance method that can be passed as a callback.
 * They map Outlook user properties onto XPO class metadata, set display names for numbered
 * columns, load appointments from a zip archive into a shared table, resolve folders within a unit
 * of work, and filter or delete folder items. Every class except FolderDelegateCache takes its
 * input through a public field, which must be set before its method runs. The mapping and
 * display-name methods pass exceptions to MiscellaneousExtension.Save and swallow them, while the
 * archive reader lets them propagate.
 */
using System;
using System.ComponentModel.DataAnnotations;
using System.IO;
using System.Linq;
using DevExpress.Compression;
using DevExpress.Xpo;
using DevExpress.Xpo.Metadata;
using Elledex.Core.Items;

namespace Elledex.Core
{
    public sealed partial class Indexer
    {
        // legt den verwendeten SQL-Typ fest
        public enum StoreKind
        {
            SQLCE = 0,
            LocalDB = 1,
            SQL = 2,
            SQLITE = 3
        }

        /// <summary>
        /// legt für eine Benutzereigenschaft das passende Mitglied in den Klasseninformationen an
        /// </summary>
        internal sealed class UserPropertyCheckClosure
        {
            /// <summary>
            /// Target metadata that MapUserProperty adds members to; it must be assigned before the
            /// method is called.
            /// </summary>
            public XPClassInfo ClassInfo;

            internal void MapUserProperty(Items.dsUserProperties.UserPropertyRow up)
            {
                try
                {
                    // The lookup uses the same normalized name as the creation below, so a
                    // repeated call for one property finds the existing member and only refreshes
                    // its display name.
                    XPMemberInfo member = ClassInfo.FindMember(UserPropertiesExtension.GetNormalizedUPName(up));
                    if (ObjectExtensions.IsNull(member))
                    {
                        // The stored integer type is cast to the Outlook property type enum and
                        // then converted to the CLR type of the new member.
                        Type memberType = RDOExtension.AsSystemType((Microsoft.Office.Interop.Outlook.OlUserPropertyType)up.Type);
                        member = ClassInfo.CreateMember(UserPropertiesExtension.GetNormalizedUPName(up), memberType, new Attribute[0]);

                        // String members get a column size: unlimited when the property is
                        // multiline, otherwise 300.
                        if (memberType.Name.Contains("String"))
                        {
                            if (up.Multiline)
                                member.AddAttribute(new SizeAttribute(SizeAttribute.Unlimited));
                            else
                                member.AddAttribute(new SizeAttribute(300));
                        }

                        // Uhrzeit-Format
                        if (!up.IsFormatNull() && up.Format == 16)
                        {
                            member.AddAttribute(new DisplayFormatAttribute
                            {
                                DataFormatString = "HH:mm",
                                ApplyFormatInEditMode = true
                            });
                        }

                        // Währung
                        if (!up.IsTypeNull() && up.Type == (int)Microsoft.Office.Interop.Outlook.OlUserPropertyType.olCurrency)
                        {
                            // The standard .NET format "c2" shows the value as currency with two
                            // decimals, and the format also applies in edit mode.
                            member.AddAttribute(new DisplayFormatAttribute
                            {
                                DataFormatString = "c2",
                                ApplyFormatInEditMode = true
                            });
                        }
                    }

                    // This runs for both new and existing members, so the display name follows the
                    // current Caption, with Name passed as the IfEmpty alternative.
                    if (member != null)
                        XPOExtension.SetDisplayNameAttribute(member, StringExtensions.IfEmpty(up.Caption, up.Name));
                }
                catch (Exception ex)
                {
                    // A failure leaves this property unmapped or only partly configured, and the
                    // caller continues with the next one.
                    MiscellaneousExtension.Save(ex, "");
                }
            }
        }

        /// <summary>
        /// setzt die Anzeigenamen der Index-, AdrFeld- und User-Spalten
        /// </summary>
        internal sealed class DisplayNameBuilder
        {
            public XPClassInfo ObjectClass;

            internal void ApplyIndexDisplayName(Configuration.Config.DocumentConfig.IndexConfig x)
            {
                try
                {
                    // The member name is the prefix plus the configured index, so Index 3 targets
                    // the member "Index3".
                    XPOExtension.SetDisplayNameAttribute(ObjectClass, string.Format("Index{0}", x.Index), x.Name);
                }
                catch (Exception ex)
                {
                    MiscellaneousExtension.Save(ex, "");
                }
            }

            internal void ApplyAdrFeldDisplayName(Configuration.Config.AdrFeldBezAndUser.AdrFeldConfig x)
            {
                try
                {
                    XPOExtension.SetDisplayNameAttribute(ObjectClass, string.Format("AdrFeld{0}", x.Index), x.Name);
                }
                catch (Exception ex)
                {
                    MiscellaneousExtension.Save(ex, "");
                }
            }

            /// <summary>
            /// This takes the same config type as the AdrFeld columns but writes to members named
            /// "User" plus the index.
            /// </summary>
            internal void ApplyUserDisplayName(Configuration.Config.AdrFeldBezAndUser.AdrFeldConfig x)
            {
                try
                {
                    XPOExtension.SetDisplayNameAttribute(ObjectClass, string.Format("User{0}", x.Index), x.Name);
                }
                catch (Exception ex)
                {
                    MiscellaneousExtension.Save(ex, "");
                }
            }
        }

        /// <summary>
        /// liest die Termine aus dem Archiv in die Termin-Tabelle
        /// </summary>
        internal sealed class AppointmentArchiveReader
        {
            public string ArchivePath;

            internal void LoadAppointments()
            {
                // The archive and the buffer are disposed after the table has been filled.
                using (ZipArchive archive = ZipArchive.Read(ArchivePath))
                using (var stream = new MemoryStream())
                {
                    archive.FirstOrDefault(IndexerCallbacks.Instance.IsAppointmentsZipItem2).Extract(stream);
                    // Extract leaves the stream position at the end, so it is rewound for ReadXml
                    // to read the extracted content from the start.
                    stream.Seek(0L, SeekOrigin.Begin);
                    Common.TblAppointments.DataSet.ReadXml(stream);
                    // Marks the loaded rows as unchanged, so they are not treated as newly added.
                    Common.TblAppointments.AcceptChanges();
                }
            }
        }

        /// <summary>
        /// ermittelt bzw. erzeugt den Ordner zu einer Ordner-Konfiguration
        /// </summary>
        internal sealed class IndexSession<T> where T : XPOBaseItem
        {
            /// <summary>
            /// Unit of work in which ResolveFolder looks up or creates folders; it must be set
            /// first.
            /// </summary>
            public UnitOfWork Session;

            internal Folder ResolveFolder(Configuration.Config.OutlookConfig.OLFolderConfig x)
            {
                return XPOExtension.GetOrCreateFolder(Session, x);
            }
        }

        [Serializable]
        internal sealed class FolderDelegateCache<T> where T : XPOBaseItem
        {
            /// <summary>
            /// One shared instance per item type T, whose methods can be handed out as delegates.
            /// </summary>
            public static readonly FolderDelegateCache<T> Instance = new FolderDelegateCache<T>();
            public static Func<Configuration.Config.OutlookConfig.OLFolderConfig, bool> FolderFilter;
            public static Action<Folder> FolderItemsDeleter;

            // versteckte Archiv-Ordner auslassen
            internal bool IsVisibleConfig(Configuration.Config.OutlookConfig.OLFolderConfig x)
            {
                // Only configs with both IsArchiv and HideArchiv set are excluded, so an archive
                // folder with HideArchiv false stays visible.
                return !(x.IsArchiv & x.HideArchiv);
            }

            internal void DeleteItems(Folder x)
            {
                IndexerExtension.DeleteItems(x, false);
            }
        }
    }
}
