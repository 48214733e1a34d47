namespace Elledex.Forms {
    using System;
    
    
    /// <summary>
    ///Repräsentiert die Windows Forms-Klasse für Termine.
    ///</summary>
    /// <remarks>
    ///Die Klasse übernimmt die Funktionalität von<see cref="System.Windows.Forms.Control"/> und stellt diese für das Designertool zur Verfügung.
    ///</remarks>
    public partial class AppointmentViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm {
        private void DockPanelPreview_Expanding(object sender, DevExpress.XtraBars.Docking.DockPanelCancelEventArgs e) {
            this.throttlePreview.Process(()=> this.LoadPreviewFromTerminRow());
        }

        private void UnloadPreviewControl() {
            try {
                if (this.throttlePreview != null) { this.throttlePreview.Cancel(); }
                if (this.PreviewControl1 != null) { this.PreviewControl1.Unload(); }
            } catch (Exception ex) {
                ex.Save();
            }
        }

        private void ActivityEntriesGridView_DataSourceChanged(object sender, EventArgs e) {
            if (this.GridViewTermine.FocusedRowModified) {
                this.UnloadPreviewControl();
            }
        }

        private void LoadPreviewFromTerminRow(bool forceLoad = false) {
            try {
                if (!this.IsDisposed && (DockPanelPreview.Visible | forceLoad) && this.BarButtonItemAuswertung.Enabled) {
                    this.PreviewControl1.LoadFromAppointment(this.GridViewTermine.GetFocusedRowCellValue(colEntryID)?.ToString());
                }
            } catch (Exception) { }
        }

        private void GridViewTermine_KeyDown1(object sender, System.Windows.Forms.KeyEventArgs e) {
            this.throttlePreview.Cancel();
            this.throttlePreview.Process(() => this.LoadPreviewFromTerminRow());

            this.throttleUserProperties.Cancel();
            this.throttleUserProperties.Process(() => this.LoadUserpropertiesFromTerminRow());
        }
    }
}
