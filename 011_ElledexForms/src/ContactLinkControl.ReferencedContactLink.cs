/*
 * Keeps the relations grid's dock panel caption in step with its row count, positions the grid's
 * column customization form, and writes a reverse relation into another contact. When a link to
 * another contact is added, the current contact is saved if it has no ID yet. A dialog then asks
 * for the relation name and a flag, and the other contact's serialized link list is loaded from
 * Outlook, extended with a link back to this contact, and saved again. The grid layout is saved as
 * XML when the host form closes.
 */
using PGK.Extensions;
using System;
using System.ComponentModel;
using System.Linq;
using Elledex.Core;
using Elledex.Core.Items;
using Elledex.Core.OutlookHelper;

namespace Elledex.Forms
{
    public partial class ContactLinkControl : DevExpress.XtraEditors.XtraUserControl
    {

        /// <summary>
        /// Shows the grid's row count in the hosting dock panel's caption, for example 3 rows give
        /// "Beziehungen (3)" and 0 rows give plain "Beziehungen". Any exception is swallowed, so a
        /// caption update can never break the grid event that triggered it.
        /// </summary>
        void SetParentTextCount()
        {
            try
            {
                // A null Parent also passes this test, but the type check below then fails and
                // nothing is changed.
                if (Parent?.IsDisposed != true)
                {
                    if (Parent is DevExpress.XtraBars.Docking.ControlContainer)
                    {
                        int count = ContactLinksGridView.DataRowCount;
                        string caption = "Beziehungen";
                        if (count > 0)
                            caption = "{0} ({1})".FormatWith(caption, count);
                        Parent.Cast<DevExpress.XtraBars.Docking.ControlContainer>().Panel.Text = caption;
                    }
                }
            }
            catch (Exception)
            {
            }
        }

        private void GridView1_RowCountChanged(object sender, EventArgs e)
        {
            SetParentTextCount();
        }


        /// <summary>
        /// Moves the customization form 75 pixels left of and above the mouse pointer, then gives
        /// focus to its search box if it has one. Errors are passed to Save instead of being shown.
        /// </summary>
        private void gridView1_ShowCustomizationForm(object sender, EventArgs e)
        {
            try
            {
                var gridview = (DevExpress.XtraGrid.Views.Grid.GridView)sender;
                var FormCust = ((DevExpress.XtraGrid.Views.Grid.GridView)sender).CustomizationForm;
                FormCust.SetDesktopLocation(System.Windows.Forms.Control.MousePosition.X - 75, System.Windows.Forms.Control.MousePosition.Y - 75);
                gridview.CustomizationForm.Select();
                var searchc = gridview.CustomizationForm.Controls.OfType<DevExpress.XtraEditors.SearchControl>().FirstOrDefault();
                if (searchc != null)
                    searchc.Select();
            }
            catch (Exception ex)
            {
                ex.Save();
            }
        }



        /// <summary>
        /// The parameter is the ID of the other contact that receives the link. The local
        /// oiContactID is the ID of the contact open in the surrounding form, and it becomes the
        /// link target.
        /// </summary>
        void AddLinkToReferencedContact(string oicontactID)
        {
            try
            {
                // The ContactForm is searched three, then four, levels up the parent chain,
                // because the control can be nested at either depth.
                var contactform = this.Parent.Parent.Parent as ContactForm;
                if (contactform.IsNull())
                    contactform = this.Parent.Parent.Parent.Parent as ContactForm;
                if (contactform.IsNotNull())
                {
                    if(contactform.ContactItem.OIContactID.IsEmptyOrWhiteSpace())
                    {
                        // The item is saved first so that the ID read on the next line is taken
                        // from the stored contact.
                        contactform.SaveItem();
                    }
                    var oiContactID = contactform.ContactItem.OIContactID;
                    var ctrl = new InputBoxContactLinkCtrl();
                    var dialogresult = DevExpress.XtraEditors.XtraDialog.Show(ctrl, "Beziehung im ANDEREM Kontakt anlegen", System.Windows.Forms.MessageBoxButtons.OKCancel);
                    if (dialogresult == System.Windows.Forms.DialogResult.OK)
                    {
                        using var uow = Elledex.Core.Items.UnitOfWorkExtensions.CreateUnitOfWork();
                        var xpcontact = XPOExtension.GetContactByContactID(uow, oicontactID);
                        if (xpcontact.IsNotNull())
                        {
                            var contact = OutlookController.GetContactItemFromOlContact(xpcontact.EntryID, xpcontact.GetStoreID());
                            var newlist = new BindingList<ContactLink>();
                            // An empty or whitespace link string leaves the new list empty, so the
                            // first link starts a fresh list.
                            if (contact.ContactLinksObject.IsNotEmptyOrWhiteSpace())
                            {
                                SerializationExtension.LoadFromString(ref newlist, contact.ContactLinksObject);
                            }
                            // The checkbox value is converted with VB boolean rules, and the combo
                            // box text becomes the relation name.
                            newlist.Add(new ContactLink() { IsActivityDistListMember = Microsoft.VisualBasic.CompilerServices.Conversions.ToBoolean(ctrl.ceKeep.EditValue), OIContactID = oiContactID, Relation = ctrl.teName.Text });
                            contact.ContactLinksObject = newlist.SaveToString();
                            contact.SaveToOutlook();
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // If any step fails, the user is asked to open the other contact and add the
                // relation by hand.
                ex.Show("Die Beziehung konnte dem anderem Kontakt nicht hinzugefügt werden." + Microsoft.VisualBasic.Constants.vbCrLf.Repeat(2) + "Bitte Öffnen Sie den anderen Kontakt und ergänzen die Beziehung dort.");

            }
        }

        private partial class InputBoxContactLinkCtrl : DevExpress.XtraEditors.XtraUserControl
        {
            /// <summary>
            /// Holds the relation name that the user types or picks in the dialog.
            /// </summary>
            internal DevExpress.XtraEditors.ComboBoxEdit teName;
            /// <summary>
            /// Its value is stored as IsActivityDistListMember on the new link.
            /// </summary>
            internal DevExpress.XtraEditors.CheckEdit ceKeep;
        }


        private void HandleFormClosing(System.Reactive.EventPattern<global::System.Windows.Forms.FormClosingEventArgs> eventPattern)
        {
            SaveLayout();
        }

        private void SaveLayout()
        {
            // The layout is only saved while the grid is still placed on a form.
            if (ContactLinksGridView.GridControl.FindForm().IsNotNull())
                ContactLinksGridView.SaveLayoutToXml(true, "", false, false);
        }
    }
}
