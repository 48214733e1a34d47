/*
 * Exposes this user control's grid columns, image combo box editors, SVG image collection, helper
 * components, XPO collection and unit of work as properties, each reading and writing a single
 * backing field. Every one of these component properties marks its setter with
 * MethodImplOptions.Synchronized, so assignments lock on the control instance, while the matching
 * getters return the field without taking any lock. The GridView property hands out TaskGridView
 * read-only. Three public boolean flags store loading, status-filter and layout settings with
 * neither locking nor side effects. Setting a property here only stores a reference or value, and
 * any behaviour comes from the code that later reads the fields.
 */
using System.Windows.Forms;
using Elledex.Core;
using DevExpress.XtraRichEdit;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;
using DevExpress.Map.Native;
using DevExpress.Xpo;
using DevExpress.XtraEditors;
using System.Reactive.Linq;
using PGK.Extensions;

namespace Elledex.Forms
{
    public partial class TaskViewControl : DevExpress.XtraEditors.XtraUserControl
    {

        /// <summary>
        /// Holds the GridColumn stored in _colCategories. Like every column property in this file,
        /// it is internal virtual, so a derived class in the same assembly can override the
        /// accessors. The accessors only read or replace the reference: assigning a different
        /// GridColumn does not add it to, or remove anything from, the grid's Columns collection.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colCategories
        {
            // Reads the field without taking the instance lock, so a read on another thread is not
            // held back while a setter runs.
            get
            {
                return _colCategories;
            }

            // Synchronized on an instance member makes the runtime lock on this control for the
            // whole setter. Every other Synchronized setter in the class takes that same lock. For
            // example, if one thread assigns colCategories while another assigns colDepartment,
            // the second waits until the first store finishes, even though the two fields differ.
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                // Only the reference is replaced: the previous column is neither disposed nor
                // detached here. Null is stored as given, so later readers of colCategories
                // receive null.
                _colCategories = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colConversationTopic
        {
            get
            {
                return _colConversationTopic;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colConversationTopic = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDepartment
        {
            get
            {
                return _colDepartment;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colDepartment = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colFileAs
        {
            get
            {
                return _colFileAs;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colFileAs = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colJobTitle
        {
            get
            {
                return _colJobTitle;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colJobTitle = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colOfficeLocation
        {
            get
            {
                return _colOfficeLocation;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colOfficeLocation = value;
            }
        }

        /// <summary>
        /// Same wrapper shape as the columns above. The property name is used exactly as it stands
        /// by any code reading it, so renaming it means changing every reference.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colVorgangZustaendig
        {
            get
            {
                return _colVorgangZustaendig;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colVorgangZustaendig = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colWebPage
        {
            get
            {
                return _colWebPage;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colWebPage = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colHobby
        {
            get
            {
                return _colHobby;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colHobby = value;
            }
        }

        /// <summary>
        /// colOITaskID, colVorgangID, colEventID and colEventOid each wrap one field. The getter
        /// returns whatever was stored last, so a caller that caches the returned column keeps the
        /// old instance after a later assignment.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colOITaskID
        {
            get
            {
                return _colOITaskID;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colOITaskID = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colVorgangID
        {
            get
            {
                return _colVorgangID;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                // The lock is the control object itself, so any outside code that runs lock on
                // this TaskViewControl instance also blocks this setter until it releases.
                _colVorgangID = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colEventID
        {
            get
            {
                return _colEventID;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colEventID = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colEventOid
        {
            get
            {
                return _colEventOid;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colEventOid = value;
            }
        }

        /// <summary>
        /// colDueDate through colDeadline form a run of column properties with identical accessors.
        /// The lock covers only a single field store, so assigning several of them in a row is not
        /// atomic as a group: another thread's setter can run between any two of those assignments.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDueDate
        {
            get
            {
                return _colDueDate;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colDueDate = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colStartDate
        {
            get
            {
                return _colStartDate;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colStartDate = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colReminderTime
        {
            get
            {
                return _colReminderTime;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colReminderTime = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDateCompleted
        {
            get
            {
                return _colDateCompleted;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                // A call to this setter on the UI thread blocks the UI while another thread holds
                // the instance lock, and continues once that lock is released.
                _colDateCompleted = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colLastDateAppointment
        {
            get
            {
                return _colLastDateAppointment;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colLastDateAppointment = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colLastDateDocument
        {
            get
            {
                return _colLastDateDocument;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colLastDateDocument = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colLastDatePhoneCall
        {
            get
            {
                return _colLastDatePhoneCall;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colLastDatePhoneCall = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDeadline
        {
            get
            {
                return _colDeadline;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colDeadline = value;
            }
        }

        /// <summary>
        /// colVerteilerInternString to colVerteilerFileAs are six column wrappers. Each setter
        /// takes the instance lock on its own, so replacing all six means six separate lock
        /// acquisitions rather than one.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colVerteilerInternString
        {
            get
            {
                return _colVerteilerInternString;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colVerteilerInternString = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colVerteilerCategories
        {
            get
            {
                return _colVerteilerCategories;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colVerteilerCategories = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colVerteilerCompanyNames
        {
            get
            {
                return _colVerteilerCompanyNames;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colVerteilerCompanyNames = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colVerteilerNames
        {
            get
            {
                return _colVerteilerNames;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colVerteilerNames = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colVerteilerContactIDs
        {
            get
            {
                return _colVerteilerContactIDs;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colVerteilerContactIDs = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colVerteilerEmailAddresses
        {
            get
            {
                return _colVerteilerEmailAddresses;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                // Virtual dispatch applies here. If a derived class overrides
                // colVerteilerEmailAddresses, an assignment made through a base reference runs the
                // override and may never reach this field.
                _colVerteilerEmailAddresses = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colVerteilerFileAs
        {
            get
            {
                return _colVerteilerFileAs;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colVerteilerFileAs = value;
            }
        }

        /// <summary>
        /// colImportance, colStatus and colOIStatus wrap columns only. The image combo box
        /// repository items further down are separate objects, and nothing in these setters links a
        /// column to an editor.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colImportance
        {
            get
            {
                return _colImportance;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colImportance = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colStatus
        {
            get
            {
                return _colStatus;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colStatus = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colOIStatus
        {
            get
            {
                return _colOIStatus;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colOIStatus = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSubject
        {
            get
            {
                return _colSubject;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSubject = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIsConferenceMaster
        {
            get
            {
                return _colIsConferenceMaster;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colIsConferenceMaster = value;
            }
        }

        /// <summary>
        /// The colSeminar properties from colSeminarBeginn to colSeminarZugesagtAm are 21 column
        /// wrappers with the same internal virtual shape. Each pairs an unlocked getter with a
        /// Synchronized setter over its own field.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarBeginn
        {
            get
            {
                return _colSeminarBeginn;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarBeginn = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarBezahlt
        {
            get
            {
                return _colSeminarBezahlt;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarBezahlt = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarDatum
        {
            get
            {
                return _colSeminarDatum;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarDatum = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarDauer
        {
            get
            {
                return _colSeminarDauer;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarDauer = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarEnde
        {
            get
            {
                return _colSeminarEnde;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarEnde = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarGebuehr
        {
            get
            {
                return _colSeminarGebuehr;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarGebuehr = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarKurzBeschr
        {
            get
            {
                return _colSeminarKurzBeschr;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarKurzBeschr = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarName
        {
            get
            {
                return _colSeminarName;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarName = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarNotiz
        {
            get
            {
                return _colSeminarNotiz;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarNotiz = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarNr
        {
            get
            {
                return _colSeminarNr;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarNr = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarOrt
        {
            get
            {
                return _colSeminarOrt;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarOrt = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarRechnungBezahltAm
        {
            get
            {
                return _colSeminarRechnungBezahltAm;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarRechnungBezahltAm = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarRechnungFaellig
        {
            get
            {
                return _colSeminarRechnungFaellig;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarRechnungFaellig = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarRechnungsdatum
        {
            get
            {
                return _colSeminarRechnungsdatum;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                // Storing the same column a second time changes nothing: the field keeps the same
                // reference.
                _colSeminarRechnungsdatum = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarStornoBis
        {
            get
            {
                return _colSeminarStornoBis;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarStornoBis = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarStornoGebuehr
        {
            get
            {
                return _colSeminarStornoGebuehr;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarStornoGebuehr = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarTeilgenommen
        {
            get
            {
                return _colSeminarTeilgenommen;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarTeilgenommen = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarTeilnehmerliste
        {
            get
            {
                return _colSeminarTeilnehmerliste;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarTeilnehmerliste = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarTrainer
        {
            get
            {
                return _colSeminarTrainer;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarTrainer = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarZugesagt
        {
            get
            {
                return _colSeminarZugesagt;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarZugesagt = value;
            }
        }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colSeminarZugesagtAm
        {
            get
            {
                return _colSeminarZugesagtAm;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colSeminarZugesagtAm = value;
            }
        }

        /// <summary>
        /// colMailMergeType is the last GridColumn wrapper in this file; the members after it hold
        /// editors, components and data objects.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colMailMergeType
        {
            get
            {
                return _colMailMergeType;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _colMailMergeType = value;
            }
        }

        /// <summary>
        /// In the DevExpress editors library, an image combo box repository item maps each stored
        /// value to a caption and an image index. The images come from whatever collection is set
        /// as its Images, and this setter does not touch that.
        /// </summary>
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox RepositoryItemImageComboBoxStatus
        {
            get
            {
                return _RepositoryItemImageComboBoxStatus;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemImageComboBoxStatus = value;
            }
        }

        /// <summary>
        /// A second image combo box item with the same accessor pattern, kept in its own field so
        /// each can carry its own value-to-image items.
        /// </summary>
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox RepositoryItemImageComboBoxOutlookStatus
        {
            get
            {
                return _RepositoryItemImageComboBoxOutlookStatus;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemImageComboBoxOutlookStatus = value;
            }
        }

        /// <summary>
        /// A third image combo box item. Replacing it here does not reassign it to any column that
        /// already uses the previous instance.
        /// </summary>
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox RepositoryItemImageComboBoxImportance
        {
            get
            {
                return _RepositoryItemImageComboBoxImportance;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RepositoryItemImageComboBoxImportance = value;
            }
        }

        /// <summary>
        /// Holds a ContainerFixComponent from Elledex.VisualStudioHelper. The accessors do nothing
        /// beyond storing and returning _ContainerFixComponent1.
        /// </summary>
        internal virtual Elledex.VisualStudioHelper.ContainerFixComponent ContainerFixComponent1
        {
            get
            {
                return _ContainerFixComponent1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                // Setting null clears the reference, and later uses of ContainerFixComponent1
                // within the class then see null.
                _ContainerFixComponent1 = value;
            }
        }

        /// <summary>
        /// Holds an IndexerConnector in _IndexerConnector1. The setter takes the instance lock like
        /// the column setters and has no other effect.
        /// </summary>
        internal virtual IndexerConnector IndexerConnector1
        {
            get
            {
                return _IndexerConnector1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _IndexerConnector1 = value;
            }
        }

        /// <summary>
        /// Holds an RxGridViewHelperComponent in _RxGridViewHelperComponent1, using the same
        /// unlocked read and locked write.
        /// </summary>
        internal virtual RxGridViewHelperComponent RxGridViewHelperComponent1
        {
            get
            {
                return _RxGridViewHelperComponent1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RxGridViewHelperComponent1 = value;
            }
        }

        /// <summary>
        /// Private and not virtual, unlike the members above. Only code inside TaskViewControl can
        /// read or replace this XPCollection, and no derived class can override it. An XPCollection
        /// is an XPO collection of persistent objects. Replacing it here only swaps the field, so
        /// any binding that already refers to the old instance keeps using it.
        /// </summary>
        private DevExpress.Xpo.XPCollection EmptyTaskXpCollection
        {
            get
            {
                return _EmptyTaskXpCollection;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _EmptyTaskXpCollection = value;
            }
        }

        /// <summary>
        /// An XPO UnitOfWork tracks changes to persistent objects until CommitChanges is called.
        /// Assigning a new one here neither commits nor disposes the previous instance, so changes
        /// pending in the old one stay with it.
        /// </summary>
        private DevExpress.Xpo.UnitOfWork UnitOfWork1
        {
            get
            {
                return _UnitOfWork1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _UnitOfWork1 = value;
            }
        }

        /// <summary>
        /// Holds a DevExpress SvgImageCollection, a list of SVG images addressed by index that
        /// image combo box items can draw from. The setter does not assign it to any editor.
        /// </summary>
        internal virtual DevExpress.Utils.SvgImageCollection SvgImageCollectionImportanceAndStatus
        {
            get
            {
                return _SvgImageCollectionImportanceAndStatus;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _SvgImageCollectionImportanceAndStatus = value;
            }
        }

        // Required reference to the Grid View.
        public DevExpress.XtraGrid.Views.Grid.GridView GridView
        {
            // Returns TaskGridView each time it is read, so callers always see the current value
            // of that member. There is no setter, so outside code cannot swap the view through
            // this property. For example, someControl.GridView.FocusedRowHandle reads from the
            // same view object that the class uses as TaskGridView.
            get
            {
                return TaskGridView;
            }
        }


        // Flag that shows/hides the Loading Modal.
        public bool IsLoadingEnabled
        {
            // Plain accessors without the Synchronized attribute, so reads and writes of this flag
            // take no lock.
            get
            {
                return _IsLoadingEnabled;
            }

            // Setting the flag runs no code beyond the store; showing or hiding happens only where
            // _IsLoadingEnabled is read.
            set
            {
                _IsLoadingEnabled = value;
            }
        }


        /// <summary>
        /// A public flag stored in _UseCheckTaskStatusFilterToRemove, with no validation, locking
        /// or side effect in either accessor.
        /// </summary>
        public bool UseCheckTaskStatusFilterToRemove
        {
            get
            {
                return _UseCheckTaskStatusFilterToRemove;
            }

            // Assigning the current value again simply rewrites the field, and nothing is raised
            // or refreshed.
            set
            {
                _UseCheckTaskStatusFilterToRemove = value;
            }
        }


        /// <summary>
        /// A public flag stored in _SaveLayout. The accessors neither save nor restore a layout
        /// themselves; only code reading the field can act on it.
        /// </summary>
        public bool SaveLayout
        {
            get
            {
                return _SaveLayout;
            }

            set
            {
                _SaveLayout = value;
            }
        }

    }
}
