/*
 * Keeps the recorder form's ribbon in step with the recorder: handlers react to its
 * recording-state, file-ready and play-mode notifications, a menu click flips play mode, and a
 * timer animates the recording progress bar. Play mode decides whether the save-and-close and
 * record-status buttons can be used. The file-ready handler passes the path on to the form's
 * subscribers, along with the form's flagNewFile value.
 */
using System;
using PGK.Extensions;
using System.Reactive.Linq;
using Elledex;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraBars;
using PostSharp.Patterns.Diagnostics;

[assembly: Log(AttributeTargetTypes = "Elledex.Forms.*",
               AttributeExclude = false)]
namespace Elledex.Forms
{
    public partial class ElledexRecorderForm : RibbonForm
    {
        private void wmp_NewRecButtonState(ElledexRecorder.RecState state)
        {
            BarButtonItemChangeRecStatus.Caption = Enum.GetName(state.GetType(), state);
            // The image is chosen by the state's name: "Pause" shows image 37, and every other
            // state shows 38.
            if (Enum.GetName(state.GetType(), state) == "Pause")
            {
                BarButtonItemChangeRecStatus.LargeImageIndex = 37;
                BarButtonItemChangeRecStatus.ImageIndex = 37;
            }
            else
            {
                BarButtonItemChangeRecStatus.LargeImageIndex = 38;
                BarButtonItemChangeRecStatus.ImageIndex = 38;
            }
        }

        private void wmp_FileReady(string filepath)
        {
            // Nothing is raised when no handler has subscribed.
            RecordFinishedEvent?.Invoke(this, new RecordFinishedEventArgs
            { FilePath = filepath, NewRecordFile = flagNewFile });
        }

        private void ElledexRecorder_PlayModusStateChanged(bool playmodus) {
            if (playmodus == true)
            {
                BackColor = System.Drawing.Color.Gainsboro;
                BarButtonItemSaveAndClose.Enabled = true;
                BarButtonItemChangeRecStatus.Enabled = true;
            }
            else
            {
                BackColor = System.Drawing.Color.DimGray;
                BarButtonItemSaveAndClose.Enabled = false;
                BarButtonItemChangeRecStatus.Enabled = false;
            }
        }

        private void PlaymodusToolStripMenuItem_Click(System.Object sender, System.EventArgs e)
        {
            ElledexRecorder.Playmodus = !ElledexRecorder.Playmodus;
        }

        private void recTimer_Tick(System.Object sender, System.EventArgs e)
        {
            // Any conversion error is swallowed, so a bad value skips only this tick.
            try
            {
                // Wraps the bar: 95 becomes 100, then 100 resets to 0 and becomes 5.
                if (Convert.ToInt32(BarEditItemProgressBarRec.EditValue) == 100)
                {
                    BarEditItemProgressBarRec.EditValue = 0;
                }
                BarEditItemProgressBarRec.EditValue = Convert.ToInt32(BarEditItemProgressBarRec.EditValue) + 5;
            }
            catch (Exception)
            {
            }
        }
    }
}
