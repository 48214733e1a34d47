/*
 * Assigns a ticket number to an activity, either by continuing the series already held by its
 * process (master task or linked process entry) through TicketFile, or by starting a new number
 * from the contact's client number, a year and a counter kept as a category on the contact's
 * Outlook item. The work runs only under one license name and only for activities with a contact
 * ID, Index1, Index2 and one of three Index3 values. The second method picks complete or
 * incomplete status handling from the Outlook task status.
 */
using DevExpress.Data;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.Xpo;
using Elledex.Core.Items;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Data;
using System.Linq;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using Elledex.Core.OutlookHelper;
using Outlook = Microsoft.Office.Interop.Outlook;

namespace Elledex.Core
{
    public static partial class ActivityExtension
    {
        public static void TryCreateTicketNumber(ActivityItem obj) // Index1, index2 und index3 müssen schon gesetzt sein!
        {
            if (Common.OIConfig.LizenzName.ContainsEquivalenceTo("Prilerio"))
            {
                // With no contact, the null-conditional yields null and null != false is true, so
                // a missing contact is skipped just like an empty contact ID.
                if (obj.ContactItem?.OIContactID.IsNullOrEmpty() != false || obj.Index.Index1.IsEmpty() || obj.Index.Index2.IsEmpty() || obj.Index.Index3.EqualsNone("Jahresakte", "Dauerakte", "Dauerakte Lohn")) { }
                else
                {
                    string vpn = null;
                    {
                        using UnitOfWork objDB = UnitOfWorkExtensions.CreateUnitOfWork();
                        if (obj.VorgangID.IsNotEmpty())
                        {
                            // CompareString with false compares ordinally and case-sensitively, so
                            // this is exact string equality on the process ID.
                            XPOActivity dbMaster = objDB.Query<XPOActivity>().FirstOrDefault(x => Operators.CompareString(x.VorgangID, obj.VorgangID, false) == 0 && x.IsMasterTask);
                            vpn = dbMaster?.TicketNumber;
                            if (vpn.IsEmpty())
                            {
                                // Fallback when the master has no ticket number: the first entry
                                // in a process state points, through its ElledexID, to the task
                                // that holds the number.
                                string eintragID = obj.ActivityEntries.FirstOrDefault(istVorgangEintrag)?.ElledexID;
                                if (eintragID.IsNotEmpty())
                                    vpn = objDB.Query<XPOActivity>().FirstOrDefault(x => Operators.CompareString(x.OITaskID, eintragID, false) == 0)?.TicketNumber;

                                static bool istVorgangEintrag(ActivityEntry x)
                                {
                                    if (x.OIState == EnumState.VorgangDritter) return true;
                                    return x.OIState == EnumState.Vorgang;
                                }
                            }
                        }

                        XPOContact dbContact = objDB.Query<XPOContact>().FirstOrDefault(x => Operators.CompareString(x.OIContactID, obj.ContactItem.OIContactID, false) == 0);
                        var rxZahl = new Regex("\\d+");
                        string mnr = string.Empty;
                        if (!dbContact.IsNull())
                            mnr = rxZahl.Match(dbContact.FileAs.IfEmpty("")).Value;
                        // An existing ticket number without the client number is cleared only when
                        // no process entry exists. An empty client number is contained in any
                        // string, so nothing is cleared then.
                        if (vpn.IsEmptyOrWhiteSpace() && obj.TicketNumber.IsNotEmptyOrWhiteSpace() && !obj.TicketNumber.Contains(mnr))
                        {
                            if (!obj.ActivityEntries.Any(toestList))
                            {
                                vpn = "";
                                obj.TicketNumber = "";
                            }

                            static bool toestList(ActivityEntry x)
                            {
                                if (x.OIState == EnumState.VorgangDritter) return true;
                                return x.OIState == EnumState.Vorgang;
                            }
                        }

                        if (vpn.IsEmptyOrWhiteSpace() && obj.TicketNumber.IsEmptyOrWhiteSpace())
                        {
                            if (dbContact.IsNull())
                                return;
                            if (mnr.IsEmpty())
                                return;
                            // The year is the first digit run of Index2; both Dauerakte variants
                            // use 9999 instead.
                            string jahr = rxZahl.Match(obj.Index.Index2).Value;
                            if (obj.Index.Index3.Contains("Dauerakte"))
                                jahr = "9999";
                            // All comparisons are ordinal on strings. "2016" with a start date in
                            // 2014 returns, "2014" returns, and "9999" passes.
                            if (jahr.IsNumeric() == false || Operators.CompareString(jahr, "2015", false) < 0 || May_be_2014AndAfter(jahr) == true && DateTime.Compare(obj.StartDate, new DateTime(2015, 1, 1)) < 0 || May_be_9999AndEarlier(jahr))
                                return;
                            {
                                Redemption.RDOMail rd = null;

                                // erstmal schauen ob die Kategorien noch weitere aktuelle Hinweise auf TN haben...
                                var kategorien = "";
                                try
                                {
                                    rd = OutlookController.GetRDOItem(dbContact.EntryID, true);
                                    if (rd is null)
                                        return;
                                    kategorien = rd.Categories.IfEmpty("");
                                    var iNummer = 0;
                                    // The counter is read from a category like "TN-2023#007": 7
                                    // becomes 8, giving ticket "4711-2023-008" and category
                                    // "TN-2023#008".
                                    var rk = new Regex($"TN-{jahr}#(?'zahl'\\d+)");
                                    var match = rk.Match(kategorien);
                                    if (match.Success)
                                    {
                                        int.TryParse(match.Groups[1].Value, out iNummer);
                                    }
                                    iNummer += 1;
                                    var lstTeile = new[] { mnr, jahr, iNummer.ToString().PadLeft(3, '0') };
                                    obj.TicketNumber = lstTeile.ConcatWith("-");
                                    new Action(() =>
                                    {
                                        var tnKategorie = $"TN-{lstTeile[1]}#{lstTeile[2]}";
                                        // Replace rewrites every category of that year's pattern;
                                        // without a match the new category is appended after ", ",
                                        // or set alone when there are no categories.
                                        rd.Categories = match.Success ? rk.Replace(kategorien, tnKategorie) : kategorien.IsEmpty() ? tnKategorie : $"{kategorien}, {tnKategorie}";
                                        rd.Save();
                                    }).Invoke();
                                }
                                finally
                                {
                                    // Runs on the early return above too, so the COM reference is
                                    // released on every path.
                                    OutlookExtension.ReleaseCom(ref rd);
                                }

                                // Other contacts whose FileAs contains the client number are only
                                // written to the console; the new ticket number is kept.
                                objDB.Query<XPOContact>().Where(x => x.Oid != dbContact.Oid && x.FileAs.Contains(mnr)).ForEach(db =>
                                {
                                    Console.WriteLine(@"Mehrere Kontakte mit der selben Mandanten Nummer gefunden (siehe Elledex). MandantenNr: " + mnr);
                                    Console.WriteLine("Selectierter Kontakt\r\nID: " + dbContact.Oid + @" FileAs: " + dbContact.FileAs + @" OICKontaktID: " + dbContact.OIContactID);
                                    Console.WriteLine("(Duplikat) Kontakt\r\nID: " + db.Oid + @" FileAs: " + db.FileAs + @" OICKontaktID: " + db.OIContactID);
                                });
                                // Leaving here keeps the TicketFile path below from handling a
                                // newly started series.
                                return;
                            }
                        }

                        if (obj.TicketNumber.IsEmptyOrWhiteSpace())
                        {
                            // Every path through the block above returns, so vpn is set here; its
                            // client number is the part before the first dash.
                            mnr = vpn.GetBefore("-");
                            var dbTicket = TicketFile.TryCreate(mnr);
                            if (dbTicket is null)
                                return;
                            obj.TicketNumber = dbTicket.GetNextTicketNumber(vpn);
                        }
                    }
                }

                // True for strings ordinally between "2014" and "2100", both exclusive.
                static bool May_be_2014AndAfter(string tf) => Operators.CompareString(tf, "2014", false) > 0 && Operators.CompareString(tf, "2100", false) < 0;
                // True only for strings ordinally above "9999", so "9999" itself is allowed.
                static bool May_be_9999AndEarlier(string tf) => Operators.CompareString(tf, "9999", false) > 0;
            }
        }

        public static void SetStatusItemFieldsFromStatus(ActivityItem obj)
        {
            // Only a complete Outlook status counts as complete; every other status value takes
            // the incomplete path.
            if (obj.Status.OutlookStatus == (int)Outlook.OlTaskStatus.olTaskComplete)
            {
                SetStatusComplete(obj);
            }
            else
            {
                SetStatusUnComplete(obj);
            }
        }
    }
}
