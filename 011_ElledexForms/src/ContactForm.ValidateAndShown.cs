/*
 * Part of the contact editing form: it reacts to touch-UI style changes, validates child controls,
 * starts editing once the form is shown, closes on command, and wires phone-number validation onto
 * tagged text boxes. During validation, every grid lookup editor is briefly switched to prefix
 * filtering and title updates are suppressed while the base validation runs.
 */
using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Data;
using System.Reactive;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraBars.Docking;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraLayout;
using Elledex.Core;
using Elledex.Core.Items;
using Elledex.Enums;
using PGK.Extensions;
using Thinktecture.DataObjectModel.Validation;
using Elledex.SearchEngine;
using DataObjectModel = Thinktecture.DataObjectModel;
using PostSharp;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Forms
{
    public partial class ContactForm : DevExpress.XtraBars.Ribbon.RibbonForm, IValidateChildrenWorkaround
    {
        private void ContactForm_StyleChanged(object sender, System.EventArgs e)
        {
            // In touch mode every dock panel is set to auto-hide, whether or not the mode actually
            // changed.
            if (DevExpress.XtraEditors.WindowsFormsSettings.TouchUIMode == DevExpress.LookAndFeel.TouchUIMode.True)
                DockManager1.SetVisibilityToDockPanels(DockVisibility.AutoHide);

            // The form reloads only when the current touch mode no longer equals touchChanged, and
            // it does so without saving its settings.
            if (touchChanged != (DevExpress.XtraEditors.WindowsFormsSettings.TouchUIMode == DevExpress.LookAndFeel.TouchUIMode.True))
                ReloadFormWithOutSaveFormSettings(false);
        }

        private bool ValidateChildren()
        {
            doNotSetTitle = true;
            // Only editors placed directly in the layout control's Controls collection are
            // covered, and the lazy query is enumerated again by each ForEach.
            var gridLookUpEdits = ElledexItemFormLayoutControl.Controls.OfType<DevExpress.XtraEditors.GridLookUpEdit>();
            gridLookUpEdits.ForEach(c => c.Properties.PopupFilterMode = PopupFilterMode.StartsWith);
            var result = base.ValidateChildren();
            // Filtering is set back to Contains afterwards, whatever mode each editor had before.
            gridLookUpEdits.ForEach(c => c.Properties.PopupFilterMode = PopupFilterMode.Contains);
            doNotSetTitle = false;
            return result;
        }

        private async void ElledexItemForm_Shown(object sender, System.EventArgs e)
        {
            // Shown: the contact is edited from now on, its changes recorded until it is saved (SaveItem
            // ends in edit again, and CheckIfLetterPropertiesOverwrite waits for the form to show).
            flagShown = true;
            ContactItem.BeginEdit();
            // The load starts on the thread pool after BeginEdit, so the contact is already in
            // edit mode while it runs.
            await Task.Run(LoadAdditionalInformationAsync);
        }

        private void cmdClose_Click(object sender, System.EventArgs e)
        {
            Close();
        }

        private void SetHandlerPhoneTextEdit(bool remove = false)
        {
            var txtControls = ElledexItemFormLayoutControl.Controls.OfType<TextEdit>().Where(c => (c.Tag as string) == "PhoneNumberValidator");
            foreach (TextEdit txtBox in txtControls)
            {
                // Each call with remove false adds one more subscription, so calls that attach and
                // detach must be paired to avoid running the validation twice.
                if (remove)
                    txtBox.Validating -= PhoneNumberTextEdit_Validating;
                else
                    txtBox.Validating += PhoneNumberTextEdit_Validating;
            }
        }
    }
}
