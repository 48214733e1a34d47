/*
 * Keeps the recorder form's ribbon status items in step with the recorder and formats lengths for
 * display. One static helper turns a numeric length into a "whole:fraction" string, and another
 * writes an embedded hotkey profile to the user's Documents folder and tells the user to import
 * it. Three handlers update the caption, the record-status button, the progress bar and the mode
 * check buttons from length, state and mode notifications.
 */
using PGK.Extensions;
using System;
using DevExpress.XtraBars;
using Elledex.Core;

namespace Elledex.Forms
{
    public partial class ElledexRecorderForm : global::DevExpress.XtraBars.Ribbon.RibbonForm
    {
        /// <summary>
        /// Splits the default string form of the number on a comma, so 3.5 rendered as "3,5" gives
        /// "3:50" and 7 gives "7:00"; text with no comma goes whole before ":00".
        /// </summary>
        public static string GetLengthString(double length)
        {
            string wholePart = "00";
            string fractionPart = "00";
            wholePart = Convert.ToString(length).Split(',') [0];

            if (Convert.ToString(length).Split(',').Length == 2)
            {
                fractionPart = Convert.ToString(length).Split(',') [1];
                if (fractionPart.Length == 1)
                    fractionPart = fractionPart + "0";
                try
                {
                    // Truncates rather than rounds, so "345" becomes "34".
                    fractionPart = fractionPart.Substring(0, 2);
                }
                catch (Exception)
                {
                }
            }
            return string.Format("{0}:{1}", wholePart, fractionPart);
        }

        public static void SetConfigPhilips()
        {
            try
            {
                // Overwrites any existing file of that name.
                System.IO.File.WriteAllBytes(System.IO.Path.Combine(global::Microsoft.VisualBasic.FileIO.SpecialDirectories.MyDocuments, "ElledexRecorder - Philips Hotkey Configfile.pacc"), Elledex.Forms.My.Resources.Resources.ElledexRecorder___Philips_Hotkey_Configfile);
                Core.ControlExtension.ShowMsgBox("Profildatei liegt in Ihrem Dokumentenverzeichnis{0}{0}Bitte importieren Sie das Profil im Philips Studio und überschreiben Ihre aktuellen Einstellungen für einen reibungslosen Betrieb mit OutlookElledex".FormatWith("\r\n"));
            }
            catch (Exception ex)
            {
                PGK.Extensions.MiscellaneousExtension.Show(ex, "");
            }
        }


        private void wmp_NewLength(string lengthString)
        {
            {
                try
                {
                    // Marshals the caption update onto the UI thread; other exceptions are
                    // swallowed.
                    Core.SynchronizationContextExtension.RunInUIThread(this, () => 
                    {
                        BarStaticItemPlayState.Caption = lengthString;
                    });
                }
                catch (InvalidOperationException ivex)
                {
                    Core.Common.ShowError(ivex, false, "");
                }
                catch (Exception)
                {
                }
            }
        }

        private void ElledexRecorder_NewState(string state)
        {
            BarStaticItemPlayState.Caption = state;
            // Only the exact state "Abspielen" disables the button, while any state containing
            // "Aufnahme" shows the progress bar.
            BarButtonItemChangeRecStatus.Enabled = state != "Abspielen";
            BarEditItemProgressBarRec.SetVisibility(state.Contains("Aufnahme"));
        }

        private void ElledexRecorder_NewRecMode(ElledexRecorder.RecMode mode)
        {
            // Clearing all three first leaves exactly one checked; any mode other than the first
            // two checks Ueberschreiben.
            BarButtonItemModusAnfügen.Checked = false;
            BarButtonItemModusEinfügen.Checked = false;
            BarButtonItemModusUeberschreiben.Checked = false;
            if (mode == ElledexRecorder.RecMode.Anfügen)
            {
                BarButtonItemModusAnfügen.Checked = true;
            }
            else if (mode == ElledexRecorder.RecMode.Einfügen)
            {
                BarButtonItemModusEinfügen.Checked = true;
            }
            else
            {
                BarButtonItemModusUeberschreiben.Checked = true;
            }
        }
    }
}
