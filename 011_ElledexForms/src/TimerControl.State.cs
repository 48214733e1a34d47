using DevExpress.XtraLayout.Utils;
using Elledex.Core;

namespace Elledex.Forms;

/// <summary>The timer's entry row, subject and time group as its hosts (TimerForm, PreviewControl) read and set them.</summary>
public partial class TimerControl
{
    /// <summary>The entry the timer's editors show and edit (a host sets the appointment's row).</summary>
    public dsTermin.TerminRow TimerInfos
    {
        get => _timerInfos;
        set
        {
            _timerInfos = value;
            if (value != null) TerminRowBindingSource.DataSource = value;
        }
    }

    public string AppointmentSubject { get => _AppointmentSubject; set => _AppointmentSubject = value; }

    public LayoutVisibility GroupTimeVisibility { get => LayoutControlGroupTime.Visibility; set => LayoutControlGroupTime.Visibility = value; }

    /// <summary>A control that no host gave an entry starts on a blank row.</summary>
    private void TimerControl_Load(object sender, System.EventArgs e)
    {
        if (TimerInfos is null)
            ResetTimerInfos();
    }

    /// <summary>A timer text chosen from the memo's menu goes into the memo, as its shortcut key does.</summary>
    private void MenuItemClicked(object sender, System.EventArgs e) =>
        MemoeditAdd((Elledex.Core.Items.MasterData.Button)((DevExpress.Utils.Menu.DXMenuItem)sender).Tag);
}
