/*
 * Declares the grid control, grid view, grid columns, in-place editor, image collection and
 * real-time data source that make up this user control, plus the constructor and disposal logic.
 * The constructor hooks the HandleCreated and Enter events and creates a shared
 * CompositeDisposable before InitializeComponent runs. Dispose releases the component container,
 * that disposable collection and the popup menu, then hands off to the base control.
 */
using System.ComponentModel;
using System.Diagnostics;
using System.Reactive.Disposables;

using DevExpress.Data;
using DevExpress.Utils;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid;

using Elledex.Core.Items;

using Microsoft.VisualBasic.CompilerServices;

#pragma warning disable 108

namespace Elledex.Forms
{
    [DesignerGenerated()]
    public partial class VerteilerControl : XtraUserControl
    {
        private IContainer components;

        /// <summary>
        /// A DevExpress source that passes list change notifications on to a bound grid on the UI
        /// thread.
        /// </summary>
        private RealTimeSource _RealTimeSource1;
        private GridControl _VerteilerGridControl;
        private GridView _VerteilerGridView;
        /// <summary>
        /// An in-place editor that can show a cell value as an image together with text, rather
        /// than as plain text.
        /// </summary>
        private RepositoryItemImageComboBox _RepositoryItemImageComboBox1;
        private GridColumn _colOid;
        private GridColumn _colAdrFeld1;
        private GridColumn _colAdrFeld2;
        private GridColumn _colAdrFeld3;
        private GridColumn _colAdrFeld4;
        private GridColumn _colAdrFeld5;
        private GridColumn _colAdrFeld6;
        private GridColumn _colAdrFeld7;
        private GridColumn _colAdrFeld8;
        private GridColumn _colIndex1;
        private GridColumn _colIndex2;
        private GridColumn _colIndex3;
        private GridColumn _colIndex4;
        private GridColumn _colIndex5;
        private GridColumn _colIndex6;
        private GridColumn _colEntryID;
        private GridColumn _colOIContactID;
        private GridColumn _colFolderPath;
        private GridColumn _colFolderName;
        private GridColumn _colBirthday;
        private GridColumn _colCreationTime;
        private GridColumn _colLastModificationTime;
        private GridColumn _colTitle;
        private GridColumn _colTitleAcademic;
        private GridColumn _colTitlePredicate;
        private GridColumn _colFirstName;
        private GridColumn _colLastName;
        private GridColumn _colCompanyName;
        private GridColumn _colFullName;
        private GridColumn _colMailingAddressCity;
        private GridColumn _colMailingAddressCountry;
        private GridColumn _colMailingAddressPostalCode;
        private GridColumn _colMailingAddressPostOfficeBox;
        private GridColumn _colMailingAddressState;
        private GridColumn _colMailingAddressStreet;
        private GridColumn _colEmail1Address;
        private GridColumn _colEmail2Address;
        private GridColumn _colEmail3Address;
        private GridColumn _colBusiness2TelephoneNumber;
        private GridColumn _colBusinessFaxNumber;
        private GridColumn _colBusinessTelephoneNumber;
        private GridColumn _colHomeTelephoneNumber;
        private GridColumn _colMobileTelephoneNumber;
        private GridColumn _colUser1;
        private GridColumn _colUser2;
        private GridColumn _colUser3;
        private GridColumn _colUser4;
        private GridColumn _colCategories;
        private GridColumn _colConversationTopic;
        private GridColumn _colDepartment;
        private GridColumn _colFileAs;
        private GridColumn _colJobTitle;
        private GridColumn _colOfficeLocation;
        private GridColumn _colVorgangZustaendig;
        private GridColumn _colWebPage;
        private GridColumn _colVerteilerType;
        private Elledex.VisualStudioHelper.ContainerFixComponent _ContainerFixComponent1;
        private SvgImageCollection _SvgImageCollection1;

        /// <summary>
        /// Created once in the constructor and disposed together with the control, so anything
        /// added to it is released when the control goes away.
        /// </summary>
        private readonly CompositeDisposable dispColl;


        public VerteilerControl()
        {
            // Attached before InitializeComponent, so both handlers are already in place if
            // initialization creates the handle or moves focus.
            this.HandleCreated += VerteilerControl_HandleCreated;
            this.Enter += VerteilerControl_Enter;

            // Created before InitializeComponent so it is never null while initialization runs.
            dispColl = new CompositeDisposable();
            InitializeComponent();
        }



        //UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                // When disposing is false, the managed members below are skipped and only
                // base.Dispose runs.
                if (disposing)
                {
                    if (components is object)
                    {
                        components.Dispose();
                    }

                    // Here "is object" serves as a null check.
                    if (dispColl is object)
                    {
                        dispColl.Dispose();
                    }

                    if (VerteilerPopupMenu is object)
                    {
                        VerteilerPopupMenu.Dispose();
                        // Set to null so a second Dispose call does not dispose the menu again.
                        VerteilerPopupMenu = null;
                    }
                }
                // Runs whether disposing is true or false, so the base control always releases its
                // own resources.
                base.Dispose(disposing);
            }
            catch
            {
                throw;
            }
        }


        /// <summary>
        /// Defaults to null until it is assigned.
        /// </summary>
        private ActivityItem _activity;
    }
}
