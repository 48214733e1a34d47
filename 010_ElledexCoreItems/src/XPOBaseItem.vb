Imports DevExpress.Xpo

''' <summary>
''' Base of the indexed Outlook items XPOContact and XPOActivity (table XPOBaseItem): the fields that
''' both carry, as the index fills them from the Outlook properties of the same names, and the
''' values as loaded (old...), which XPOActivity compares after a save.
''' </summary>
Public Class XPOBaseItem
    Inherits XPObject

    ''' <summary>
    ''' Without a session argument, XPO binds the object to its default session
    ''' (XpoDefault.Session). Code that works in a UnitOfWork should use the session constructor
    ''' instead, because XPO does not let an object refer to an object of another session, as the
    ''' Folder reference would.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' XPO calls this constructor when it loads a row into a given session or unit of work. Items
    ''' created for a commit pass their unit of work here, so the changes made through
    ''' SetPropertyValue are tracked by that unit of work and written on its commit.
    ''' </summary>
    Public Sub New(session As Session)
        MyBase.New(session)
    End Sub

    ''' <summary>
    ''' For subclasses that hand over a class description of their own; XPO then builds the object
    ''' from that metadata instead of looking it up from the type.
    ''' </summary>
    Protected Sub New(session As Session, classInfo As DevExpress.Xpo.Metadata.XPClassInfo)
        MyBase.New(session, classInfo)
    End Sub

    ''' <summary>
    ''' XPO runs AfterConstruction only for objects created in code, not for objects loaded from the
    ''' database, so defaults for new items belong here; at present it only calls the base.
    ''' </summary>
    Public Overrides Sub AfterConstruction()
        MyBase.AfterConstruction()
    End Sub

    ''' <summary>
    ''' These three are NonPersistent: they get no column and live only in memory. Only OnLoaded
    ''' fills them, so on an item created in code they stay at Date.MinValue and Nothing until the
    ''' item is loaded. They have public setters, so any code that writes them moves the baseline
    ''' that later comparisons use.
    ''' </summary>
    <NonPersistent> Public Property oldOIChangedTime As Date
    <NonPersistent> Public Property oldCompanyName As String
    <NonPersistent> Public Property oldOIContactID As String

    ''' <summary>
    ''' OnLoaded runs after XPO has read the row's values into the fields, so the copies below hold
    ''' the stored values and not whatever is assigned later. Example: an item loaded with
    ''' OIContactID "K1" and then set to "K2" reports OIContactID "K2" and oldOIContactID "K1", so
    ''' GetContactOid and GetOldContactOid look up different contacts.
    ''' </summary>
    Protected Overrides Sub OnLoaded()
        MyBase.OnLoaded()
        ' All three copies are taken in one step, so together they describe one loaded state of
        ' the row.
        oldOIChangedTime = OIChangedTime
        oldCompanyName = CompanyName
        oldOIContactID = OIContactID
    End Sub

    Private _oIChangedTime As Date
    ''' <summary>
    ''' The column is named _OIChangedTime and not after the property. Renaming the property keeps
    ''' this mapping, but changing the name in the attribute points the property at a different
    ''' column.
    ''' </summary>
    <Persistent("_OIChangedTime")> Public Property OIChangedTime As Date
        Get
            Return _oIChangedTime
        End Get
        Set(value As Date)
            ' SetPropertyValue compares the old and new value, stores the new one in the field and
            ' raises the change notification. That notification marks the object as modified, so
            ' its unit of work writes it on commit. Every setter in this class goes through it;
            ' assigning the field directly would skip the tracking.
            SetPropertyValue("OIChangedTime", _oIChangedTime, value)
        End Set
    End Property

    Private _adrFeld1 As String
    ''' <summary>
    ''' The EasyInfo attributes give a list its default columns. Members with Visible:=False are
    ''' hidden at first. The visible ones carry a VisibleIndex that sets their first order: LastName
    ''' 1, FirstName 2, CompanyName 3, Email1Address 4, BusinessTelephoneNumber 5,
    ''' HomeTelephoneNumber 6, MobileTelephoneNumber 7, Categories 8, Department 9, FileAs 10,
    ''' JobTitle 11. Members without the attribute, such as CompanyNameTotal or LetterClose, have no
    ''' column defaults here.
    ''' </summary>
    <EasyInfo(HeaderText:="Adressfeld 1", Visible:=False)> Public Property AdrFeld1 As String
        Get
            Return _adrFeld1
        End Get
        Set(value As String)
            SetPropertyValue("AdrFeld1", _adrFeld1, value)
        End Set
    End Property
    Private _adrFeld2 As String
    <EasyInfo(HeaderText:="Adressfeld 2", Visible:=False)> Public Property AdrFeld2 As String
        Get
            Return _adrFeld2
        End Get
        Set(value As String)
            SetPropertyValue("AdrFeld2", _adrFeld2, value)
        End Set
    End Property
    Private _adrFeld3 As String
    <EasyInfo(HeaderText:="Adressfeld 3", Visible:=False)> Public Property AdrFeld3 As String
        Get
            Return _adrFeld3
        End Get
        Set(value As String)
            SetPropertyValue("AdrFeld3", _adrFeld3, value)
        End Set
    End Property
    Private _adrFeld4 As String
    <EasyInfo(HeaderText:="Adressfeld 4", Visible:=False)> Public Property AdrFeld4 As String
        Get
            Return _adrFeld4
        End Get
        Set(value As String)
            SetPropertyValue("AdrFeld4", _adrFeld4, value)
        End Set
    End Property
    Private _adrFeld5 As String
    <EasyInfo(HeaderText:="Adressfeld 5", Visible:=False)> Public Property AdrFeld5 As String
        Get
            Return _adrFeld5
        End Get
        Set(value As String)
            SetPropertyValue("AdrFeld5", _adrFeld5, value)
        End Set
    End Property
    Private _adrFeld6 As String
    <EasyInfo(HeaderText:="Adressfeld 6", Visible:=False)> Public Property AdrFeld6 As String
        Get
            Return _adrFeld6
        End Get
        Set(value As String)
            SetPropertyValue("AdrFeld6", _adrFeld6, value)
        End Set
    End Property
    Private _adrFeld7 As String
    <EasyInfo(HeaderText:="Adressfeld 7", Visible:=False)> Public Property AdrFeld7 As String
        Get
            Return _adrFeld7
        End Get
        Set(value As String)
            SetPropertyValue("AdrFeld7", _adrFeld7, value)
        End Set
    End Property
    Private _adrFeld8 As String
    <EasyInfo(HeaderText:="Adressfeld 8", Visible:=False)> Public Property AdrFeld8 As String
        Get
            Return _adrFeld8
        End Get
        Set(value As String)
            SetPropertyValue("AdrFeld8", _adrFeld8, value)
        End Set
    End Property
    Private _business2TelephoneNumber As String
    <EasyInfo(HeaderText:="Telefon geschäftlich 2", Visible:=False)> Public Property Business2TelephoneNumber As String
        Get
            Return _business2TelephoneNumber
        End Get
        Set(value As String)
            SetPropertyValue("Business2TelephoneNumber", _business2TelephoneNumber, value)
        End Set
    End Property
    Private _businessFaxNumber As String
    <EasyInfo(HeaderText:="Fax geschäftlich", Visible:=False)> Public Property BusinessFaxNumber As String
        Get
            Return _businessFaxNumber
        End Get
        Set(value As String)
            SetPropertyValue("BusinessFaxNumber", _businessFaxNumber, value)
        End Set
    End Property
    Private _businessTelephoneNumber As String
    <EasyInfo(HeaderText:="Telefon geschäftlich", VisibleIndex:=5)> Public Property BusinessTelephoneNumber As String
        Get
            Return _businessTelephoneNumber
        End Get
        Set(value As String)
            SetPropertyValue("BusinessTelephoneNumber", _businessTelephoneNumber, value)
        End Set
    End Property
    Private _categories As String
    ''' <summary>
    ''' Size(SizeAttribute.Unlimited) makes Categories an unbounded text column, unlike the
    ''' default-length strings around it.
    ''' </summary>
    <EasyInfo(HeaderText:="Kategorien", VisibleIndex:=8)> <Size(SizeAttribute.Unlimited)> Public Property Categories As String
        Get
            Return _categories
        End Get
        Set(value As String)
            SetPropertyValue("Categories", _categories, value)
        End Set
    End Property
    Private _companyName As String
    ''' <summary>
    ''' Indexed adds a database index on CompanyName, which queries and sorting by company can use.
    ''' OnLoaded copies its loaded value into oldCompanyName.
    ''' </summary>
    <EasyInfo(HeaderText:="Firma", VisibleIndex:=3)> <Indexed> Public Property CompanyName As String
        Get
            Return _companyName
        End Get
        Set(value As String)
            SetPropertyValue("CompanyName", _companyName, value)
        End Set
    End Property
    Private _companyNameTotal As String
    ''' <summary>
    ''' String members without a Size attribute, such as CompanyNameTotal to CompanyNameTotal3, get
    ''' XPO's default column length of 100 characters. Longer values need a Size attribute like the
    ''' ones on Categories, EntryID, FolderPath and SessionPath.
    ''' </summary>
    Public Property CompanyNameTotal As String
        Get
            Return _companyNameTotal
        End Get
        Set(value As String)
            SetPropertyValue("CompanyNameTotal", _companyNameTotal, value)
        End Set
    End Property
    Private _companyNameTotal2 As String
    Public Property CompanyNameTotal2 As String
        Get
            Return _companyNameTotal2
        End Get
        Set(value As String)
            SetPropertyValue("CompanyNameTotal2", _companyNameTotal2, value)
        End Set
    End Property
    Private _companyNameTotal3 As String
    Public Property CompanyNameTotal3 As String
        Get
            Return _companyNameTotal3
        End Get
        Set(value As String)
            SetPropertyValue("CompanyNameTotal3", _companyNameTotal3, value)
        End Set
    End Property
    Private _conversationTopic As String
    <EasyInfo(HeaderText:="Unterhaltung", Visible:=False)> Public Property ConversationTopic As String
        Get
            Return _conversationTopic
        End Get
        Set(value As String)
            SetPropertyValue("ConversationTopic", _conversationTopic, value)
        End Set
    End Property
    Private _customerID As String
    Public Property CustomerID As String
        Get
            Return _customerID
        End Get
        Set(value As String)
            SetPropertyValue("CustomerID", _customerID, value)
        End Set
    End Property
    Private _department As String
    <EasyInfo(HeaderText:="Abteilung", VisibleIndex:=9)> Public Property Department As String
        Get
            Return _department
        End Get
        Set(value As String)
            SetPropertyValue("Department", _department, value)
        End Set
    End Property
    Private _email1Address As String
    <EasyInfo(HeaderText:="E-Mail", VisibleIndex:=4)> Public Property Email1Address As String
        Get
            Return _email1Address
        End Get
        Set(value As String)
            SetPropertyValue("Email1Address", _email1Address, value)
        End Set
    End Property
    Private _email2Address As String
    <EasyInfo(HeaderText:="E-Mail 2", Visible:=False)> Public Property Email2Address As String
        Get
            Return _email2Address
        End Get
        Set(value As String)
            SetPropertyValue("Email2Address", _email2Address, value)
        End Set
    End Property
    Private _email3Address As String
    <EasyInfo(HeaderText:="E-Mail 3", Visible:=False)> Public Property Email3Address As String
        Get
            Return _email3Address
        End Get
        Set(value As String)
            SetPropertyValue("Email3Address", _email3Address, value)
        End Set
    End Property
    Private _entryID As String
    ''' <summary>
    ''' EntryID is capped at 255 characters and indexed, like XPOBaseFolder.EntryID, so lookups of
    ''' an item by its Outlook entry ID can use the index.
    ''' </summary>
    <EasyInfo(HeaderText:="Eintrags-ID", Visible:=False)> <Size(255)> <Indexed> Public Property EntryID As String
        Get
            Return _entryID
        End Get
        Set(value As String)
            SetPropertyValue("EntryID", _entryID, value)
        End Set
    End Property
    Private _fileAs As String
    ''' <summary>
    ''' FileAs is indexed as well, so searches and sorting by it can use the index.
    ''' </summary>
    <EasyInfo(HeaderText:="Speichern unter", VisibleIndex:=10)> <Indexed> Public Property FileAs As String
        Get
            Return _fileAs
        End Get
        Set(value As String)
            SetPropertyValue("FileAs", _fileAs, value)
        End Set
    End Property
    Private _firstName As String
    <EasyInfo(HeaderText:="Vorname", VisibleIndex:=2)> Public Property FirstName As String
        Get
            Return _firstName
        End Get
        Set(value As String)
            SetPropertyValue("FirstName", _firstName, value)
        End Set
    End Property
    Private _folderName As String
    <EasyInfo(HeaderText:="Ordner", Visible:=False)> Public Property FolderName As String
        Get
            Return _folderName
        End Get
        Set(value As String)
            SetPropertyValue("FolderName", _folderName, value)
        End Set
    End Property
    Private _folderPath As String
    ''' <summary>
    ''' FolderPath gets 500 characters instead of the default length, the same as SessionPath.
    ''' </summary>
    <EasyInfo(HeaderText:="Ordnerpfad", Visible:=False)> <Size(500)> Public Property FolderPath As String
        Get
            Return _folderPath
        End Get
        Set(value As String)
            SetPropertyValue("FolderPath", _folderPath, value)
        End Set
    End Property
    Private _folder As XPOBaseFolder
    ''' <summary>The indexed folder the item lies in (set by the index when it knows the folder).</summary>
    Public Property Folder As XPOBaseFolder
        Get
            ' Folder is a persistent reference: XPO stores it as a column holding the folder's
            ' key, its Oid, and FolderIndex reads that key back. The folder assigned here must
            ' belong to the same session as the item.
            Return _folder
        End Get
        Set(value As XPOBaseFolder)
            SetPropertyValue("Folder", _folder, value)
        End Set
    End Property
    Private _fullName As String
    <EasyInfo(HeaderText:="Name", Visible:=False)> Public Property FullName As String
        Get
            Return _fullName
        End Get
        Set(value As String)
            SetPropertyValue("FullName", _fullName, value)
        End Set
    End Property
    Private _hobby As String
    Public Property Hobby As String
        Get
            Return _hobby
        End Get
        Set(value As String)
            SetPropertyValue("Hobby", _hobby, value)
        End Set
    End Property
    Private _homeTelephoneNumber As String
    <EasyInfo(HeaderText:="Telefon privat", VisibleIndex:=6)> Public Property HomeTelephoneNumber As String
        Get
            Return _homeTelephoneNumber
        End Get
        Set(value As String)
            SetPropertyValue("HomeTelephoneNumber", _homeTelephoneNumber, value)
        End Set
    End Property
    Private _index1 As String
    <EasyInfo(HeaderText:="Index 1", Visible:=False)> Public Property Index1 As String
        Get
            Return _index1
        End Get
        Set(value As String)
            SetPropertyValue("Index1", _index1, value)
        End Set
    End Property
    Private _index2 As String
    <EasyInfo(HeaderText:="Index 2", Visible:=False)> Public Property Index2 As String
        Get
            Return _index2
        End Get
        Set(value As String)
            SetPropertyValue("Index2", _index2, value)
        End Set
    End Property
    Private _index3 As String
    <EasyInfo(HeaderText:="Index 3", Visible:=False)> Public Property Index3 As String
        Get
            Return _index3
        End Get
        Set(value As String)
            SetPropertyValue("Index3", _index3, value)
        End Set
    End Property
    Private _index4 As String
    <EasyInfo(HeaderText:="Index 4", Visible:=False)> Public Property Index4 As String
        Get
            Return _index4
        End Get
        Set(value As String)
            SetPropertyValue("Index4", _index4, value)
        End Set
    End Property
    Private _index5 As String
    <EasyInfo(HeaderText:="Index 5", Visible:=False)> Public Property Index5 As String
        Get
            Return _index5
        End Get
        Set(value As String)
            SetPropertyValue("Index5", _index5, value)
        End Set
    End Property
    Private _index6 As String
    <EasyInfo(HeaderText:="Index 6", Visible:=False)> Public Property Index6 As String
        Get
            Return _index6
        End Get
        Set(value As String)
            SetPropertyValue("Index6", _index6, value)
        End Set
    End Property
    Private _jobTitle As String
    <EasyInfo(HeaderText:="Position", VisibleIndex:=11)> Public Property JobTitle As String
        Get
            Return _jobTitle
        End Get
        Set(value As String)
            SetPropertyValue("JobTitle", _jobTitle, value)
        End Set
    End Property
    Private _lastName As String
    <EasyInfo(HeaderText:="Nachname", VisibleIndex:=1)> Public Property LastName As String
        Get
            Return _lastName
        End Get
        Set(value As String)
            SetPropertyValue("LastName", _lastName, value)
        End Set
    End Property
    Private _letterClose As String
    Public Property LetterClose As String
        Get
            Return _letterClose
        End Get
        Set(value As String)
            SetPropertyValue("LetterClose", _letterClose, value)
        End Set
    End Property
    Private _letterClose2 As String
    Public Property LetterClose2 As String
        Get
            Return _letterClose2
        End Get
        Set(value As String)
            SetPropertyValue("LetterClose2", _letterClose2, value)
        End Set
    End Property
    Private _letterClose3 As String
    Public Property LetterClose3 As String
        Get
            Return _letterClose3
        End Get
        Set(value As String)
            SetPropertyValue("LetterClose3", _letterClose3, value)
        End Set
    End Property
    Private _letterTitle As String
    Public Property LetterTitle As String
        Get
            Return _letterTitle
        End Get
        Set(value As String)
            SetPropertyValue("LetterTitle", _letterTitle, value)
        End Set
    End Property
    Private _letterTitle2 As String
    Public Property LetterTitle2 As String
        Get
            Return _letterTitle2
        End Get
        Set(value As String)
            SetPropertyValue("LetterTitle2", _letterTitle2, value)
        End Set
    End Property
    Private _letterTitle3 As String
    Public Property LetterTitle3 As String
        Get
            Return _letterTitle3
        End Get
        Set(value As String)
            SetPropertyValue("LetterTitle3", _letterTitle3, value)
        End Set
    End Property
    Private _mailingAddressCity As String
    <EasyInfo(HeaderText:="Ort", Visible:=False)> Public Property MailingAddressCity As String
        Get
            Return _mailingAddressCity
        End Get
        Set(value As String)
            SetPropertyValue("MailingAddressCity", _mailingAddressCity, value)
        End Set
    End Property
    Private _mailingAddressCountry As String
    <EasyInfo(HeaderText:="Land", Visible:=False)> Public Property MailingAddressCountry As String
        Get
            Return _mailingAddressCountry
        End Get
        Set(value As String)
            SetPropertyValue("MailingAddressCountry", _mailingAddressCountry, value)
        End Set
    End Property
    Private _mailingAddressPostOfficeBox As String
    <EasyInfo(HeaderText:="Postfach", Visible:=False)> Public Property MailingAddressPostOfficeBox As String
        Get
            Return _mailingAddressPostOfficeBox
        End Get
        Set(value As String)
            SetPropertyValue("MailingAddressPostOfficeBox", _mailingAddressPostOfficeBox, value)
        End Set
    End Property
    Private _mailingAddressPostalCode As String
    <EasyInfo(HeaderText:="PLZ", Visible:=False)> Public Property MailingAddressPostalCode As String
        Get
            Return _mailingAddressPostalCode
        End Get
        Set(value As String)
            SetPropertyValue("MailingAddressPostalCode", _mailingAddressPostalCode, value)
        End Set
    End Property
    Private _mailingAddressState As String
    <EasyInfo(HeaderText:="Bundesland", Visible:=False)> Public Property MailingAddressState As String
        Get
            Return _mailingAddressState
        End Get
        Set(value As String)
            SetPropertyValue("MailingAddressState", _mailingAddressState, value)
        End Set
    End Property
    Private _mailingAddressStreet As String
    <EasyInfo(HeaderText:="Straße", Visible:=False)> Public Property MailingAddressStreet As String
        Get
            Return _mailingAddressStreet
        End Get
        Set(value As String)
            SetPropertyValue("MailingAddressStreet", _mailingAddressStreet, value)
        End Set
    End Property
    Private _mobileTelephoneNumber As String
    <EasyInfo(HeaderText:="Mobil", VisibleIndex:=7)> Public Property MobileTelephoneNumber As String
        Get
            Return _mobileTelephoneNumber
        End Get
        Set(value As String)
            SetPropertyValue("MobileTelephoneNumber", _mobileTelephoneNumber, value)
        End Set
    End Property
    Private _nickname As String
    Public Property Nickname As String
        Get
            Return _nickname
        End Get
        Set(value As String)
            SetPropertyValue("Nickname", _nickname, value)
        End Set
    End Property
    Private _oIChangedBy As String
    Public Property OIChangedBy As String
        Get
            Return _oIChangedBy
        End Get
        Set(value As String)
            SetPropertyValue("OIChangedBy", _oIChangedBy, value)
        End Set
    End Property
    Private _oICompanyID As String
    Public Property OICompanyID As String
        Get
            Return _oICompanyID
        End Get
        Set(value As String)
            SetPropertyValue("OICompanyID", _oICompanyID, value)
        End Set
    End Property
    Private _oIContactID As String
    ''' <summary>
    ''' OIContactID is indexed because contacts are found by it: GetContactOid and
    ''' ContactLink.Contact both filter XPOContact on this member. Nothing here makes it unique, so
    ''' two rows may share a value.
    ''' </summary>
    <EasyInfo(HeaderText:="Kontakt-ID", Visible:=False)> <Indexed> Public Property OIContactID As String
        Get
            Return _oIContactID
        End Get
        Set(value As String)
            SetPropertyValue("OIContactID", _oIContactID, value)
        End Set
    End Property
    Private _oIContactIDs As String
    Public Property OIContactIDs As String
        Get
            Return _oIContactIDs
        End Get
        Set(value As String)
            SetPropertyValue("OIContactIDs", _oIContactIDs, value)
        End Set
    End Property
    Private _oICreator As String
    Public Property OICreator As String
        Get
            Return _oICreator
        End Get
        Set(value As String)
            SetPropertyValue("OICreator", _oICreator, value)
        End Set
    End Property
    Private _officeLocation As String
    <EasyInfo(HeaderText:="Büro", Visible:=False)> Public Property OfficeLocation As String
        Get
            Return _officeLocation
        End Get
        Set(value As String)
            SetPropertyValue("OfficeLocation", _officeLocation, value)
        End Set
    End Property
    ''' <summary>The key of the index's record of the item's folder, as the configured folder gives it (OLFolderConfig.FolderIndex); the deleted-items check selects a folder's items by it.</summary>
    <PersistentAlias("[Folder.Oid]")> Public ReadOnly Property FolderIndex As Integer?
        Get
            ' EvaluateAlias computes [Folder.Oid] on this object. It returns Nothing while Folder
            ' is Nothing and otherwise the folder's key, for example 7 for a folder with Oid 7.
            ' The Object it returns is converted to Integer? implicitly. Because the member is an
            ' alias and not a column, XPO can also evaluate it inside query criteria.
            Return EvaluateAlias("FolderIndex")
        End Get
    End Property
    Private _sessionPath As String
    ''' <summary>
    ''' SessionPath gets 500 characters, like FolderPath.
    ''' </summary>
    <Size(500)> Public Property SessionPath As String
        Get
            Return _sessionPath
        End Get
        Set(value As String)
            SetPropertyValue("SessionPath", _sessionPath, value)
        End Set
    End Property
    Private _title As String
    <EasyInfo(HeaderText:="Anrede", Visible:=False)> Public Property Title As String
        Get
            Return _title
        End Get
        Set(value As String)
            SetPropertyValue("Title", _title, value)
        End Set
    End Property
    Private _titleAcademic As String
    <EasyInfo(HeaderText:="Titel", Visible:=False)> Public Property TitleAcademic As String
        Get
            Return _titleAcademic
        End Get
        Set(value As String)
            SetPropertyValue("TitleAcademic", _titleAcademic, value)
        End Set
    End Property
    Private _titlePredicate As String
    <EasyInfo(HeaderText:="Prädikat", Visible:=False)> Public Property TitlePredicate As String
        Get
            Return _titlePredicate
        End Get
        Set(value As String)
            SetPropertyValue("TitlePredicate", _titlePredicate, value)
        End Set
    End Property
    Private _user1 As String
    <EasyInfo(HeaderText:="Benutzer 1", Visible:=False)> Public Property User1 As String
        Get
            Return _user1
        End Get
        Set(value As String)
            SetPropertyValue("User1", _user1, value)
        End Set
    End Property
    Private _user2 As String
    <EasyInfo(HeaderText:="Benutzer 2", Visible:=False)> Public Property User2 As String
        Get
            Return _user2
        End Get
        Set(value As String)
            SetPropertyValue("User2", _user2, value)
        End Set
    End Property
    Private _user3 As String
    <EasyInfo(HeaderText:="Benutzer 3", Visible:=False)> Public Property User3 As String
        Get
            Return _user3
        End Get
        Set(value As String)
            SetPropertyValue("User3", _user3, value)
        End Set
    End Property
    Private _user4 As String
    <EasyInfo(HeaderText:="Benutzer 4", Visible:=False)> Public Property User4 As String
        Get
            Return _user4
        End Get
        Set(value As String)
            SetPropertyValue("User4", _user4, value)
        End Set
    End Property
    Private _vorgangZustaendig As String
    <EasyInfo(HeaderText:="Zuständig", Visible:=False)> Public Property VorgangZustaendig As String
        Get
            Return _vorgangZustaendig
        End Get
        Set(value As String)
            SetPropertyValue("VorgangZustaendig", _vorgangZustaendig, value)
        End Set
    End Property
    Private _webPage As String
    <EasyInfo(HeaderText:="Webseite", Visible:=False)> Public Property WebPage As String
        Get
            Return _webPage
        End Get
        Set(value As String)
            SetPropertyValue("WebPage", _webPage, value)
        End Set
    End Property
    Private _creationTime As Date
    ''' <summary>
    ''' CreationTime, LastModificationTime and OICreationTime are plain Date, so an unset value is
    ''' Date.MinValue and not null. Birthday below is nullable and stays Nothing when no date is
    ''' known.
    ''' </summary>
    <EasyInfo(HeaderText:="Erstellt am", Visible:=False)> Public Property CreationTime As Date
        Get
            Return _creationTime
        End Get
        Set(value As Date)
            SetPropertyValue("CreationTime", _creationTime, value)
        End Set
    End Property
    Private _lastModificationTime As Date
    <EasyInfo(HeaderText:="Geändert am", Visible:=False)> Public Property LastModificationTime As Date
        Get
            Return _lastModificationTime
        End Get
        Set(value As Date)
            SetPropertyValue("LastModificationTime", _lastModificationTime, value)
        End Set
    End Property
    Private _oICreationTime As Date
    Public Property OICreationTime As Date
        Get
            Return _oICreationTime
        End Get
        Set(value As Date)
            SetPropertyValue("OICreationTime", _oICreationTime, value)
        End Set
    End Property
    Private _birthday As Date?
    <EasyInfo(HeaderText:="Geburtstag", Visible:=False)> Public Property Birthday As Date?
        Get
            ' Birthday is Date?, so Nothing stands for an unknown date and no default date is
            ' stored in its place.
            Return _birthday
        End Get
        Set(value As Date?)
            SetPropertyValue("Birthday", _birthday, value)
        End Set
    End Property
    Private _selectedMailingAddress As SelectedMailingAddress?
    Public Property SelectedMailingAddress As SelectedMailingAddress?
        Get
            ' SelectedMailingAddress is nullable too: Nothing means no mailing address is chosen,
            ' which is distinct from every value of SelectedMailingAddress.
            Return _selectedMailingAddress
        End Get
        Set(value As SelectedMailingAddress?)
            SetPropertyValue("SelectedMailingAddress", _selectedMailingAddress, value)
        End Set
    End Property

    ''' <summary>The Oid of the indexed contact with this item's OIContactID, 0 when there is none.</summary>
    Public Function GetContactOid() As Integer
        ' Looks up the current OIContactID, so after a change that is not yet saved it finds the
        ' new contact.
        Return GetContactOid(OIContactID)
    End Function

    ''' <summary>The Oid of the contact the item belonged to when it was loaded.</summary>
    Public Function GetOldContactOid() As Integer
        ' Uses the copy taken in OnLoaded. On an item never loaded that copy is Nothing, so the
        ' result is 0. Set beside GetContactOid, it shows whether the item moved to another
        ' contact, for example 12 against 15.
        Return GetContactOid(oldOIContactID)
    End Function

    ''' <summary>
    ''' Common lookup for both public methods. It queries through the item's own session rather than
    ''' XpoDefault.Session as ContactLink does, so it uses the same data layer as the item.
    ''' </summary>
    Private Function GetContactOid(contactID As String) As Integer
        ' An empty or missing ID returns 0 without running a query, so 0 stands for "no contact"
        ' in both callers.
        If String.IsNullOrEmpty(contactID) Then Return 0
        ' FirstOrDefault returns the first matching contact, or Nothing. The query sets no order,
        ' so when several contacts share an OIContactID, nothing here fixes which one is returned.
        Dim contact = Session.Query(Of XPOContact)().FirstOrDefault(Function(x) x.OIContactID = contactID)
        ' A contact that is not found also gives 0. For example, ID "K1" with no indexed contact
        ' gives 0, and ID "K1" held by a contact with Oid 42 gives 42.
        Return If(contact Is Nothing, 0, contact.Oid)
    End Function

    ''' <summary>
    ''' Returns XPO's type record for the object's actual class, so a caller holding an XPOBaseItem
    ''' can tell which derived class the item is.
    ''' </summary>
    Public Function GetObjectType() As XPObjectType
        Return Session.GetObjectType(Me)
    End Function
End Class
