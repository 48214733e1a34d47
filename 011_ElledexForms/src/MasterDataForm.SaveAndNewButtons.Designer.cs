namespace Elledex.Forms
{
    using global::DevExpress.XtraGrid;
    using global::Elledex.Core;
    using global::Microsoft.VisualBasic.CompilerServices;
    using global::System;
    using global::System.Linq;
    
    public partial class MasterDataForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        [PostSharp.Patterns.Diagnostics.Log]
        private void gridView1_ShowCustomizationForm(object sender, EventArgs e)
        {
            try
            {
                var view = sender as DevExpress.XtraGrid.Views.Grid.GridView;
                var form = (sender as DevExpress.XtraGrid.Views.Grid.GridView).CustomizationForm;
                form.SetDesktopLocation(System.Windows.Forms.Control.MousePosition.X - 75, System.Windows.Forms.Control.MousePosition.Y - 75);
                view.CustomizationForm.Select();
                var sch = view.CustomizationForm.Controls.OfType<DevExpress.XtraEditors.SearchControl>().FirstOrDefault();
                if (sch is not null)
                    sch.Select();
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ex.Save("");
                ProjectData.ClearProjectError();
            }
        }

        [PostSharp.Patterns.Diagnostics.Log]
        private void BarButtonItemSaveAndClose_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            if (Save())
            {
                flagSaveAndClose = true;
                Close();
            }
        }

        [PostSharp.Patterns.Diagnostics.Log]
        private void BarButtonItemSave_ItemClick1(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            Save();
        }

        [PostSharp.Patterns.Diagnostics.Log]
        private void BarButtonItemNew_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            var view = (DevExpress.XtraGrid.Views.Grid.GridView)MasterDataGridControl.MainView;
            view.ValidateEditor();
            view.AddNewRow();
            view.RefreshData();
        }
    }
}
