namespace Elledex.Forms
{
    public partial class ElledexRecorderForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        private void BarButtonItemModus_ItemClickA(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            this.ElledexRecorder.ChangeRecMode(ElledexRecorder.RecMode.Anfügen);
        }

        private void BarButtonItemModus_ItemClickE(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            this.ElledexRecorder.ChangeRecMode(ElledexRecorder.RecMode.Einfügen);
        }

        private void BarButtonItemModus_ItemClickUE(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            this.ElledexRecorder.ChangeRecMode(ElledexRecorder.RecMode.Überschreiben);
        }

        private void BarButtonItemActivatePhilipsConfig_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            SetConfigPhilips();
        }

        private void BarCheckItemJumpToStartAfterRecord_CheckedChanged(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            this.ElledexRecorder.JumpToStartAfterRecord = BarCheckItemJumpToStartAfterRecord.Checked;
            if (settings is object)
            {
                settings.JumpToStartAfterRecording = BarCheckItemJumpToStartAfterRecord.Checked;
            }
        }
    }
}
