using DevExpress.Xpo;
using Elledex.Core.Items;
using Elledex.Enums;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Newtonsoft.Json;
using Redemption;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.Versioning;

using static PGK.Extensions.MiscellaneousExtension;

namespace Elledex.Core;

internal static partial class IndexerExtension
{

    public static void SaveItemToIndexByEntryID<XPO>(RDOSession session, string entryID) where XPO : XPOBaseItem
    {
        var rdoItem = default(RDOMail);
        if (!entryID.IsEmpty())
        {
            try
            {

                if (Indexer.GetConnectionState() == ConnectionState.Open)
                {
                    try
                    {
                        // First try the default lookup through the session. If that throws, every
                        // store is searched in turn and the first store returning the item wins.
                        rdoItem = session.GetMessageFromID(entryID, Missing.Value, Missing.Value);
                    }
                    catch (Exception ex)
                    {
                        // wenn EntryID nicht im Standard-Store, sondern in einem anderen Store gespeichert ist (bei Suche auf der DB möglich)
                        IEnumerator enumerator = null;
                        try
                        {
                            enumerator = session.Stores.GetEnumerator();
                            while (enumerator.MoveNext())
                            {
                                var store = (RDOStore)enumerator.Current;
                                try
                                {
                                    rdoItem = store.GetMessageFromID(entryID, Missing.Value);
                                    if (rdoItem is not null)
                                    {
                                        break;
                                    }
                                }
                                catch (Exception ex2)
                                {
                                    // A store that cannot resolve the ID is skipped so the
                                    // remaining stores are still searched.
                                    ProjectData.SetProjectError(ex2);
                                    ProjectData.ClearProjectError();
                                }
                            }
                        }
                        finally
                        {
                            if (enumerator is IDisposable)
                                (enumerator as IDisposable).Dispose();
                        }

                        // When no store has the item, the original exception from the session
                        // lookup is kept. Unknown ID, timeout and network errors are expected here
                        // and are not logged.
                        if (rdoItem.IsNull())
                        {
                            if (!ex.Message.ContainsAny("MAPI_E_UNKNOWN_ENTRYID", "MAPI_E_TIMEOUT", "MAPI_E_FAILONEPROVIDER", "MAPI_E_NETWORK_ERROR"))
                                ex.Save();
                            return;
                        }
                    }
                    // This unit of work is disposed at the end of the block, so the item is
                    // refreshed in views while it is still attached.
                    using (var unitOfWork = UnitOfWorkExtensions.CreateUnitOfWork()) // erzeugt einen eigenen Context
                    {
                        // das XPO-Item laden, ggf. anlegen
                        var xpoItem = SaveToIndex<XPO>(rdoItem, unitOfWork);
                        try
                        {
                            // If the commit fails because a value is too long, TrimValuesToMaxSize
                            // trims the values and commits this unit of work again.
                            unitOfWork.CommitChanges();
                        }
                        catch (OverflowException ex)
                        {
                            // Wert zu lang
                            xpoItem.TrimValuesToMaxSize();
                        }
                        catch (InvalidOperationException ex)
                        {
                            // Wert zu lang
                            xpoItem.TrimValuesToMaxSize();
                        }

                        RefreshInViews(xpoItem, true);
                    }
                    return;
                }
            }
            catch (InvalidOperationException ex)
            {
                // eigentlich auf Closed geprüft, aber dann kommt doch dieser Fehler
                return;
            }
            catch (COMException ex)
            {
                // An unavailable RPC server (Outlook closed) is expected and is not logged.
                if (!ex.Message.ContainsAny("0x800706BA"))  // RPC-Server nicht verfügbar
                    ex.Save();
                return;
            }
            catch (Exception ex)
            {
                ex.Save();
                return;
            }
            finally
            {
                // entwederden gefundenen Outlook-Datensatz oder den RDO-Zugriff auf Outlook freigeben, damit der Benutzer Outlook manuell schließen kann
                OutlookExtension.ReleaseCom(ref rdoItem);
            }
        }
    }

    /// <summary>
    /// Konvertiert ein Outlook Item (RDOMail) in ein Xpo Item
    /// </summary>
    /// <param name="rdoItem"></param>
    /// <param name="xpoItem"></param>
    /// <returns>Das gemappte XPO Item</returns>
    public static XPO ConvertRdoItemToXPObject<XPO>(this RDOMail rdoItem, XPO xpoItem) where XPO : XPOBaseItem
    {
        // EntryID and categories are copied directly. All other fields come from the mapping list,
        // and only entries that have an Outlook property name are used.
        var itemPropList = rdoItem.GetItemPropList();
        xpoItem.EntryID = rdoItem.EntryID;
        xpoItem.Categories = rdoItem.Categories;

        foreach (var mappingItem in itemPropList.Where(i => i.OlPropertyName.IsNotEmptyOrWhiteSpace() && i.OlPropertyName != nameof(xpoItem.Categories)).ToArray())
        {
            try
            {
                /*
                 * Zu indexierende Eigenschaften sind in der Collection als Outlook-Properties inkl. simulierter Properties enthalten (z.B. "Adr" oder "UP")
                 * In der Xpo-Instanz sind die Eigenschaften aber mit Normalwert (z.B. "AdrFeld") bzw. mit "UP1", "UP2" etc. enthalten.
                 * Daher müssen nachfolgend die o.a. Namen ausgelesen oder bei simulierten Properties angepasst werden (z.B. "Adr" -> "AdrFeld")
                 */
                var olProperty = mappingItem.OlPropertyName;

                // The Replace strips every "Adr" occurrence, not only the prefix, so a contact
                // property named "AdrIndex" maps to the member "Index". Activity properties
                // already carrying "AdrFeld" keep their name.
                if (xpoItem.IsOfType<XPOActivity>() && olProperty.StartsWith("Adr") && !olProperty.Contains("AdrFeld") ||
                        (xpoItem.IsOfType<XPOContact>() && olProperty.Contains("AdrIndex")))
                {
                    olProperty = olProperty.Replace("Adr", "");
                }
                else if (olProperty.StartsWith("UP"))
                {
                    olProperty = olProperty.GetNormalizedUPName();
                }
                else if (xpoItem.IsOfType<XPOContact>() && olProperty.EqualsAny("AdrZustaendig"))
                {
                    olProperty = "VorgangZustaendig";
                }


                // Properties with no matching member on the XPO class are skipped silently.
                var xPMember = xpoItem.ClassInfo.FindMember(olProperty);
                if (xPMember.IsNull())
                {
                    // kann z.B. für die Eigenschaft "EntryID" passieren
                    continue;
                }

                var itemValue = mappingItem.Value;
                // DBNull is turned into null so that the type conversions below never see it.
                if (itemValue is DBNull)
                {
                    itemValue = default;
                }

                /*
                 * Timespan-Eigenschaften sind in Outlook-Properties in Minuten im Integer-Datentyp eingetragen
                 * In Xpo müssen die Eigenschaften aber als TimeSpan vorhanden sein
                 */
                if (xPMember.MemberType == typeof(TimeSpan) || xPMember.MemberType == typeof(TimeSpan?))
                {
                    if (itemValue is not null)
                    {
                        // A stored duration of 0 minutes is treated as no value and leaves the
                        // member empty rather than setting TimeSpan.Zero. Any other integer is
                        // read as minutes, so 90 becomes 01:30:00.
                        if (Operators.ConditionalCompareObjectEqual(itemValue, 0, false))
                        {
                            itemValue = default;
                        }
                        else
                        {
                            itemValue = new TimeSpan(0, Conversions.ToInteger(itemValue), 0);
                        }
                    }
                }
                else // alle anderen Datentypen
                if (itemValue is DateTime dateTimeValue) // Datumswerte
                {
                    // DateTime können im Null-Zustand (mit Minimum-Datum) vorliegen 
                    var parsedValue = Conversions.ToDate(itemValue);
                    // Dates outside 1900–3000, including the minimum date Outlook uses for an
                    // unset value, are stored as empty. Values in range are converted to local
                    // time before saving.
                    if (parsedValue.IsNull() || !parsedValue.Year.IsBetween(1900, 3000))
                    {
                        itemValue = default;
                    }
                    else
                    {
                        itemValue = parsedValue.ToLocalTime();
                    }
                }
                else
                if (xPMember.MemberType == typeof(SelectedMailingAddress?) && itemValue is not null) // enum ist für Outlook Integer
                {
                    // Outlook stores these enums as integers. The mailing-address value goes
                    // through ToInteger first, while the mail-merge value is cast directly from
                    // the boxed value.
                    itemValue = (SelectedMailingAddress)Conversions.ToInteger(itemValue);
                }
                else
                if (xPMember.MemberType == typeof(MailMergeType?) && itemValue is not null) // enum ist für Outlook Integer
                {
                    itemValue = (MailMergeType)itemValue;
                }


                xpoItem.SetMemberValue(olProperty, itemValue);
            }
            catch (Exception ex)
            {
                // Logs the Outlook and mapping names on separate lines. A failing property does
                // not stop the remaining ones from being mapped.
                ex.Save("OlPropertyName:{1}{0}Name:{2}{0}".FormatWith("\r\n", mappingItem.OlPropertyName, mappingItem.Name));
            }
        }

        // Serienbriefempfänger
        try
        {
            if (xpoItem.IsOfType<XPOActivity>())
            {
                var activity = xpoItem.CastTo<XPOActivity>();
                // Mail-merge recipients, distribution data and status apply only to activities. A
                // failure here is logged and does not block setting the folder.
                SetMailMergeContacts(activity, itemPropList.GetValueByOlPropertyName("OIMailMergeIDs") as string);

                // Verteiler
                var verteilerJson = itemPropList.GetValueByOlPropertyName("VerteilerExternObject") as string;
                SetVerteilerPropsToIndex(activity, verteilerJson);

                // Termin ist am PC erledigt (Outlook besitzt keine entsprechende Eigenschaft)
                if (itemPropList.GetValueByOlPropertyName("OIStatus") is not null)
                {
                    var outlookStatus = Conversions.ToInteger(itemPropList.GetValueByOlPropertyName("OIStatus"));
                    // The status is overwritten only when the indexed item counts as complete but
                    // the Outlook status code is none of the states mapped to complete. In that
                    // case the status and the Outlook code are both taken from the state table.
                    if (activity.Status == (int)eOlTaskStatus.olTaskComplete &&
                            !outlookStatus.EqualsAny((from state in Common.MDB.States where state.OutlookStatus == (int)eOlTaskStatus.olTaskComplete select state.ID).ToArray()))
                    {
                        activity.Status = Common.MDB.GetStatus(outlookStatus).OutlookStatus;
                        activity.OIStatus = outlookStatus;
                    }
                }
            }
        }
        catch (Exception ex)
        {
            ex.Save();
        }



        // Ordnerpfad ermitteln
        try
        {
            var folderPath = itemPropList.FolderPath;
            if (folderPath.IsNotEmptyOrWhiteSpace())
            {
                // Doubled backslashes are removed from the path before the folder is resolved. The
                // folder is only assigned when one is found or created.
                var folder = xpoItem.Session.GetOrCreateFolder(Common.OIConfig.Outlook.GetFolderByFolderPath(folderPath.Replace(@"\\", ""), true));
                if (folder.IsNotNull())
                {
                    xpoItem.Folder = folder;
                    // The configured folder's path, by which GetStoreID finds the item's store.
                    xpoItem.SessionPath = folder.FolderPath;
                }
            }
        }
        catch (Exception ex)
        {
            ex.Save(itemPropList.FolderPath);
        }

        return xpoItem;
    }
}
