/*
 * Exposes the grid columns, repository editors and helper component of ContactLinkControl as
 * internal virtual properties over backing fields. It also moves the contact's links between an
 * XML string and the grid. Setting EditValue stores the string, deserializes it into a BindingList
 * of ContactLink, hands that list to the links property (which moves the ListChanged subscription
 * onto it) and binds it to ContactLinksGridControl. The Load handler binds the same list again,
 * fills the profession drop-down when Common.MDB exists, applies the AdrFeld profession setting,
 * restores the saved grid layout and only then calls LoadEvents and LoadCollums. Every setter in
 * this file except EditValue's is synchronized.
 */
using Elledex.Core;
using PGK.Extensions;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Repository;
using global::Elledex.Core;
using global::Elledex.Core.Configuration;
using global::Elledex.Core.Items;
using global::Elledex.VisualStudioHelper;

namespace Elledex.Forms
{
    public partial class ContactLinkControl
    {
        /// <summary>
        /// Each column property here has one shape: the getter returns the backing field and the
        /// setter only stores the new reference. The setter wires no events, so replacing a column
        /// instance carries no handlers or grid settings over to the new one. Being virtual, the
        /// accessors can be overridden by a derived control.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colFolderPath
        {
            get
            {
                // No lazy creation happens here; the getter reads the field and nothing else.
                return _colFolderPath;
            }

            // Synchronized on an instance accessor locks the ContactLinkControl object itself for
            // the assignment, the same lock every other synchronized setter in this file takes.
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colFolderPath = value;
            }
        }

        /// <summary>
        /// Same pattern as colFolderPath.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colHobby
        {
            get
            {
                return _colHobby;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colHobby = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colHomeTelephoneNumber
        {
            get
            {
                return _colHomeTelephoneNumber;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colHomeTelephoneNumber = value;
            }
        }

        /// <summary>
        /// colIndex1 to colIndex6 are six separate properties over six separate fields. There is no
        /// indexer or array, so code that reaches them by number must name each one.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIndex1
        {
            get
            {
                return _colIndex1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colIndex1 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIndex2
        {
            get
            {
                return _colIndex2;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colIndex2 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIndex3
        {
            get
            {
                return _colIndex3;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colIndex3 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIndex4
        {
            get
            {
                return _colIndex4;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colIndex4 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIndex5
        {
            get
            {
                return _colIndex5;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colIndex5 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIndex6
        {
            get
            {
                return _colIndex6;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colIndex6 = value;
            }
        }

        /// <summary>
        /// Same pattern: plain read, synchronized plain write.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colJobTitle
        {
            get
            {
                return _colJobTitle;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colJobTitle = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colLastModificationTime
        {
            get
            {
                return _colLastModificationTime;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colLastModificationTime = value;
            }
        }

        /// <summary>
        /// The suffix 1 is part of the name only; no other colLastName property appears in this
        /// file.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colLastName1
        {
            get
            {
                return _colLastName1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colLastName1 = value;
            }
        }

        /// <summary>
        /// colLetterClose, colLetterClose2 and colLetterClose3 each have their own field, as do the
        /// three colLetterTitle properties below.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colLetterClose
        {
            get
            {
                return _colLetterClose;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colLetterClose = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colLetterClose2
        {
            get
            {
                return _colLetterClose2;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colLetterClose2 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colLetterClose3
        {
            get
            {
                return _colLetterClose3;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colLetterClose3 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colLetterTitle
        {
            get
            {
                return _colLetterTitle;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colLetterTitle = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colLetterTitle2
        {
            get
            {
                return _colLetterTitle2;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colLetterTitle2 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colLetterTitle3
        {
            get
            {
                return _colLetterTitle3;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colLetterTitle3 = value;
            }
        }

        /// <summary>
        /// Six mailing address columns follow, each independent of the others; setting one touches
        /// no sibling.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colMailingAddressCity
        {
            get
            {
                return _colMailingAddressCity;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colMailingAddressCity = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colMailingAddressCountry
        {
            get
            {
                return _colMailingAddressCountry;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colMailingAddressCountry = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colMailingAddressPostalCode
        {
            get
            {
                return _colMailingAddressPostalCode;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colMailingAddressPostalCode = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colMailingAddressPostOfficeBox
        {
            get
            {
                return _colMailingAddressPostOfficeBox;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colMailingAddressPostOfficeBox = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colMailingAddressState
        {
            get
            {
                return _colMailingAddressState;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colMailingAddressState = value;
            }
        }

        /// <summary>
        /// Same accessor pattern as the other mailing address columns.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colMailingAddressStreet
        {
            get
            {
                return _colMailingAddressStreet;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colMailingAddressStreet = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colMobileTelephoneNumber
        {
            get
            {
                return _colMobileTelephoneNumber;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colMobileTelephoneNumber = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colOfficeLocation
        {
            get
            {
                return _colOfficeLocation;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colOfficeLocation = value;
            }
        }

        /// <summary>
        /// The four colOI properties follow the same shape; their setters accept null without any
        /// check.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colOIChangedBy
        {
            get
            {
                return _colOIChangedBy;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colOIChangedBy = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colOIChangedTime
        {
            get
            {
                return _colOIChangedTime;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colOIChangedTime = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colOICreationTime
        {
            get
            {
                return _colOICreationTime;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colOICreationTime = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colOICreator
        {
            get
            {
                return _colOICreator;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colOICreator = value;
            }
        }

        /// <summary>
        /// colTitle, colTitleAcademic and colTitlePredicate are unrelated fields despite the shared
        /// prefix.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colTitle
        {
            get
            {
                return _colTitle;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colTitle = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colTitleAcademic
        {
            get
            {
                return _colTitleAcademic;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colTitleAcademic = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colTitlePredicate
        {
            get
            {
                return _colTitlePredicate;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colTitlePredicate = value;
            }
        }

        /// <summary>
        /// colUser1 to colUser4 are four separate properties with no collection over them.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colUser1
        {
            get
            {
                return _colUser1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colUser1 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colUser2
        {
            get
            {
                return _colUser2;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colUser2 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colUser3
        {
            get
            {
                return _colUser3;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colUser3 = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colUser4
        {
            get
            {
                return _colUser4;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colUser4 = value;
            }
        }

        /// <summary>
        /// Same pattern as the columns above.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colWebPage
        {
            get
            {
                return _colWebPage;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colWebPage = value;
            }
        }

        /// <summary>
        /// Last of the column properties; the name is used as it stands.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colVorgangZustaendig
        {
            get
            {
                return _colVorgangZustaendig;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colVorgangZustaendig = value;
            }
        }

        /// <summary>
        /// The two memo repository items are in-place editor definitions that grid columns can use.
        /// These properties only hold the references, and their types (MemoExEdit versus MemoEdit)
        /// are all that separates them here.
        /// </summary>
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemMemoExEdit RepositoryItemMemoExEdit1
        {
            get
            {
                return _RepositoryItemMemoExEdit1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemMemoExEdit1 = value;
            }
        }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit RepositoryItemMemoEdit1
        {
            get
            {
                return _RepositoryItemMemoEdit1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemMemoEdit1 = value;
            }
        }

        /// <summary>
        /// Held through the same synchronized accessor shape as the columns; its behaviour lives in
        /// Elledex.VisualStudioHelper.
        /// </summary>
        internal virtual Elledex.VisualStudioHelper.ContainerFixComponent ContainerFixComponent1
        {
            get
            {
                return _ContainerFixComponent1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _ContainerFixComponent1 = value;
            }
        }

        /// <summary>
        /// The links as XML (the contact's ContactLinksObject); setting it loads them into the grid.
        /// </summary>
        public string EditValue
        {
            // Returns the stored string as it stands; this getter does no serialization of its
            // own.
            get { return _EditValue; }
            set
            {
                // The raw string is stored before parsing, so the getter returns exactly what the
                // caller passed.
                _EditValue = value;
                // A fresh list is built on every assignment, so the grid never keeps rows from an
                // earlier value. For a blank or whitespace-only string the list stays empty and
                // the grid shows zero rows.
                var list = new BindingList<ContactLink>();
                // Parsing is skipped for blank input, so an empty string yields an empty list and
                // the deserializer never receives empty text.
                if (value.IsNotEmptyOrWhiteSpace())
                    SerializationExtension.LoadFromString(ref list, value);
                // Going through the links property moves the ListChanged subscription off the
                // previous list and onto this one before the grid is rebound.
                links = list;
                // Binding here directly means a value set after Load still updates the visible
                // rows.
                ContactLinksGridControl.DataSource = links;
            }
        }
        /// <summary>
        /// Holds the grid's rows. The setter keeps exactly one ListChanged subscription, on
        /// whichever list is current.
        /// </summary>
        private BindingList<ContactLink> links
        {
            get { return _links; }
            // Takes the instance lock, so the unsubscribe and subscribe steps below run as one
            // unit against other synchronized setters.
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // Unsubscribing first means a replaced list can no longer fire links_ListChanged.
                // Reassigning the same list ends with one subscription, not two, because the
                // handler is removed before it is added.
                if (_links != null)
                    _links.ListChanged -= links_ListChanged;
                _links = value;
                // Null is accepted: the field is cleared and no handler is attached.
                if (_links != null)
                    _links.ListChanged += links_ListChanged;
            }
        }
        
        /// <summary>
        /// Runs when the control loads. Grid binding and editor setup read Common.MDB and
        /// Common.OIConfig, so whatever they hold at that moment decides the result.
        /// </summary>
        private void ContactLinkControl_Load(object sender, EventArgs e)
        {
            try
            {
                // Re-binds whatever list EditValue last produced, so a value set before the
                // control loaded is shown once it loads.
                ContactLinksGridControl.DataSource = links;
               
                // Without Common.MDB the profession drop-down gets no entries and the lookup
                // captions are not loaded; the rest of the setup still runs.
                if (Common.MDB.IsNotNull())
                {
                    // Each profession's Name becomes one entry of the MRU editor. AddRange
                    // appends, so the names are added to any items the editor already holds.
                    RepositoryItemMRUEdit1.Items.AddRange(Common.MDB.Profession.Select(p => p.Name, true).ToArray());
                    // Applies the AdrFeld caption set to the search lookup's inner view.
                    GridViewExtensions.LoadAdrFeldCaptions(SearchLookUpEdit1View);
                    
                }

                

                // A missing OIConfig skips only the profession style step.
                if (Common.OIConfig.IsNotNull())
                {
                    // When ProfessionCheck is on, the MRU editor's text box is hidden, so entries
                    // are picked from the list rather than typed. When it is off, the editor keeps
                    // its current style.
                    if (Common.OIConfig.AdrFeld.ProfessionCheck)
                        RepositoryItemMRUEdit1.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor;
                }
                // The saved layout is restored before LoadEvents and LoadCollums run. Any column
                // setup those calls do therefore lands on top of the restored layout instead of
                // being overwritten by it.
                ContactLinksGridView.RestoreLayoutFromXml(false);
                // Event wiring follows layout restore.
                LoadEvents();
                LoadCollums();
                
               
            }
            catch (Exception ex)
            {
                // A bare throw rethrows with the original stack trace, so an exception from any
                // setup step reaches the caller of Load unchanged.
                throw;
                
            }



        }

    }
}
