/*
 * Reacts to edits in the timer control's activity lookup and type combo box. A change of activity
 * copies that activity's cost rates into the shared _timerInfos. A validated change of type
 * rebuilds the appointment subject from the current user's short sign, a type prefix and the
 * subject text with any old bracket prefixes stripped. A static property chooses which button list
 * the timer shows.
 */
using DevExpress.Dashboard.Commands;
using DevExpress.XtraBars;
using DevExpress.XtraEditors;
using Elledex.Core;
using static Elledex.Core.Items.MasterData;
using static PGK.Extensions.ObjectExtensions;
using static PGK.Extensions.StringExtensions;
using System;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using PGK.Extensions;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

#pragma warning disable
namespace Elledex.Forms
{
    public partial class TimerControl : XtraUserControl
    {
        private void TerminTaetigkeitLookUpEdit_EditValueChanged(object sender, EventArgs e)
        {
            // Cost rates are only copied while the control is enabled; edits made while it is
            // disabled leave _timerInfos unchanged.
            if (Enabled)
            {
                try
                {
                    // Nothing is copied when the lookup has no selected row, so the previous rates
                    // stay in place.
                    var row = (Work)TerminTaetigkeitLookUpEdit.GetSelectedDataRow();
                    if (ObjectExtensions.IsNotNull(row))
                    {
                        _timerInfos.TerminKostensatz = row.Cost;
                        _timerInfos.TerminKostensatzIntern = row.CostIntern;
                        _timerInfos.TerminKostensatzMA = row.CostIntern;
                    }
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    // The message separates its two sentences with two line breaks.
                    PGK.Extensions.MiscellaneousExtension.Show(ex, string.Format(
                        "Es gab ein Problem beim Setzen der \"Terminkostensätze\"{0}Bitte öffnen Sie den Termin und wechseln und speichern die \"Termintätigkeit\" erneut.", StringExtensions.Repeat("\r\n", 2)));
                    ProjectData.ClearProjectError();
                }
            }
        }

        private void SetSubject()

        {
            var shortSign = string.Empty;
            try
            {
                // If no user matches the current user name, shortSign stays empty and no
                // short-sign bracket is added.
                var user = Elledex.Core.Common.MDB.GetUserFromName(Elledex.Core.Common.Benutzer);
                if (ObjectExtensions.IsNotNull(user))
                {
                    shortSign = user.ShortSign;
                }

                var prefix = "";
                switch (ComboBoxEditTyp.EditValue)
                {
                    case "TerminAbrechnung":
                        {
                            prefix = "[TA]";
                            break;
                        }

                    case "Zeitnachweis":
                        {
                            prefix = "[ZN]";
                            // Im Zeitnachweis wird automatisch "Intern" eingesetzt
                            CheckEditIntern.EditValue = true;
                            break;
                        }

                    default:
                        {
                            prefix = "";
                            break;
                        }
                }

                // An empty subject becomes "" so the index searches and Trim below always have a
                // string to work on.
                string subject = AppointmentSubject;
                if (subject.IsEmpty())
                {
                    subject = "";
                }

                // Remove prefix if any
                var subjeckIndex = subject.LastIndexOf("]:");
                if (subjeckIndex > 0)
                {
                    subject = subject.Substring(subjeckIndex + 2);
                }
                else
                {
                    subjeckIndex = subject.LastIndexOf("]");
                    if (subjeckIndex > 0)
                    {
                        subject = subject.Substring(subjeckIndex + 1);
                    }
                }


                var newSubject = "";
                if (shortSign.IsNotEmpty())
                {
                    newSubject = "[{0}]".FormatWith(shortSign);
                }

                if (prefix.IsNotEmpty())
                {
                    newSubject += prefix;
                }

                // Continuing the example with short sign "AB" and type "TerminAbrechnung" gives
                // "[AB][TA]: Meeting". With no short sign and no prefix, only the trimmed text is
                // kept.
                if (newSubject.IsEmpty())
                {
                    newSubject = subject.Trim();
                }
                else
                {
                    newSubject += ": " + subject.Trim();
                }

                // only if the subject was actually changed
                if (Operators.CompareString(_timerInfos.VorgangBetreff, newSubject, false) != 0)
                {
                    AppointmentSubject = newSubject;
                }

                try
                {
                    (Parent?.Parent as PreviewControl).TextEditAppointmentSubject.Select();
                    ComboBoxEditTyp.Select();
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    ProjectData.ClearProjectError();
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                Common.ShowError(ex, false, "");
                ProjectData.ClearProjectError();
            }
        }

        private void ComboBoxEditTyp_Validated(object sender, EventArgs e)
        {
            // The subject is only rebuilt when the validated value differs from the previous one.
            if (ComboBoxEditTyp.EditValue != ComboBoxEditTyp.OldEditValue)
            {
                SetSubject();
            }
        }

        public static BindingList<Elledex.Core.Items.MasterData.Button> TimerButtonConfig
        {
            get
            {
                // When the timer button list is null or empty, the activity buttons are used
                // instead.
                if (ObjectExtensions.IsNull(Elledex.Core.Common.MDB.TimerButtons) || Elledex.Core.Common.MDB.TimerButtons.Any() == false)
                {
                    return Elledex.Core.Common.MDB.ActivityButtons;
                }
                else
                {
                    return Elledex.Core.Common.MDB.TimerButtons;
                }
            }
        }
    }
}
