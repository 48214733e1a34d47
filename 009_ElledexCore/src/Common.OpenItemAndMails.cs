/*
 * Opens existing Outlook items by entry ID and builds two kinds of new mail: an offer of free
 * periods assembled from an HTML file, and a support request carrying system details and a zipped
 * error log. OpenItem looks the item up through Redemption, falls back to a given store, displays
 * it and always releases the COM reference. Both mail builders rely on the shared OutlookInstance
 * and branch on OutlookVersion. A static event lets listeners react when MailInspectorClose is
 * called.
 */
using Microsoft.VisualBasic;
using System;
using System.IO;
using System.Linq;
using PostSharp.Aspects;
using PostSharp.Extensibility;
using System.Reflection;
using Newtonsoft.Json;
using System.Windows.Media.Animation;
using Microsoft.Office.Interop.Outlook;
using Microsoft.Win32;
using System.Drawing.Printing;
using System.CodeDom;
using Microsoft.VisualBasic.CompilerServices;
using DevExpress.XtraGrid;
using DevExpress.XtraPrinting;
using DevExpress.XtraGrid.Views.Card;
using System.Collections.Concurrent;
namespace Elledex.Core
{
    public static partial class Common
    {


        public static bool OpenItem(string entryID, string storeID = null)
        {
            // Stays false unless the item is actually displayed.
            bool OpenItemRet = default;
            // Everything from the first '#' on is dropped, so "AB12#3" is looked up as "AB12".
            if (entryID.Contains("#"))
                entryID = entryID.Substring(0, entryID.IndexOf("#"));
            Redemption.RDOMail objOutItem = null;
            try
            {
                try
                {
                    try
                    {
                        // The first lookup uses the entry ID alone.
                        objOutItem = OutlookHelper.OutlookController.GetRDOItem(entryID);
                    }
                    catch (System.Exception ex)
                    {
                        // The second lookup runs only when the first throws and a store ID is
                        // given; it looks in that store.
                        if (storeID.IsNotEmpty())
                            objOutItem = OutlookHelper.OutlookController.GetRDOItem(entryID, false, 0, storeID);
                    }
                }
                catch (System.Exception ex)
                {
                    // Shown only when the store lookup itself throws; control then reaches the
                    // null check below, which returns false.
                    ex.Show("Das Element wurde bereits gelöscht oder Sie haben keine Berechtigung dieses Element anzuzeigen!");
                }

                // Null here also covers a failed first lookup with an empty store ID, which
                // returns false without any message.
                if (objOutItem.IsNotNull())
                {
                    objOutItem.Display();
                    SetOutlookApplicationFocus();
                    OpenItemRet = true;
                }
                else
                {
                    OpenItemRet = false;
                }
            }
            catch (System.Exception ex)
            {
                ex.Show("");
                OpenItemRet = false;
            }
            finally
            {
                // Runs on every path, including after a successful Display.
                OutlookExtension.ReleaseCom(ref objOutItem);
            }

            return OpenItemRet;
        }


        public static void CreateMailFreizeiten(string datum, string filename)
        {
            try
            {
                var myMail = (MailItem)OutlookInstance.CreateItem(OlItemType.olMailItem);

                string myStatictextHeader = "Sehr geehrte Damen und Herren,";
                string myStatictextFooter = "für den angefragten Zeitraum stehen folgende Freizeiten zur Verfügung:";
                myMail.Subject = "Freizeiten für Zeitraum: " + datum;
                // The mail is displayed before HTMLBody is read, so the captured body is what the
                // opened inspector holds; it is appended after the new text further down.
                myMail.Display();
                string myHTMLBody = myMail.HTMLBody;
                string mySignatur = "";
                string mySignaturRTF = "";
                DateTime Myticks = DateAndTime.Now;
                // The tick count of the current time serves as a marker string that is unlikely to
                // occur in the body already.
                string RandomText = Conversions.ToString(Myticks.Ticks);

                if (OutlookVersion < OLVersion.OL2007)
                {
                    // The marker is put in front of the plain body and then found in the
                    // lowercased HTML body. The markup from the first "<p>" before it through the
                    // first "</font>" becomes a lowercase template, with the marker replaced by
                    // "{0}".
                    myMail.Body = RandomText + myMail.Body;
                    string text = myMail.HTMLBody.ToLower();
                    mySignatur = text.Substring(0, text.IndexOf(RandomText));
                    mySignatur = text.Substring(mySignatur.IndexOf("<p>"));
                    mySignatur = mySignatur.Substring(0, mySignatur.IndexOf("</font>") + "</font>".Length).Replace(RandomText, "{0}");
                    mySignaturRTF = mySignatur;
                }

                // From Outlook 2007 on no signature template is built, so header and footer go into one
                // fixed MsoNormal paragraph instead.
                if (OutlookVersion >= OLVersion.OL2007)
                {
                    myStatictextHeader = string.Format("<p class=MsoNormal>{0}<br><br>{1}<o:p></o:p></p><br><br>", myStatictextHeader, myStatictextFooter);
                }
                else
                {
                    // Header and footer each pass through the same template, so both get the
                    // formatting found around the marker, followed by two line breaks.
                    myStatictextHeader = string.Format(mySignatur, myStatictextHeader) + string.Format(mySignaturRTF, myStatictextFooter) + "<br><br>";
                }

                if (OutlookVersion < OLVersion.OL2007)
                {
                    // Here the header sits inside BODY, while the file text and the captured body
                    // follow "</BODY>" but stay before "</HTML>".
                    myMail.HTMLBody = string.Format("<HTML><BODY>{0}</BODY>{1}{2}</HTML>", myStatictextHeader, My.MyProject.Computer.FileSystem.ReadAllText(filename), myHTMLBody);
                }
                else
                {
                    myStatictextHeader = string.Format("<HTML><BODY>{0}</BODY></HTML>", myStatictextHeader);
                    // Here the file text and the captured body come after the closing "</HTML>". A
                    // missing file makes ReadAllText throw, and the catch below reports it.
                    myMail.HTMLBody = myStatictextHeader + My.MyProject.Computer.FileSystem.ReadAllText(filename) + myHTMLBody;
                }

                myMail = null;
            }
            catch (System.Exception ex)
            {
                ShowError(ex);
            }
        }

        /// <summary>Raised by MailInspectorClose when a mail's inspector has closed.</summary>
        public static event Action MailInspectorCloseEvent
        {
            add { MailInspectorCloseEventEvent += value; }
            remove { MailInspectorCloseEventEvent -= value; }
        }

        private static Action MailInspectorCloseEventEvent;

        public static void MailInspectorClose()
        {
            // Copying the delegate first means a handler removed between the null check and the
            // call cannot leave a null to invoke.
            var mMailInspectorCloseEventEvent = Common.MailInspectorCloseEventEvent;
            if (mMailInspectorCloseEventEvent != null)
                mMailInspectorCloseEventEvent();
        }


        public static void CreateSupportMail()
        {
            try
            {
                // The offline block is skipped when the API kind is MSGraph.
                if (IsDocFolderOffline && APIOI.ApiType != APIOI.ApiKind.MSGraph)
                {
                    "Diese Funktion steht im Offlinemodus nicht zur Verfügung!{0}{0}Bitte überprüfen Sie Ihre Netzwerkverbindungen.".FormatWith("\r\n").ShowMsgBox();
                }
                else
                {
                    var myMail = (MailItem)OutlookInstance.CreateItem(OlItemType.olMailItem);
                    if (OutlookVersion > OLVersion.OL2007)
                    {
                        try
                        {
                            // Outlook account collections start at 1, so this picks the first
                            // account. If that fails, the exception is ignored and the default
                            // sending account stays.
                            myMail.SendUsingAccount = OutlookInstance.Session.Accounts[1];
                        }
                        catch (System.Exception ex)
                        {
                        }
                    }

                    var ComputerInfo = new Microsoft.VisualBasic.Devices.ComputerInfo();
                    string OSBit = "(32bit)";
                    // The operating system's bitness is inferred only from whether the SysWow64
                    // folder exists.
                    if (Directory.Exists(@"C:\WINDOWS\SysWow64"))
                        OSBit = "(64bit)";
                    string OLBit = "(32bit)";
                    if (IsOLx64())
                        OLBit = "(64bit)";


                    myMail.Subject = string.Format("Supportanfrage Outlook Elledex {0} - {1}", OIVersion, OIConfig.LizenzName);

                    // A fixed default recipient is used when no support address is configured.
                    if (string.IsNullOrEmpty(OIConfig.SupportMailAdresse))
                    {
                        myMail.To = "support@vendor.example";
                    }
                    else
                    {
                        myMail.To = OIConfig.SupportMailAdresse;
                    }

                    // "{0}" becomes CRLF; the placeholders after it take the OS name, OS version,
                    // OS bitness, Outlook version string and Outlook bitness, in that order.
                    string strBody = "Bitte ergänzen Sie ggf. die folgenden Angaben:{0}{0}Aktuelle Software:{0}{1} v{2} {3}{0}MS Outlook v{4} {5}{0}{0}"
                                        .FormatWith("\r\n", ComputerInfo.OSFullName, ComputerInfo.OSVersion, OSBit, OutlookVersionString, OLBit);
                    strBody += "Bitte beschreiben Sie, was Sie unmittelbar vor Auftreten des Fehlers gemacht haben und wie sich der Fehler bemerkbar macht.{0}{0}"
                                        .FormatWith("\r\n");

                    myMail.Body = strBody;
                    myMail.Attachments.Add(GetErrorLogFileZip(), Type.Missing, Type.Missing, Type.Missing);
                    myMail.GetInspector.Activate();
                    myMail.GetInspector.Activate();
                    // SendKeys goes to the active window, so the inspector is activated first.
                    // Ctrl+End then places the cursor at the end of the body, below the prompts.
                    System.Windows.Forms.SendKeys.Send("^{END}");
                    myMail = null;
                    SetOutlookApplicationFocus();
                }
            }
            catch (System.Exception ex)
            {
                ShowError(ex);
            }
        }

    }
}
