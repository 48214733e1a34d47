' Persists one contact's name, address and note data as an XPO object derived from BaseItem. Each
' property writes through SetPropertyValue, which updates the backing field, raises the change
' notification and marks the object dirty until its session saves. Column widths come from the
' Size attributes: the contact ID is capped at 15 characters, the company, name and file-as fields
' at 300, and all other strings use XPO's default string length. The class derives nothing and
' validates nothing. The UP-prefixed fields hold the entries labelled 'Nachname 2', 'Vorname 2'
' and '2. Anrede'.
Imports DevExpress.Xpo

Namespace Items


  Public Class ContactInfo
    Inherits BaseItem

    ''' <summary>
    ''' Capped at 15 characters by Size(15); nothing here trims a longer ID, so it must fit before
    ''' the object is saved.
    ''' </summary>
    Private fOIContactID As String
    <Size(15)>
    Public Property OIContactID As String
      Get
        Return fOIContactID
      End Get
      Set(ByVal value As String)
        SetPropertyValue(NameOf(OIContactID), fOIContactID, value)
      End Set
    End Property

    ''' <summary>
    ''' CompanyName, LastName, FirstName and FileAs share Size(300), which is wider than the default
    ''' length used by the other text fields of this class.
    ''' </summary>
    Private fCompanyName As String
    <Size(300)>
    <DisplayName("Firma")>
    Public Property CompanyName As String
      Get
        Return fCompanyName
      End Get
      Set(ByVal value As String)
        SetPropertyValue(NameOf(CompanyName), fCompanyName, value)
      End Set
    End Property

    Private fLastName As String
    <Size(300)>
    <DisplayName("Nachname")>
    Public Property LastName As String
      Get
        Return fLastName
      End Get
      Set(ByVal value As String)
        SetPropertyValue(NameOf(LastName), fLastName, value)
      End Set
    End Property

    Private fFirstName As String
    <Size(300)>
    <DisplayName("Vorname")>
    Public Property FirstName As String
      Get
        Return fFirstName
      End Get
      Set(ByVal value As String)
        SetPropertyValue(NameOf(FirstName), fFirstName, value)
      End Set
    End Property

    ''' <summary>
    ''' FileAs is stored independently; nothing here builds it from the name or company fields, so
    ''' it can disagree with them.
    ''' </summary>
    Private fFileAs As String
    <Size(300)>
    <DisplayName("Speichern unter")>
    Public Property FileAs As String
      Get
        Return fFileAs
      End Get
      Set(ByVal value As String)
        SetPropertyValue(NameOf(FileAs), fFileAs, value)
      End Set
    End Property

    ''' <summary>
    ''' Index1 to Index6 are six free text slots without a Size attribute, so each is limited to
    ''' XPO's default string length. The label only numbers them; their content is whatever the
    ''' filling code puts there.
    ''' </summary>
    Private fIndex1 As String
    <DisplayName("Index1 (Kontakt)")>
    Public Property Index1 As String
      Get
        Return fIndex1
      End Get
      Set(ByVal value As String)
        SetPropertyValue(NameOf(Index1), fIndex1, value)
      End Set
    End Property

    Private fIndex2 As String
    <DisplayName("Index2 (Kontakt)")>
    Public Property Index2 As String
      Get
        Return fIndex2
      End Get
      Set(ByVal value As String)
        SetPropertyValue(NameOf(Index2), fIndex2, value)
      End Set
    End Property

    Private fIndex3 As String
    <DisplayName("Index3 (Kontakt)")>
    Public Property Index3 As String
      Get
        Return fIndex3
      End Get
      Set(ByVal value As String)
        SetPropertyValue(NameOf(Index3), fIndex3, value)
      End Set
    End Property

    Private fIndex4 As String
    <DisplayName("Index4 (Kontakt)")>
    Public Property Index4 As String
      Get
        Return fIndex4
      End Get
      Set(ByVal value As String)
        SetPropertyValue(NameOf(Index4), fIndex4, value)
      End Set
    End Property

    Private fIndex5 As String
    <DisplayName("Index5 (Kontakt)")>
    Public Property Index5 As String
      Get
        Return fIndex5
      End Get
      Set(ByVal value As String)
        SetPropertyValue(NameOf(Index5), fIndex5, value)
      End Set
    End Property

    Private fIndex6 As String
    <DisplayName("Index6 (Kontakt)")>
    Public Property Index6 As String
      Get
        Return fIndex6
      End Get
      Set(ByVal value As String)
        SetPropertyValue(NameOf(Index6), fIndex6, value)
      End Set
    End Property


    ''' <summary>
    ''' Like the index fields, this has no Size attribute and is held to the default string length.
    ''' </summary>
    Private fAdrZustaendig As String
    <DisplayName("Zuständig")>
    Public Property AdrZustaendig As String
      Get
        Return fAdrZustaendig
      End Get
      Set(ByVal value As String)
        SetPropertyValue(NameOf(AdrZustaendig), fAdrZustaendig, value)
      End Set
    End Property


    ''' <summary>
    ''' Kept as a string, so leading zeros and letters survive; no uniqueness is enforced here, so
    ''' two contacts can carry the same number.
    ''' </summary>
    Private fCustomerID As String
    <DisplayName("Kundenr.")>
    Public Property CustomerID As String
      Get
        Return fCustomerID
      End Get
      Set(ByVal value As String)
        SetPropertyValue(NameOf(CustomerID), fCustomerID, value)
      End Set
    End Property

    Private fCity As String
    <DisplayName("Ort")>
    Public Property City As String
      Get
        Return fCity
      End Get
      Set(ByVal value As String)
        SetPropertyValue(NameOf(City), fCity, value)
      End Set
    End Property

    Private fStreet As String
    <DisplayName("Straße")>
    Public Property Street As String
      Get
        Return fStreet
      End Get
      Set(ByVal value As String)
        SetPropertyValue(NameOf(Street), fStreet, value)
      End Set
    End Property

    ''' <summary>
    ''' A string rather than a number, so leading zeros in postal codes are preserved.
    ''' </summary>
    Private fPostalCode As String
    <DisplayName("PLZ")>
    Public Property PostalCode As String
      Get
        Return fPostalCode
      End Get
      Set(ByVal value As String)
        SetPropertyValue(NameOf(PostalCode), fPostalCode, value)
      End Set
    End Property
    ''' <summary>
    ''' Notes use the default string length, not an unlimited column, so long note text must fit
    ''' that limit before saving.
    ''' </summary>
    Private fBody As String
    <DisplayName("Notizen")>
    Public Property Body As String
      Get
        Return fBody
      End Get
      Set(ByVal value As String)
        SetPropertyValue(NameOf(Body), fBody, value)
      End Set
    End Property
    ''' <summary>
    ''' Holds a single address with no format check.
    ''' </summary>
    Private fEmail1Address As String
    <DisplayName("E-Mail1 (Kontakt)")>
    Public Property Email1Address As String
      Get
        Return fEmail1Address
      End Get
      Set(ByVal value As String)
        SetPropertyValue(NameOf(Email1Address), fEmail1Address, value)
      End Set
    End Property

    ''' <summary>
    ''' UPLastName, UPFirstName and UPTitle mirror LastName, FirstName and Title as a separate
    ''' second set and are never filled from them here.
    ''' </summary>
    Private fUPLastName As String
    <DisplayName("Nachname 2")>
    Public Property UPLastName As String
      Get
        Return fUPLastName
      End Get
      Set(ByVal value As String)
        SetPropertyValue(NameOf(UPLastName), fUPLastName, value)
      End Set
    End Property

    Private fUPFirstName As String
    <DisplayName("Vorname 2")>
    Public Property UPFirstName As String
      Get
        Return fUPFirstName
      End Get
      Set(ByVal value As String)
        SetPropertyValue(NameOf(UPFirstName), fUPFirstName, value)
      End Set
    End Property

    Private fTitle As String
    <DisplayName("Anrede")>
    Public Property Title As String
      Get
        Return fTitle
      End Get
      Set(ByVal value As String)
        SetPropertyValue(NameOf(Title), fTitle, value)
      End Set
    End Property

    Private fUPTitle As String
    <DisplayName("2. Anrede")>
    Public Property UPTitle As String
      Get
        Return fUPTitle
      End Get
      Set(ByVal value As String)
        SetPropertyValue(NameOf(UPTitle), fUPTitle, value)
      End Set
    End Property

    ''' <summary>
    ''' A non-nullable Date, so an unset value is Date.MinValue (year 1) rather than NULL; code
    ''' testing for a missing opening date must compare against that value.
    ''' </summary>
    Private fUPABSOpend As Date
    <DisplayName("ABS-Eröffnung")>
    Public Property UPABSOpend As Date
      Get
        Return fUPABSOpend
      End Get
      Set(ByVal value As Date)
        SetPropertyValue(NameOf(UPABSOpend), fUPABSOpend, value)
      End Set
    End Property
    Public Sub New(ByVal session As Session)
      MyBase.New(session)
    End Sub
    Public Sub New()
      MyBase.New(Session.DefaultSession)
    End Sub
    ''' <summary>
    ''' XPO calls this only for new objects; no contact field receives a default here.
    ''' </summary>
    Public Overrides Sub AfterConstruction()
      MyBase.AfterConstruction()
    End Sub
  End Class

End Namespace
