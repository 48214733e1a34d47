' Persists a contact as an XPO object on top of XPOBaseItem, adding a non-persistent distribution
' type, a referral note, a many-to-many link to mail-merge activities and a computed search text.
' Its four last-activity dates are stored fields filled by SetLastDates from
' XPOActivity.GetLastDates. OnSaving triggers SetLastDates whenever the shared
' XPOActivity.SetLastDatesOnSaving flag is set. ContactID, Contact and EMailAddress1 expose the
' base contact ID, the object itself and the first e-mail address under other names.
Imports DevExpress.Xpo
Imports System.ComponentModel.DataAnnotations
Imports PGK.Extensions

Public Class XPOContact
    Inherits Elledex.Core.Items.XPOBaseItem

    Public Sub New(ByVal session As DevExpress.Xpo.Session)
        MyBase.New(session)
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

    Protected Sub New(ByVal session As DevExpress.Xpo.Session, ByVal classInfo As DevExpress.Xpo.Metadata.XPClassInfo)
        MyBase.New(session, classInfo)
    End Sub

    Public Overrides Sub AfterConstruction()
        MyBase.AfterConstruction()
        ' Here you can set your default values.
    End Sub


    Protected Overrides Sub OnSaving()
        MyBase.OnSaving()
        ' The base save logic runs first; the date refresh then runs a query for every saved
        ' contact, so the shared flag allows bulk saves to skip it.
        If XPOActivity.SetLastDatesOnSaving Then
            SetLastDates()
        End If
    End Sub

    Private _verteilerType As VerteilerType
    ''' <summary>
    ''' Not stored in the database, so the value lasts only as long as this loaded object;
    ''' SetPropertyValue still raises change notification.
    ''' </summary>
    <NonPersistent>
    <DisplayName("Verteiler Typ")>
    Public Property VerteilerType() As VerteilerType
        Get
            Return _verteilerType
        End Get
        Set(ByVal value As VerteilerType)
            SetPropertyValue("VerteilerType", _verteilerType, value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable, unlike the other three date fields, so a contact with no activity can stay empty;
    ''' SetLastDates converts its value with CType to Date? rather than CDate.
    ''' </summary>
    Private _lastContactTime As Date?
    <DisplayName("Letzte Aktion")>
    <Display(Name:="Letzte Aktion")>
    <DisplayFormat(DataFormatString:="dd.MM.yyyy HH:mm")>
    Public Property LastContactTime As Date?
        Get
            Return _lastContactTime
        End Get
        Set(ByVal value As Date?)
            SetPropertyValue("LastContactTime", _lastContactTime, value)
        End Set
    End Property

    ''' <summary>
    ''' Builds a deferred query over activities that match this contact by OIContactID or by
    ''' CompanyName. The IsNullOrEmpty guards keep empty values from matching every activity whose
    ''' field is also empty. For example, a contact with no OIContactID and company "X" gets every
    ''' activity of company "X".
    ''' </summary>
    Public Function GetActivityies() As IQueryable(Of XPOActivity)
        Return Session.Query(Of XPOActivity)().
                Where(Function(x) (Not String.IsNullOrEmpty(x.OIContactID) AndAlso x.OIContactID = OIContactID) OrElse
                 (Not String.IsNullOrEmpty(x.CompanyName) AndAlso x.CompanyName = CompanyName))
    End Function

    Private _lastDateAppointment As Date
    <DisplayName("Letzter Termineintrag")>
    <DisplayFormat(DataFormatString:="dd.MM.yyyy HH:mm")>
    Public Property LastDateAppointment As Date
        Get
            Return _lastDateAppointment
        End Get
        Set(ByVal value As Date)
            SetPropertyValue("LastDateAppointment", _lastDateAppointment, value)
        End Set
    End Property

    Private _lastDateDocument As Date
    <DisplayName("Letztes Dokument / E-Mail")>
    <DisplayFormat(DataFormatString:="dd.MM.yyyy HH:mm")>
    Public Property LastDateDocument As Date
        Get
            Return _lastDateDocument
        End Get
        Set(ByVal value As Date)
            SetPropertyValue("LastDateDocument", _lastDateDocument, value)
        End Set
    End Property

    Private _lastDatePhoneCall As Date
    <DisplayName("Letzter Anruf")>
    <DisplayFormat(DataFormatString:="dd.MM.yyyy HH:mm")>
    Public Property LastDatePhoneCall As Date
        Get
            Return _lastDatePhoneCall
        End Get
        Set(ByVal value As Date)
            SetPropertyValue("LastDatePhoneCall", _lastDatePhoneCall, value)
        End Set
    End Property

    ''' <summary>
    ''' Many-to-many link to XPOActivity through an intermediate table named after the association.
    ''' The string passed to GetCollection must match the property name.
    ''' </summary>
    <DevExpress.Xpo.Association("MailMergeContactsActivities", UseAssociationNameAsIntermediateTableName:=True)>
    <DisplayName("Serienmail Vorgänge")>
    Public ReadOnly Property MailMergeActivities As XPCollection(Of XPOActivity)
        Get
            Return GetCollection(Of XPOActivity)("MailMergeActivities")
        End Get
    End Property

    ''' <summary>
    ''' Evaluated by the database. FileAs has its line feeds turned into spaces, then each non-empty
    ''' company, last name, first name, first e-mail and customer ID is appended after " | ", and
    ''' the result is trimmed. Example: FileAs "Doe, Jane" with company "ACME" and all else empty
    ''' gives "Doe, Jane | ACME".
    ''' </summary>
    <PersistentAlias("Trim(Concat(Replace(FileAs, Char(10), ' '),Iif(IsNullOrEmpty(CompanyName),'',' | ' + CompanyName),Iif(IsNullOrEmpty(LastName), '',' | ' + LastName),Iif(IsNullOrEmpty(FirstName), '',' | ' + FirstName),Iif(IsNullOrEmpty(Email1Address), '',' | ' + Email1Address),Iif(IsNullOrEmpty(CustomerID), '',' | ' + CustomerID)))")>
    <DisplayName("Suchfeld")>
    Public ReadOnly Property SearchField As String
        Get
            ' EvaluateAlias computes the same expression in memory for an already loaded object.
            Return CStr(EvaluateAlias("SearchField"))
        End Get
    End Property

    ' The names 009 reads for the contact's ID and first address (of a distribution list's contacts).
    <NonPersistent, ComponentModel.Browsable(False)>
    Public ReadOnly Property ContactID As String
        Get
            Return OIContactID
        End Get
    End Property
    ''' <summary>The contact itself, under the name the index's criteria on a distribution list's contacts read (Contact.ContactID).</summary>
    <PersistentAlias("This"), ComponentModel.Browsable(False)>
    Public ReadOnly Property Contact As XPOContact
        Get
            Return Me
        End Get
    End Property
    <NonPersistent, ComponentModel.Browsable(False)>
    Public ReadOnly Property EMailAddress1 As String
        Get
            Return Email1Address
        End Get
    End Property

    Private _referredBy As String
    ''' <summary>
    ''' Caps the database column at 500 characters.
    ''' </summary>
    <Size(500)>
    <DisplayName("Empfohlen von")>
    Public Property ReferredBy As String
        Get
            Return _referredBy
        End Get
        Set(ByVal value As String)
            SetPropertyValue("ReferredBy", _referredBy, value)
        End Set
    End Property


    ''' <summary>
    ''' Falls back from FileAs to FullName to CompanyName when each is empty, then replaces CR-LF
    ''' pairs with spaces so a multi-line FileAs shows on one line.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return FileAs.IfEmpty(FullName.IfEmpty(CompanyName)).Replace(vbCrLf, " ")
    End Function

    Public Sub SetLastDates()
        ' GetLastDates gets both the contact ID and the Oid, and its array is read by position: 0
        ' last contact, 1 appointment, 2 document or e-mail, 3 phone call.
        Dim values = XPOActivity.GetLastDates(Session, OIContactID, Oid)
        LastContactTime = CType(values(0), Date?)
        LastDateAppointment = CDate(values(1))
        LastDateDocument = CDate(values(2))
        LastDatePhoneCall = CDate(values(3))
    End Sub

End Class
