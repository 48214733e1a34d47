/*
 * Wraps the designer's backing fields in properties and binds the control to an activity. Setting
 * VerteilerGridView moves the double-click, popup-menu and row-count handlers from the old view to
 * the new one. Setting Activity creates the row menu, loads the activity's recipient list if it
 * has none yet, hands that list to RealTimeSource1 and updates the parent's count. Stt.Captions is
 * static, so every instance shares the caption overrides that LoadCaptions reads.
 */
using System;
using System.Collections.Generic;
using DevExpress.Data;
using DevExpress.Utils;
using DevExpress.XtraBars;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid;
using Elledex.Core.Items;

namespace Elledex.Forms
{
    // The properties behind the designer's fields (VerteilerControl.cs), which no piece declared; the grid
    // view's setter wires the handlers that VerteilerControl.CaptionsAndEvents.cs and VerteilerControl.EditContactAndPopupMenu.cs hold.
    public partial class VerteilerControl
    {
        /// <summary>
        /// Activity puts the recipient list into this source's DataSource; replacing the source
        /// itself through this setter has no other side effects.
        /// </summary>
        internal RealTimeSource RealTimeSource1 { get => _RealTimeSource1; set => _RealTimeSource1 = value; }
        internal GridControl VerteilerGridControl { get => _VerteilerGridControl; set => _VerteilerGridControl = value; }
        /// <summary>
        /// VerteilerControl_HandleCreated binds the first three items of this editor to the
        /// recipient types by position, so it must hold at least three items.
        /// </summary>
        internal RepositoryItemImageComboBox RepositoryItemImageComboBox1 { get => _RepositoryItemImageComboBox1; set => _RepositoryItemImageComboBox1 = value; }
        internal GridColumn colOid { get => _colOid; set => _colOid = value; }
        internal GridColumn colAdrFeld1 { get => _colAdrFeld1; set => _colAdrFeld1 = value; }
        internal GridColumn colAdrFeld2 { get => _colAdrFeld2; set => _colAdrFeld2 = value; }
        internal GridColumn colAdrFeld3 { get => _colAdrFeld3; set => _colAdrFeld3 = value; }
        internal GridColumn colAdrFeld4 { get => _colAdrFeld4; set => _colAdrFeld4 = value; }
        internal GridColumn colAdrFeld5 { get => _colAdrFeld5; set => _colAdrFeld5 = value; }
        internal GridColumn colAdrFeld6 { get => _colAdrFeld6; set => _colAdrFeld6 = value; }
        internal GridColumn colAdrFeld7 { get => _colAdrFeld7; set => _colAdrFeld7 = value; }
        internal GridColumn colAdrFeld8 { get => _colAdrFeld8; set => _colAdrFeld8 = value; }
        internal GridColumn colIndex1 { get => _colIndex1; set => _colIndex1 = value; }
        internal GridColumn colIndex2 { get => _colIndex2; set => _colIndex2 = value; }
        internal GridColumn colIndex3 { get => _colIndex3; set => _colIndex3 = value; }
        internal GridColumn colIndex4 { get => _colIndex4; set => _colIndex4 = value; }
        internal GridColumn colIndex5 { get => _colIndex5; set => _colIndex5 = value; }
        internal GridColumn colIndex6 { get => _colIndex6; set => _colIndex6 = value; }
        internal GridColumn colEntryID { get => _colEntryID; set => _colEntryID = value; }
        internal GridColumn colOIContactID { get => _colOIContactID; set => _colOIContactID = value; }
        internal GridColumn colFolderPath { get => _colFolderPath; set => _colFolderPath = value; }
        internal GridColumn colFolderName { get => _colFolderName; set => _colFolderName = value; }
        internal GridColumn colBirthday { get => _colBirthday; set => _colBirthday = value; }
        internal GridColumn colCreationTime { get => _colCreationTime; set => _colCreationTime = value; }
        internal GridColumn colLastModificationTime { get => _colLastModificationTime; set => _colLastModificationTime = value; }
        internal GridColumn colTitle { get => _colTitle; set => _colTitle = value; }
        internal GridColumn colTitleAcademic { get => _colTitleAcademic; set => _colTitleAcademic = value; }
        internal GridColumn colTitlePredicate { get => _colTitlePredicate; set => _colTitlePredicate = value; }
        internal GridColumn colFirstName { get => _colFirstName; set => _colFirstName = value; }
        internal GridColumn colLastName { get => _colLastName; set => _colLastName = value; }
        internal GridColumn colCompanyName { get => _colCompanyName; set => _colCompanyName = value; }
        internal GridColumn colFullName { get => _colFullName; set => _colFullName = value; }
        internal GridColumn colMailingAddressCity { get => _colMailingAddressCity; set => _colMailingAddressCity = value; }
        internal GridColumn colMailingAddressCountry { get => _colMailingAddressCountry; set => _colMailingAddressCountry = value; }
        internal GridColumn colMailingAddressPostalCode { get => _colMailingAddressPostalCode; set => _colMailingAddressPostalCode = value; }
        internal GridColumn colMailingAddressPostOfficeBox { get => _colMailingAddressPostOfficeBox; set => _colMailingAddressPostOfficeBox = value; }
        internal GridColumn colMailingAddressState { get => _colMailingAddressState; set => _colMailingAddressState = value; }
        internal GridColumn colMailingAddressStreet { get => _colMailingAddressStreet; set => _colMailingAddressStreet = value; }
        internal GridColumn colEmail1Address { get => _colEmail1Address; set => _colEmail1Address = value; }
        internal GridColumn colEmail2Address { get => _colEmail2Address; set => _colEmail2Address = value; }
        internal GridColumn colEmail3Address { get => _colEmail3Address; set => _colEmail3Address = value; }
        internal GridColumn colBusiness2TelephoneNumber { get => _colBusiness2TelephoneNumber; set => _colBusiness2TelephoneNumber = value; }
        internal GridColumn colBusinessFaxNumber { get => _colBusinessFaxNumber; set => _colBusinessFaxNumber = value; }
        internal GridColumn colBusinessTelephoneNumber { get => _colBusinessTelephoneNumber; set => _colBusinessTelephoneNumber = value; }
        internal GridColumn colHomeTelephoneNumber { get => _colHomeTelephoneNumber; set => _colHomeTelephoneNumber = value; }
        internal GridColumn colMobileTelephoneNumber { get => _colMobileTelephoneNumber; set => _colMobileTelephoneNumber = value; }
        internal GridColumn colUser1 { get => _colUser1; set => _colUser1 = value; }
        internal GridColumn colUser2 { get => _colUser2; set => _colUser2 = value; }
        internal GridColumn colUser3 { get => _colUser3; set => _colUser3 = value; }
        internal GridColumn colUser4 { get => _colUser4; set => _colUser4 = value; }
        internal GridColumn colCategories { get => _colCategories; set => _colCategories = value; }
        internal GridColumn colConversationTopic { get => _colConversationTopic; set => _colConversationTopic = value; }
        internal GridColumn colDepartment { get => _colDepartment; set => _colDepartment = value; }
        internal GridColumn colFileAs { get => _colFileAs; set => _colFileAs = value; }
        internal GridColumn colJobTitle { get => _colJobTitle; set => _colJobTitle = value; }
        internal GridColumn colOfficeLocation { get => _colOfficeLocation; set => _colOfficeLocation = value; }
        internal GridColumn colVorgangZustaendig { get => _colVorgangZustaendig; set => _colVorgangZustaendig = value; }
        internal GridColumn colWebPage { get => _colWebPage; set => _colWebPage = value; }
        /// <summary>
        /// The handle-created setup sorts by this column after the saved layout is restored, so
        /// replacing the column object drops that forced sort.
        /// </summary>
        internal GridColumn colVerteilerType { get => _colVerteilerType; set => _colVerteilerType = value; }
        internal Elledex.VisualStudioHelper.ContainerFixComponent ContainerFixComponent1 { get => _ContainerFixComponent1; set => _ContainerFixComponent1 = value; }
        internal SvgImageCollection SvgImageCollection1 { get => _SvgImageCollection1; set => _SvgImageCollection1 = value; }

        /// <summary>
        /// Only this setter subscribes the grid view's events, so assigning the field directly
        /// would leave double-click, context menu and row counting unwired.
        /// </summary>
        internal GridView VerteilerGridView
        {
            get => _VerteilerGridView;
            set
            {
                // Detaching from the previous view first keeps every handler subscribed once;
                // assigning the same view twice detaches it and then attaches it again, which
                // leaves a single subscription.
                if (_VerteilerGridView != null)
                {
                    _VerteilerGridView.DoubleClick -= VerteilerGridView_DoubleClick;
                    _VerteilerGridView.PopupMenuShowing -= VerteilerGridView_PopupMenuShowing;
                    _VerteilerGridView.RowCountChanged -= VerteilerGridView_RowCountChanged;
                }
                _VerteilerGridView = value;
                // Assigning null only detaches the old view and wires nothing new.
                if (value != null)
                {
                    value.DoubleClick += VerteilerGridView_DoubleClick;
                    value.PopupMenuShowing += VerteilerGridView_PopupMenuShowing;
                    value.RowCountChanged += VerteilerGridView_RowCountChanged;
                }
            }
        }

        /// <summary>The activity whose external recipients (its Verteiler) the grid shows.</summary>
        public ActivityItem Activity
        {
            get => _activity;
            // The order matters: the field is stored first, then the menu is ensured, the list is
            // loaded and bound, and SetParentTextCount is called last, after the new list is in
            // place.
            set
            {
                _activity = value;
                // The menu is created on the first assignment only; later assignments reuse it.
                // The popup handler shows this menu, so no menu exists until Activity has been set
                // once.
                VerteilerPopupMenu ??= NewVerteilerPopupMenu();
                // The loaded list is stored on the activity, so assigning the same activity again
                // reuses it instead of loading again. A null activity skips loading.
                if (value != null && value.Verteiler == null) value.Verteiler = new VerteilerExtern(value).Load();
                // A null activity sets the source to null, so the grid shows no rows.
                RealTimeSource1.DataSource = value?.Verteiler;
                SetParentTextCount();
            }
        }

        /// <summary>The row's menu: opens the recipient's contact.</summary>
        private PopupMenu VerteilerPopupMenu;

        /// <summary>
        /// Builds a menu with one command; the popup handler focuses the clicked row before showing
        /// it, so EditVerteilerContact acts on that row.
        /// </summary>
        private PopupMenu NewVerteilerPopupMenu()
        {
            // EditVerteilerContact shows a message box instead of a form when no contact is found
            // for the focused row.
            var open = new BarButtonItem { Caption = "Kontakt öffnen" };
            open.ItemClick += (s, e) => EditVerteilerContact();
            var menu = new PopupMenu();
            menu.AddItem(open);
            return menu;
        }

        /// <summary>
        /// Refreshing reloads the rows from the bound source, so edits made elsewhere, for example
        /// in a contact form opened from this list, show once focus returns.
        /// </summary>
        private void VerteilerControl_Enter(object sender, EventArgs e)
        {
            // Coming back to the list shows what changed meanwhile.
            VerteilerGridControl.RefreshDataSource();
        }

        /// <summary>Captions that replace a column's header text, by the upper-cased member name.</summary>
        internal static class Stt
        {
            /// <summary>
            /// Keys must be upper-case, since LoadCaptions looks them up with the member name
            /// upper-cased; an entry "FIRSTNAME" replaces the header of the column whose member is
            /// FirstName. While the dictionary is empty, every column keeps its attribute header
            /// text.
            /// </summary>
            public static Dictionary<string, string> Captions { get; } = new Dictionary<string, string>();
        }
    }
}
