/*
 * Holds the control's backing fields and the handlers that keep the link list and its XML form in
 * step. The remove buttons change the list. Each change raises ListChanged, and links_ListChanged
 * then serializes the whole list into _EditValue. When the control sits on a ContactForm whose
 * ContactItem is set, the same string is also copied to that contact.
 */
using System.ComponentModel;
using System.Reactive.Disposables;
using System.Windows.Forms;
using DevExpress.Xpo;
using DevExpress.XtraBars;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using Elledex.Core;
using Elledex.Core.Items;
using PGK.Extensions;

namespace Elledex.Forms
{
    public partial class ContactLinkControl
    {
        // The fields behind the designer's properties.
        private IContainer components;
        private BarButtonItem _BarButtonItemOpen;
        private BarButtonItem _BarButtonItemRemove;
        private BarButtonItem _BarButtonItemRemoveAll;
        private GridView _ContactLinksGridView;
        private Elledex.VisualStudioHelper.ContainerFixComponent _ContainerFixComponent1;
        /// <summary>
        /// The serialized links. Both the EditValue setter and links_ListChanged write it, so after
        /// any list change it matches the list's current contents.
        /// </summary>
        private string _EditValue;
        private DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit _RepositoryItemMemoEdit1;
        private DevExpress.XtraEditors.Repository.RepositoryItemMemoExEdit _RepositoryItemMemoExEdit1;
        private SearchLookUpEdit _SearchLookUpEdit1;
        private XPInstantFeedbackSource _XpInstantFeedbackSource1;
        private DevExpress.XtraGrid.Columns.GridColumn _colFolderPath;
        private DevExpress.XtraGrid.Columns.GridColumn _colHobby;
        private DevExpress.XtraGrid.Columns.GridColumn _colHomeTelephoneNumber;
        private DevExpress.XtraGrid.Columns.GridColumn _colIndex1;
        private DevExpress.XtraGrid.Columns.GridColumn _colIndex2;
        private DevExpress.XtraGrid.Columns.GridColumn _colIndex3;
        private DevExpress.XtraGrid.Columns.GridColumn _colIndex4;
        private DevExpress.XtraGrid.Columns.GridColumn _colIndex5;
        private DevExpress.XtraGrid.Columns.GridColumn _colIndex6;
        private DevExpress.XtraGrid.Columns.GridColumn _colJobTitle;
        private DevExpress.XtraGrid.Columns.GridColumn _colLastModificationTime;
        private DevExpress.XtraGrid.Columns.GridColumn _colLastName1;
        private DevExpress.XtraGrid.Columns.GridColumn _colLetterClose;
        private DevExpress.XtraGrid.Columns.GridColumn _colLetterClose2;
        private DevExpress.XtraGrid.Columns.GridColumn _colLetterClose3;
        private DevExpress.XtraGrid.Columns.GridColumn _colLetterTitle;
        private DevExpress.XtraGrid.Columns.GridColumn _colLetterTitle2;
        private DevExpress.XtraGrid.Columns.GridColumn _colLetterTitle3;
        private DevExpress.XtraGrid.Columns.GridColumn _colMailingAddressCity;
        private DevExpress.XtraGrid.Columns.GridColumn _colMailingAddressCountry;
        private DevExpress.XtraGrid.Columns.GridColumn _colMailingAddressPostOfficeBox;
        private DevExpress.XtraGrid.Columns.GridColumn _colMailingAddressPostalCode;
        private DevExpress.XtraGrid.Columns.GridColumn _colMailingAddressState;
        private DevExpress.XtraGrid.Columns.GridColumn _colMailingAddressStreet;
        private DevExpress.XtraGrid.Columns.GridColumn _colMobileTelephoneNumber;
        private DevExpress.XtraGrid.Columns.GridColumn _colOIChangedBy;
        private DevExpress.XtraGrid.Columns.GridColumn _colOIChangedTime;
        private DevExpress.XtraGrid.Columns.GridColumn _colOICreationTime;
        private DevExpress.XtraGrid.Columns.GridColumn _colOICreator;
        private DevExpress.XtraGrid.Columns.GridColumn _colOfficeLocation;
        private DevExpress.XtraGrid.Columns.GridColumn _colTitle;
        private DevExpress.XtraGrid.Columns.GridColumn _colTitleAcademic;
        private DevExpress.XtraGrid.Columns.GridColumn _colTitlePredicate;
        private DevExpress.XtraGrid.Columns.GridColumn _colUser1;
        private DevExpress.XtraGrid.Columns.GridColumn _colUser2;
        private DevExpress.XtraGrid.Columns.GridColumn _colUser3;
        private DevExpress.XtraGrid.Columns.GridColumn _colUser4;
        private DevExpress.XtraGrid.Columns.GridColumn _colVorgangZustaendig;
        private DevExpress.XtraGrid.Columns.GridColumn _colWebPage;
        /// <summary>
        /// The list that currently carries the ListChanged subscription. Assign it only through the
        /// links property, which moves the handler from the old list to the new one.
        /// </summary>
        private BindingList<ContactLink> _links;

        /// <summary>The subscriptions of the control, released when its form closes.</summary>
        private readonly CompositeDisposable dispColl = new CompositeDisposable();

        /// <summary>The links are kept as XML in EditValue (the contact's ContactLinksObject) and written back to the contact of the form.</summary>
        private void links_ListChanged(object sender, ListChangedEventArgs e)
        {
            // The whole list is serialized again on every change, even a single removal, so the
            // stored string never holds a partial update.
            _EditValue = links.SaveToString();
            // FindForm walks up to the containing form. On any other host, or when ContactItem is
            // null, only _EditValue changes and the contact is left alone.
            if (FindForm() is ContactForm contactForm && contactForm.ContactItem.IsNotNull())
                contactForm.ContactItem.ContactLinksObject = _EditValue;
        }

        private void BarButtonItemRemove_ItemClick(object sender, ItemClickEventArgs e)
        {
            // The pattern match skips the removal when no row is focused or the focused row is not
            // a ContactLink. A successful Remove raises ListChanged, which writes the shortened
            // list back to the contact.
            if (((ColumnView)ContactLinksGridView).GetFocusedRow() is ContactLink link)
                links.Remove(link);
        }

        private void BarButtonItemRemoveAll_ItemClick(object sender, ItemClickEventArgs e)
        {
            // BindingList.Clear raises one Reset ListChanged event instead of one event per item.
            // links_ListChanged therefore runs once and stores the serialized empty list.
            links.Clear();
        }
    }
}
