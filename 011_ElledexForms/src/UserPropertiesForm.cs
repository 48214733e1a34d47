/*
 * Shows user-defined properties in a dialog. The constructor builds the designer controls, has the
 * layout helper generate controls from the given table into the layout control, and keeps the
 * table in a field. The toolbar close button closes the form.
 */
using System;
using System.Runtime.CompilerServices;
using Elledex.Core.Items;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Forms
{
    public partial class UserPropertiesForm
    {
        public UserPropertiesForm(dsUserProperties.UserPropertyDataTable tblUserProperties)
        {
            try {
                InitializeComponent();
                // Runs after InitializeComponent, because UserPropertiesLayoutControl stays null
                // until then.
                UserPropertiesLayoutControlHelper.AddUserPropertiesControls(tblUserProperties, UserPropertiesLayoutControl, false, false);
                ups = tblUserProperties;
            }
            catch (Exception ex) {
                throw;
            }

        }

        private dsUserProperties.UserPropertyDataTable _ups;

        private dsUserProperties.UserPropertyDataTable ups
        {
            get
            {
                return _ups;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _ups = value;
            }
        }

        private void BarButtonClose_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try {
                // Reached through the ItemClick handler that the BarButtonClose setter attaches
                // when InitializeComponent assigns the button.
                Close();
            }
            catch (Exception ex) {
                throw;
            }
        }
    }
}
