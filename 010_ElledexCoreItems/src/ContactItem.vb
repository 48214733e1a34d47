' Holds one contact as a change-tracked data object. Scalar setters wrap each store in
' changing/changed notifications, and nested DataObject members such as addresses, phone numbers,
' index and appointment data are found by reflection so that edit begin and end reach them too.
' Display values like full name, file-as text, last-first name, title address and telephone entry
' are built from the name and company fields, and FullName is rebuilt whenever FirstName, LastName
' or Title changes. SetHistoryText uses CreateHistoryText to compare original and current values
' across the contact, its nested objects and its user property rows, then puts the result at the
' top of AdrHistorie. GetChangedProperties and the two-argument GetValue/SetValue share one naming
' scheme: "ContactItem" for the contact itself, a property name for a nested object, and a
' "UserProperty" prefix for user property rows.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports System.Data
Imports System.Drawing
Imports System.Text.RegularExpressions
Imports Elledex.Core.Items.Properties
Imports PGK.Extensions
Imports Thinktecture.DataObjectModel

''' <summary>
''' The name passed to OnPropertyChanging and OnPropertyChanged in each setter is the property's own
''' name. Setters for strings, dates and flags return early on an equal value, so no notification
''' fires. Setters for object-valued members (AdrFields, Index, AppointmentInfo, phone numbers,
''' addresses, Picture, CopyBody, CreationTime) have no such check and notify on every assignment,
''' even when the same instance is assigned again.
''' </summary>
<Serializable()>
Public Class ContactItem
  Inherits DataObject

  ''' <summary>
  ''' The constructor does nothing itself. Field initializers already create every nested object,
  ''' and each address is created with its matching address type.
  ''' </summary>
  Sub New()
  End Sub

  ''' <summary>
  ''' Saved is raised only through OnSaved, which SetItemSaved calls. No setter or save step in this
  ''' class raises it on its own.
  ''' </summary>
  Public Event Saved(sender As Object, e As EventArgs)
  Dim _isSaved As Boolean

  ''' <summary>
  ''' Begins an edit on every nested DataObject when the contact's own edit begins, so one BeginEdit
  ''' on the contact cascades one level down.
  ''' </summary>
  Private Sub ContactItem_BeginEditItem(sender As Object, e As EventArgs) Handles MyBase.BeginEditItem
    OnEditItem(EditItemSelection.BeginEdit)
  End Sub

  ''' <summary>
  ''' Uses reflection over the public properties of the runtime type and reads each value through
  ''' the base GetValue by name. Only values that are DataObject instances receive the call. Nested
  ''' objects that are Nothing fail the TryCast and are skipped, as are non-DataObject values such
  ''' as strings or the Picture image.
  ''' </summary>
  Private Sub OnEditItem(edit As EditItemSelection)
    Dim properties = Me.GetType.GetProperties()
    For Each prop In properties
      ' Read-only properties such as TaskID, TitleAddress and IsSaved are left out. They are
      ' computed and hold no nested objects of their own.
      If prop.CanWrite = False Then Continue For
      Dim value = TryCast(Me.GetValue(prop.Name), DataObject)
      If value IsNot Nothing Then
        If edit = EditItemSelection.BeginEdit Then
          value.BeginEdit()
        Else
          value.EndEdit()
        End If
      End If
    Next
  End Sub

  ''' <summary>
  ''' Selects which of the two calls OnEditItem makes on each nested object; it is used only inside
  ''' this class.
  ''' </summary>
  Private Enum EditItemSelection
    BeginEdit
    EndEdit
  End Enum

  ''' <summary>
  ''' Mirrors the BeginEditItem handler, so ending the contact's edit also ends the edits of the
  ''' nested objects.
  ''' </summary>
  Private Sub ContactItem_EndEditItem(sender As Object, e As EventArgs) Handles MyBase.EndEditItem
    OnEditItem(EditItemSelection.EndEdit)
  End Sub

  Public Property OICompanyID As String
    Set(value As String)
      ' VB's = on strings treats Nothing and "" as equal, so switching between them returns here
      ' without a notification. The same early return appears in every string setter below.
      If value = _OICompanyID Then Exit Property
      MyBase.OnPropertyChanging("OICompanyID")
      _OICompanyID = value
      OnPropertyChanged("OICompanyID")
    End Set
    Get
      Return _OICompanyID
    End Get
  End Property
  Dim _OICompanyID As String

  Public Property OIContactID As String
    Set(value As String)
      If value = _OIContactID Then Exit Property
      MyBase.OnPropertyChanging("OIContactID")
      _OIContactID = value
      OnPropertyChanged("OIContactID")
    End Set
    Get
      Return _OIContactID
    End Get
  End Property
  Dim _OIContactID As String

  ''' <summary>The ID by which 009 finds the contact's open form (as ActivityItem.TaskID): the OIContactID.</summary>
  Public ReadOnly Property TaskID As String
    Get
      Return OIContactID
    End Get
  End Property

  Public Property OIContactsIDS As String
    Set(value As String)
      If value = _OIContactsIDS Then Exit Property
      MyBase.OnPropertyChanging("OIContactsIDS")
      _OIContactsIDS = value
      OnPropertyChanged("OIContactsIDS")
    End Set
    Get
      Return _OIContactsIDS
    End Get
  End Property
  Dim _OIContactsIDS As String

  Public Property OICreationTime As DateTime
    Set(value As DateTime)
      If value = _OICreationTime Then Exit Property
      MyBase.OnPropertyChanging("OICreationTime")
      _OICreationTime = value
      OnPropertyChanged("OICreationTime")
    End Set
    Get
      Return _OICreationTime
    End Get
  End Property
  Dim _OICreationTime As DateTime

  Public Property OICreator As String
    Set(value As String)
      If value = _OICreator Then Exit Property
      MyBase.OnPropertyChanging("OICreator")
      _OICreator = value
      OnPropertyChanged("OICreator")
    End Set
    Get
      Return _OICreator
    End Get
  End Property
  Dim _OICreator As String


  Public Property AdrHistorie As String
    Set(value As String)
      If value = _AdrHistorie Then Exit Property
      MyBase.OnPropertyChanging("AdrHistorie")
      _AdrHistorie = value
      OnPropertyChanged("AdrHistorie")
    End Set
    Get
      Return _AdrHistorie
    End Get
  End Property
  Dim _AdrHistorie As String

  Public Property AdrZustaendig As String
    Set(value As String)
      If value = _AdrZustaendig Then Exit Property
      MyBase.OnPropertyChanging("AdrZustaendig")
      _AdrZustaendig = value
      OnPropertyChanged("AdrZustaendig")
    End Set
    Get
      Return _AdrZustaendig
    End Get
  End Property
  Dim _AdrZustaendig As String

  Public Property AdrFields As AdrFields
    Set(value As AdrFields)
      ' There is no equality check, so assigning the same AdrFields instance again still raises
      ' both notifications.
      MyBase.OnPropertyChanging("AdrFields")
      _AdrFields = value
      OnPropertyChanged("AdrFields")
    End Set
    Get
      Return _AdrFields
    End Get
  End Property
  ''' <summary>
  ''' Starts as a new instance, so reads return a usable object unless a caller assigns Nothing.
  ''' </summary>
  Dim _AdrFields As New AdrFields

  Public Property Index As IndexFields
    Set(value As IndexFields)
      MyBase.OnPropertyChanging("Index")
      _Index = value
      OnPropertyChanged("Index")
    End Set
    Get
      Return _Index
    End Get
  End Property
  Dim _Index As New IndexFields

  Public Property AppointmentInfo As AppointmentInfo
    Set(value As AppointmentInfo)
      MyBase.OnPropertyChanging("AppointmentInfo")
      _AppointmentInfo = value
      OnPropertyChanged("AppointmentInfo")
    End Set
    Get
      Return _AppointmentInfo
    End Get
  End Property
  Dim _AppointmentInfo As New AppointmentInfo


  Public Property ContactTelephonePhoneNumbers As ContactTelephoneNumbers
    Set(value As ContactTelephoneNumbers)
      MyBase.OnPropertyChanging("ContactTelephonePhoneNumbers")
      _ContactTelephonePhoneNumbers = value
      OnPropertyChanged("ContactTelephonePhoneNumbers")
    End Set
    Get
      Return _ContactTelephonePhoneNumbers
    End Get
  End Property
  Dim _ContactTelephonePhoneNumbers As New ContactTelephoneNumbers

  Public Property CompanyName As String
    Set(value As String)
      If value = _CompanyName Then Exit Property
      MyBase.OnPropertyChanging("CompanyName")
      _CompanyName = value
      OnPropertyChanged("CompanyName")
    End Set
    Get
      Return _CompanyName
    End Get
  End Property
  Dim _CompanyName As String

  Public Property CompanyNameTotal As String
    Set(value As String)
      If value = _CompanyNameTotal Then Exit Property
      MyBase.OnPropertyChanging("CompanyNameTotal")
      _CompanyNameTotal = value
      OnPropertyChanged("CompanyNameTotal")
    End Set
    Get
      Return _CompanyNameTotal
    End Get
  End Property
  Dim _CompanyNameTotal As String

  Public Property CompanyNameTotal2 As String
    Set(value As String)
      If value = _CompanyNameTotal2 Then Exit Property
      MyBase.OnPropertyChanging("CompanyNameTotal2")
      _CompanyNameTotal2 = value
      OnPropertyChanged("CompanyNameTotal2")
    End Set
    Get
      Return _CompanyNameTotal2
    End Get
  End Property
  Dim _CompanyNameTotal2 As String


  Public Property CompanyNameTotal3 As String
    Set(value As String)
      If value = _CompanyNameTotal3 Then Exit Property
      MyBase.OnPropertyChanging("CompanyNameTotal3")
      _CompanyNameTotal3 = value
      OnPropertyChanged("CompanyNameTotal3")
    End Set
    Get
      Return _CompanyNameTotal3
    End Get
  End Property
  Dim _CompanyNameTotal3 As String

  Public Property Department As String
    Set(value As String)
      If value = _Department Then Exit Property
      MyBase.OnPropertyChanging("Department")
      _Department = value
      OnPropertyChanged("Department")
    End Set
    Get
      Return _Department
    End Get
  End Property
  Dim _Department As String

  Public Property FirstName As String
    Set(value As String)
      If value = _FirstName Then Exit Property
      MyBase.OnPropertyChanging("FirstName")
      _FirstName = value
      OnPropertyChanged("FirstName")
      ' SetFullName runs after this property's changed notification. The FullName change therefore
      ' follows as its own changing/changed pair, built from the new first name.
      SetFullName()
    End Set
    Get
      Return _FirstName
    End Get
  End Property
  Dim _FirstName As String

  Public Property JobTitle As String
    Set(value As String)
      If value = _JobTitle Then Exit Property
      MyBase.OnPropertyChanging("JobTitle")
      _JobTitle = value
      OnPropertyChanged("JobTitle")
    End Set
    Get
      Return _JobTitle
    End Get
  End Property
  Dim _JobTitle As String

  Public Property LastName As String
    Set(value As String)
      If value = _LastName Then Exit Property
      MyBase.OnPropertyChanging("LastName")
      _LastName = value
      OnPropertyChanged("LastName")
      ' As in FirstName, FullName is rebuilt after the last-name notification has fired.
      SetFullName()
    End Set
    Get
      Return _LastName
    End Get
  End Property
  Dim _LastName As String


  Public Property LetterClose As String
    Set(value As String)
      If value = _LetterClose Then Exit Property
      MyBase.OnPropertyChanging("LetterClose")
      _LetterClose = value
      OnPropertyChanged("LetterClose")
    End Set
    Get
      Return _LetterClose
    End Get
  End Property
  Dim _LetterClose As String


  Public Property LetterClose2 As String
    Set(value As String)
      If value = _LetterClose2 Then Exit Property
      MyBase.OnPropertyChanging("LetterClose2")
      _LetterClose2 = value
      OnPropertyChanged("LetterClose2")
    End Set
    Get
      Return _LetterClose2
    End Get
  End Property
  Dim _LetterClose2 As String


  Public Property LetterClose3 As String
    Set(value As String)
      If value = _LetterClose3 Then Exit Property
      MyBase.OnPropertyChanging("LetterClose3")
      _LetterClose3 = value
      OnPropertyChanged("LetterClose3")
    End Set
    Get
      Return _LetterClose3
    End Get
  End Property
  Dim _LetterClose3 As String


  Public Property LetterTitle As String
    Set(value As String)
      If value = _LetterTitle Then Exit Property
      MyBase.OnPropertyChanging("LetterTitle")
      _LetterTitle = value
      OnPropertyChanged("LetterTitle")
    End Set
    Get
      Return _LetterTitle
    End Get
  End Property
  Dim _LetterTitle As String


  Public Property LetterTitle2 As String
    Set(value As String)
      If value = _LetterTitle2 Then Exit Property
      MyBase.OnPropertyChanging("LetterTitle2")
      _LetterTitle2 = value
      OnPropertyChanged("LetterTitle2")
    End Set
    Get
      Return _LetterTitle2
    End Get
  End Property
  Dim _LetterTitle2 As String

  Public Property LetterTitle3 As String
    Set(value As String)
      If value = _LetterTitle3 Then Exit Property
      MyBase.OnPropertyChanging("LetterTitle3")
      _LetterTitle3 = value
      OnPropertyChanged("LetterTitle3")
    End Set
    Get
      Return _LetterTitle3
    End Get
  End Property
  Dim _LetterTitle3 As String

  Public Property MiddleName As String
    Set(value As String)
      If value = _MiddleName Then Exit Property
      MyBase.OnPropertyChanging("MiddleName")
      _MiddleName = value
      OnPropertyChanged("MiddleName")
    End Set
    Get
      Return _MiddleName
    End Get
  End Property
  Dim _MiddleName As String

  Public Property OfficeLocation As String
    Set(value As String)
      If value = _OfficeLocation Then Exit Property
      MyBase.OnPropertyChanging("OfficeLocation")
      _OfficeLocation = value
      OnPropertyChanged("OfficeLocation")
    End Set
    Get
      Return _OfficeLocation
    End Get
  End Property
  Dim _OfficeLocation As String

  Public Property Profession As String
    Set(value As String)
      If value = _Profession Then Exit Property
      MyBase.OnPropertyChanging("Profession")
      _Profession = value
      OnPropertyChanged("Profession")
    End Set
    Get
      Return _Profession
    End Get
  End Property
  Dim _Profession As String

  Public Property SelectedMailingAddress As MailingAddressSelection
    Set(value As MailingAddressSelection)
      ' CheckMailingAddress passes this value to SetMailingAddress, so it decides which address
      ' fills an empty mailing address.
      If value = _SelectedMailingAddress Then Exit Property
      MyBase.OnPropertyChanging("SelectedMailingAddress")
      _SelectedMailingAddress = value
      OnPropertyChanged("SelectedMailingAddress")
    End Set
    Get
      Return _SelectedMailingAddress
    End Get
  End Property
  Dim _SelectedMailingAddress As MailingAddressSelection

  ''' <summary>
  ''' Which address the mailing address is taken from. Default is None (the first address that is
  ''' there); with Mailing and ContactPerson SetMailingAddress leaves the mailing address as it stands.
  ''' </summary>
  Public Enum MailingAddressSelection
    None
    Home
    Business
    Other
    Mailing
    ContactPerson
    ''' <summary>
    ''' Default and None share the value 0, so a field that was never set reads as None and means
    ''' "first address that is there".
    ''' </summary>
    [Default] = None
  End Enum

  Public Property Suffix As String
    Set(value As String)
      If value = _Suffix Then Exit Property
      MyBase.OnPropertyChanging("Suffix")
      _Suffix = value
      OnPropertyChanged("Suffix")
    End Set
    Get
      Return _Suffix
    End Get
  End Property
  Dim _Suffix As String

  Public Property Title As String
    Set(value As String)
      If value = _Title Then Exit Property
      MyBase.OnPropertyChanging("Title")
      _Title = value
      OnPropertyChanged("Title")
      ' The title is part of FullName, so FullName is rebuilt here as well. TitleAcademic does not
      ' trigger this.
      SetFullName()
    End Set
    Get
      Return _Title
    End Get
  End Property
  Dim _Title As String

  Public Property TitleAcademic As String
    Set(value As String)
      If value = _TitleAcademic Then Exit Property
      MyBase.OnPropertyChanging("TitleAcademic")
      _TitleAcademic = value
      OnPropertyChanged("TitleAcademic")
    End Set
    Get
      Return _TitleAcademic
    End Get
  End Property
  Dim _TitleAcademic As String


  ''' <summary>
  ''' Computed on every read, with no backing field. Because it is read-only, reflection over
  ''' writable properties skips it.
  ''' </summary>
  Public ReadOnly Property TitleAddress As String
    Get
      Return GetTitleAddress()
    End Get
  End Property

  Public Property TitlePredicate As String
    Set(value As String)
      If value = _TitlePredicate Then Exit Property
      MyBase.OnPropertyChanging("TitlePredicate")
      _TitlePredicate = value
      OnPropertyChanged("TitlePredicate")
    End Set
    Get
      Return _TitlePredicate
    End Get
  End Property
  Dim _TitlePredicate As String

  Public Property BusinessAddress As ContactAddress
    Set(value As ContactAddress)
      MyBase.OnPropertyChanging("BusinessAddress")
      _BusinessAddress = value
      OnPropertyChanged("BusinessAddress")
    End Set
    Get
      Return _BusinessAddress
    End Get

  End Property
  ''' <summary>
  ''' Each address slot starts with its own type. SetMailingAddress later sets the mailing slot's
  ''' type back to Mailing after copying into it.
  ''' </summary>
  Dim _BusinessAddress As New ContactAddress(ContactAddress.AddressTypeSelection.Business)

  Public Property HomeAddress As ContactAddress
    Set(value As ContactAddress)
      MyBase.OnPropertyChanging("HomeAddress")
      _HomeAddress = value
      OnPropertyChanged("HomeAddress")
    End Set
    Get
      Return _HomeAddress
    End Get
  End Property
  Dim _HomeAddress As New ContactAddress(ContactAddress.AddressTypeSelection.Home)

  Public Property MailingAddress As ContactAddress
    Set(value As ContactAddress)
      MyBase.OnPropertyChanging("MailingAddress")
      _MailingAddress = value
      OnPropertyChanged("MailingAddress")
    End Set
    Get
      Return _MailingAddress
    End Get
  End Property
  Dim _MailingAddress As New ContactAddress(ContactAddress.AddressTypeSelection.Mailing)

  Public Property OtherAddress As ContactAddress
    Set(value As ContactAddress)
      MyBase.OnPropertyChanging("OtherAddress")
      _OtherAddress = value
      OnPropertyChanged("OtherAddress")
    End Set
    Get
      Return _OtherAddress
    End Get
  End Property
  Dim _OtherAddress As New ContactAddress(ContactAddress.AddressTypeSelection.Other)

  ''' <summary>The kind of item the contact was made from ("M": a mail, whose text is the contact's Body); "" for a plain contact.</summary>
  <Xml.Serialization.XmlIgnore> Property Typ As String = ""

  Public Property CopyBody As Boolean
    Set(value As Boolean)
      MyBase.OnPropertyChanging("CopyBody")
      _CopyBody = value
      OnPropertyChanged("CopyBody")
    End Set
    Get
      Return _CopyBody
    End Get
  End Property
  Dim _CopyBody As Boolean

  Public Property ContactLinksObject As String
    Set(value As String)
      If value = _ContactLinksObject Then Exit Property
      MyBase.OnPropertyChanging("ContactLinksObject")
      _ContactLinksObject = value
      OnPropertyChanged("ContactLinksObject")
    End Set
    Get
      Return _ContactLinksObject
    End Get
  End Property
  Dim _ContactLinksObject As String

  ''' <summary>
  ''' An auto-property, so it raises no notifications and may be Nothing. GetUserpropertyValueByName
  ''' returns Nothing in that case, and SetUserpropertyValueByName creates an empty table first.
  ''' </summary>
  Public Property UserProperties As dsUserProperties.UserPropertyDataTable

  Public Property AssistantName As String
    Set(value As String)
      If value = _AssistantName Then Exit Property
      MyBase.OnPropertyChanging("AssistantName")
      _AssistantName = value
      OnPropertyChanged("AssistantName")
    End Set
    Get
      Return _AssistantName
    End Get
  End Property
  Dim _AssistantName As String

  Public Property Birthday As Date?
    Set(value As Date?)
      ' For a nullable Date, = is lifted. When either side is Nothing the result is not True, so
      ' setting to or from Nothing always goes on to notify.
      If value = _Birthday Then Exit Property
      MyBase.OnPropertyChanging("Birthday")
      _Birthday = value
      OnPropertyChanged("Birthday")
    End Set
    Get
      Return _Birthday
    End Get
  End Property
  Dim _Birthday As Date?

  Public Property Body As String
    Set(value As String)
      If value = _Body Then Exit Property
      MyBase.OnPropertyChanging("Body")
      _Body = value
      OnPropertyChanged("Body")
    End Set
    Get
      Return _Body
    End Get
  End Property
  Dim _Body As String

  Public Property Categories As String
    Set(value As String)
      If value = _Categories Then Exit Property
      MyBase.OnPropertyChanging("Categories")
      _Categories = value
      OnPropertyChanged("Categories")
    End Set
    Get
      Return _Categories
    End Get
  End Property
  Dim _Categories As String

  Public Property CompanyAndFullName As String
    Set(value As String)
      If value = _CompanyAndFullName Then Exit Property
      MyBase.OnPropertyChanging("CompanyAndFullName")
      _CompanyAndFullName = value
      OnPropertyChanged("CompanyAndFullName")
    End Set
    Get
      Return _CompanyAndFullName
    End Get
  End Property
  Dim _CompanyAndFullName As String

  Public Property ConversationTopic As String
    Set(value As String)
      If value = _ConversationTopic Then Exit Property
      MyBase.OnPropertyChanging("ConversationTopic")
      _ConversationTopic = value
      OnPropertyChanged("ConversationTopic")
    End Set
    Get
      Return _ConversationTopic
    End Get
  End Property
  Dim _ConversationTopic As String

  Public Property CreationTime As DateTime
    Set(value As DateTime)
      MyBase.OnPropertyChanging("CreationTime")
      _CreationTime = value
      OnPropertyChanged("CreationTime")
    End Set
    Get
      Return _CreationTime
    End Get
  End Property
  Dim _CreationTime As DateTime

  Property CustomerID As String
    Set(value As String)
      If value = _CustomerID Then Exit Property
      MyBase.OnPropertyChanging("CustomerID")
      _CustomerID = value
      OnPropertyChanged("CustomerID")
    End Set
    Get
      Return _CustomerID
    End Get
  End Property
  Dim _CustomerID As String

  Public Property Email1Address As String
    Set(value As String)
      If value = _Email1Address Then Exit Property
      MyBase.OnPropertyChanging("Email1Address")
      _Email1Address = value
      OnPropertyChanged("Email1Address")
    End Set
    Get
      Return _Email1Address
    End Get
  End Property
  Dim _Email1Address As String

  Public Property Email2Address As String
    Set(value As String)
      If value = _Email2Address Then Exit Property
      MyBase.OnPropertyChanging("Email2Address")
      _Email2Address = value
      OnPropertyChanged("Email2Address")
    End Set
    Get
      Return _Email2Address
    End Get
  End Property
  Dim _Email2Address As String

  Public Property Email3Address As String
    Set(value As String)
      If value = _Email3Address Then Exit Property
      MyBase.OnPropertyChanging("Email3Address")
      _Email3Address = value
      OnPropertyChanged("Email3Address")
    End Set
    Get
      Return _Email3Address
    End Get
  End Property
  Dim _Email3Address As String

  Public Property EntryID As String
    Set(value As String)
      If value = _EntryID Then Exit Property
      MyBase.OnPropertyChanging("EntryID")
      _EntryID = value
      OnPropertyChanged("EntryID")
    End Set
    Get
      Return _EntryID
    End Get
  End Property
  Dim _EntryID As String

  Public Property StoreID As String

  Public Property FileAs As String
    Get
      ' A blank stored value is not written back. The computed text follows later changes to the
      ' name and company until SetFileAs or the setter stores a value.
      If _FileAs.IsEmptyOrWhiteSpace Then
        Return GetFileAs()
      Else
        Return _FileAs
      End If
    End Get

    Set(value As String)
      If value = _FileAs Then Exit Property
      MyBase.OnPropertyChanging("FileAs")
      _FileAs = value
      OnPropertyChanged("FileAs")
    End Set
  End Property
  Dim _FileAs As String

  Public Property FullName As String
    Set(value As String)
      ' Is compares string references rather than text. A freshly built string with the same text,
      ' as SetFullName produces, still passes and raises notifications.
      If value Is _FullName Then Exit Property
      MyBase.OnPropertyChanging("FullName")
      _FullName = value
      OnPropertyChanged("FullName")
    End Set
    Get
      Return _FullName
    End Get
  End Property
  Dim _FullName As String

  Public Property FullNameAndCompany As String
    Set(value As String)
      If value = _FullNameAndCompany Then Exit Property
      MyBase.OnPropertyChanging("FullNameAndCompany")
      _FullNameAndCompany = value
      OnPropertyChanged("FullNameAndCompany")
    End Set
    Get
      Return _FullNameAndCompany
    End Get
  End Property
  Dim _FullNameAndCompany As String

  Public Property Hobby As String
    Set(value As String)
      If value = _Hobby Then Exit Property
      MyBase.OnPropertyChanging("Hobby")
      _Hobby = value
      OnPropertyChanged("Hobby")
    End Set
    Get
      Return _Hobby
    End Get
  End Property
  Dim _Hobby As String

  Public Property Initials As String
    Set(value As String)
      If value = _Initials Then Exit Property
      MyBase.OnPropertyChanging("Initials")
      _Initials = value
      OnPropertyChanged("Initials")
    End Set
    Get
      Return _Initials
    End Get
  End Property
  Dim _Initials As String

  Public Property IsConflict As Boolean
    Set(value As Boolean)
      If value = _IsConflict Then Exit Property
      MyBase.OnPropertyChanging("IsConflict")
      _IsConflict = value
      OnPropertyChanged("IsConflict")
    End Set
    Get
      Return _IsConflict
    End Get
  End Property
  Dim _IsConflict As Boolean

  ''' <summary>
  ''' GetFileAs reads this property, so a non-blank stored value here also replaces the computed
  ''' last-first name inside the file-as text.
  ''' </summary>
  Public Property LastNameAndFirstName As String
    Get
      ' An empty stored value falls back to the computed form without storing it, so the result
      ' follows later name edits.
      If _LastNameAndFirstName.IsEmptyOrWhiteSpace Then
        Return GetLastFirstName()
      End If
      Return _LastNameAndFirstName
    End Get
    Set(value As String)
      If value = _LastNameAndFirstName Then Exit Property
      MyBase.OnPropertyChanging("LastNameAndFirstName")
      _LastNameAndFirstName = value
      OnPropertyChanged("LastNameAndFirstName")
    End Set
  End Property
  Dim _LastNameAndFirstName As String


  Public Property LastModificationTime As DateTime
    Set(value As DateTime)
      If value = _LastModificationTime Then Exit Property
      MyBase.OnPropertyChanging("LastModificationTime")
      _LastModificationTime = value
      OnPropertyChanged("LastModificationTime")
    End Set
    Get
      Return _LastModificationTime
    End Get
  End Property
  Dim _LastModificationTime As DateTime

  Public Property ManagerName As String
    Set(value As String)
      If value = _ManagerName Then Exit Property
      MyBase.OnPropertyChanging("ManagerName")
      _ManagerName = value
      OnPropertyChanged("ManagerName")
    End Set
    Get
      Return _ManagerName
    End Get
  End Property
  Dim _ManagerName As String

  Public Property NickName As String
    Set(value As String)
      If value = _NickName Then Exit Property
      MyBase.OnPropertyChanging("NickName")
      _NickName = value
      OnPropertyChanged("NickName")
    End Set
    Get
      Return _NickName
    End Get
  End Property
  Dim _NickName As String

  Public Property Picture As Image
    Set(value As Image)
      MyBase.OnPropertyChanging("Picture")
      If value IsNot Nothing Then
        Try
          ' Images wider or taller than 200 are copied into a Bitmap and scaled with
          ' ScaleToSizeProportional to a 200 by 200 bound. The Using block disposes only the
          ' temporary copy; the scaled result is kept. Smaller images are stored as the same
          ' instance the caller passed.
          If value.Width > 200 OrElse value.Height > 200 Then
            Using bmpPicture = New Bitmap(value)
              _Picture = bmpPicture.ScaleToSizeProportional(200, 200)
            End Using
          Else
            _Picture = value
          End If

        Catch ex As Exception
          ' If scaling fails for any reason, the unscaled image is kept rather than dropping the
          ' picture.
          _Picture = value
        End Try
      Else
        _Picture = Nothing
      End If
      ' The changed notification fires on every assignment, including Nothing and the same image,
      ' because this setter makes no equality check.
      OnPropertyChanged("Picture")
    End Set
    Get
      Return _Picture
    End Get
  End Property
  Dim _Picture As Image

  <Display(Name:="Empfohlen von")>
  Public Property ReferredBy As String
    Set(value As String)
      If value = _ReferredBy Then Exit Property
      MyBase.OnPropertyChanging("ReferredBy")
      _ReferredBy = value
      OnPropertyChanged("ReferredBy")
    End Set
    Get
      Return _ReferredBy
    End Get
  End Property
  Dim _ReferredBy As String

  Public Property RTFBody As String
    Set(value As String)
      If value = _RTFBody Then Exit Property
      MyBase.OnPropertyChanging("RTFBody")
      _RTFBody = value
      OnPropertyChanged("RTFBody")
    End Set
    Get
      Return _RTFBody
    End Get
  End Property
  Dim _RTFBody As String

  Public Property Spouse As String
    Set(value As String)
      If value = _Spouse Then Exit Property
      MyBase.OnPropertyChanging("Spouse")
      _Spouse = value
      OnPropertyChanged("Spouse")
    End Set
    Get
      Return _Spouse
    End Get
  End Property
  Dim _Spouse As String

  Public Property User1 As String
    Set(value As String)
      If value = _User1 Then Exit Property
      MyBase.OnPropertyChanging("User1")
      _User1 = value
      OnPropertyChanged("User1")
    End Set
    Get
      Return _User1
    End Get
  End Property
  Dim _User1 As String

  Public Property User2 As String
    Set(value As String)
      If value = _User2 Then Exit Property
      MyBase.OnPropertyChanging("User2")
      _User2 = value
      OnPropertyChanged("User2")
    End Set
    Get
      Return _User2
    End Get
  End Property
  Dim _User2 As String

  Public Property User3 As String
    Set(value As String)
      If value = _User3 Then Exit Property
      MyBase.OnPropertyChanging("User3")
      _User3 = value
      OnPropertyChanged("User3")
    End Set
    Get
      Return _User3
    End Get
  End Property
  Dim _User3 As String

  Public Property User4 As String
    Set(value As String)
      If value = _User4 Then Exit Property
      MyBase.OnPropertyChanging("User4")
      _User4 = value
      OnPropertyChanged("User4")
    End Set
    Get
      Return _User4
    End Get
  End Property
  Dim _User4 As String

  Public Property WebPage As String
    Set(value As String)
      If value = _WebPage Then Exit Property
      MyBase.OnPropertyChanging("WebPage")
      _WebPage = value
      OnPropertyChanged("WebPage")
    End Set
    Get
      Return _WebPage
    End Get
  End Property
  Dim _WebPage As String

  Public Property FolderPath As String

  Public Property DoNotRefreshFromImport As Boolean

  Public Property AttachmentsList As New List(Of String)
  ''' <summary>
  ''' Starts as True, so a new contact can be deleted unless a caller clears this.
  ''' </summary>
  Public Property CanDelete As Boolean = True

  Public Property OIChangedTime As DateTime
  Public Property OIChangedBy As String

  Public Property AdrZustaendigOrg As String

  Property HasSaved As Boolean

  Property TemplateEmailDomain As String

  Public ReadOnly Property IsSaved As Boolean
    Get
      ' A DateTime that was never set has zero ticks, so a contact counts as saved once any
      ' modification time has been assigned. This is separate from HasSaved and from the Saved
      ' event.
      Return LastModificationTime.Ticks <> 0
    End Get
  End Property

  ''' <summary>
  ''' Switches file-as text between a one-line form "Company (Name)" and a two-line form "Company"
  ''' then newline then "Name". Nothing and "" come back unchanged. If the text has "(" but no
  ''' matching parenthesized group, it is also returned unchanged; the newline branch is not tried.
  ''' </summary>
  Public Shared Function ConvertFileAs(value As String) As String
    If Not String.IsNullOrEmpty(value) AndAlso value.Contains("(") Then
      ' Finds the first parenthesized group with no nested parentheses, together with the
      ' whitespace around it. For "Acme (Doe, John)" the match is " (Doe, John)". Replace removes
      ' it, leaving "Acme", and the inner "Doe, John" is appended on a new line.
      Dim match = Regex.Match(value, "[\s]*\((?'1'[^\(\)]+)\)[\s]*")
      If Not String.IsNullOrEmpty(match.Groups("1").Value) Then
        Return value.Replace(match.Value, "") & vbCrLf & match.Groups("1").Value
      End If
    ElseIf Not String.IsNullOrEmpty(value) Then
      ' Finds a line break and the rest of that line. For "Acme" CRLF "Doe, John", the leading \s*
      ' takes the CR, so the whole match is removed. The result is "Acme (Doe, John)", which is
      ' the reverse of the first branch.
      Dim match = Regex.Match(value, "[\s]*\n(?'1'[^\n]+)[\s]*")
      If Not String.IsNullOrEmpty(match.Groups("1").Value) Then
        Return $"{value.Replace(match.Value, "")} ({match.Groups("1").Value})"
      End If
    End If
    Return value
  End Function

  ''' <summary>
  ''' Turns the academic title into the short form used in letters. Checks are case-sensitive
  ''' substring tests.
  ''' </summary>
  Public Function GetLetterTitleAcademic() As String
    Try
      If String.IsNullOrEmpty(TitleAcademic) OrElse Trim(TitleAcademic) = "" Then Return ""
      ' "Dr" is tested before "Prof", so a value such as "Prof. Dr." yields "Dr.".
      If TitleAcademic.Contains("Dr") Then
        Return "Dr."
      ElseIf TitleAcademic.Contains("Prof") Then
        ' The feminine form is chosen when Title contains "frau" in any letter case, e.g. "Frau"
        ' lowers to "frau". IfEmpty("") supplies a fallback when Title is empty. Any other title,
        ' and any exception, ends in "".
        If Title.IfEmpty("").ToLower.Contains("frau") Then
          Return "Professorin"
        Else
          Return "Professor"
        End If
      End If
    Catch ex As Exception
    End Try
    Return ""
  End Function

  Public Sub SetLetterClose()
    ' Goes through the LetterClose setter, so a notification fires only if the text actually
    ' changes.
    LetterClose = "Mit freundlichen Grüßen"
  End Sub

  ''' <summary>
  ''' Fills MailingAddress from one source address inside a BeginEdit/EndEdit pair on the mailing
  ''' object. For Business, Home and Other, the source's SetAddress runs first only when its Address
  ''' text is blank, and then the source copies itself into MailingAddress. Mailing and
  ''' ContactPerson match no case, so the mailing content stays as it was and only its type is reset
  ''' below.
  ''' </summary>
  Public Sub SetMailingAddress(selection As MailingAddressSelection)
    MailingAddress.BeginEdit()
    Select Case selection
      Case MailingAddressSelection.Business
        If BusinessAddress.Address.IsEmptyOrWhiteSpace Then
          BusinessAddress.SetAddress()
        End If
        BusinessAddress.SetMailingAddress(MailingAddress)
      Case MailingAddressSelection.Home
        If HomeAddress.Address.IsEmptyOrWhiteSpace Then
          HomeAddress.SetAddress()
        End If
        HomeAddress.SetMailingAddress(MailingAddress)
      Case MailingAddressSelection.None
        ' Every source has SetAddress run, even those that already have text. The call then
        ' recurses with the first source whose Address is non-blank, in the order Business, Home,
        ' Other. Example: empty business and home but a filled other address copies Other. The
        ' recursive call opens its own nested BeginEdit/EndEdit pair on MailingAddress.
        BusinessAddress.SetAddress()
        HomeAddress.SetAddress()
        OtherAddress.SetAddress()
        If BusinessAddress.Address.IsNotEmptyOrWhiteSpace Then
          SetMailingAddress(MailingAddressSelection.Business)
        ElseIf HomeAddress.Address.IsNotEmptyOrWhiteSpace Then
          SetMailingAddress(MailingAddressSelection.Home)
        ElseIf OtherAddress.Address.IsNotEmptyOrWhiteSpace Then
          SetMailingAddress(MailingAddressSelection.Other)
        Else
          ' When no address has text, a fresh empty mailing address replaces the old one through
          ' the setter, so its change notifications fire.
          MailingAddress = New ContactAddress(ContactAddress.AddressTypeSelection.Mailing)
        End If
      Case MailingAddressSelection.Other
        If OtherAddress.Address.IsEmptyOrWhiteSpace Then
          OtherAddress.SetAddress()
        End If
        OtherAddress.SetMailingAddress(MailingAddress)
    End Select
    ' Runs for every branch, so the mailing slot is marked Mailing even after content was copied
    ' in from another address.
    MailingAddress.AddressType = ContactAddress.AddressTypeSelection.Mailing
    MailingAddress.EndEdit()
  End Sub

  Public Sub CheckMailingAddressAndAddressPostalCodeCity()
    ' The mailing address is filled first, so the postal code and city check that follows also
    ' covers a mailing address that was just derived.
    CheckMailingAddress()
    CheckAddressPostalCodeCity()
  End Sub

  ''' <summary>
  ''' Acts only when the mailing address is missing or has no Address text, and at least one other
  ''' address has text. The ?. operator with = True treats a missing address as having none. Because
  ''' the source comes from SelectedMailingAddress, a selection of Mailing or ContactPerson leaves
  ''' the address empty.
  ''' </summary>
  Private Sub CheckMailingAddress()
    If MailingAddress.IsNull OrElse MailingAddress.Address.IsEmpty Then
      If BusinessAddress?.Address.IsNotEmpty = True OrElse HomeAddress?.Address.IsNotEmpty = True OrElse OtherAddress?.Address.IsNotEmpty = True Then
        If MailingAddress.IsNull Then MailingAddress = New ContactAddress(ContactAddress.AddressTypeSelection.Mailing)
        SetMailingAddress(SelectedMailingAddress)
      End If
    End If
  End Sub

  Private Sub CheckAddressPostalCodeCity()
    ' Runs each address's own postal code and city check, with the mailing address last.
    Dim addresses = {BusinessAddress, HomeAddress, OtherAddress, MailingAddress}
    addresses.ForEach(Sub(address) address.CheckAddressPostalCodeCity())
  End Sub

  ''' <summary>
  ''' Joins the three addresses with "; ", skipping blank second and third slots: "a", "", "c" gives
  ''' "a; c". The first slot is taken as it is, so an empty first address with a second "b" gives ";
  ''' b".
  ''' </summary>
  Public Function GetMailToString() As String
    Dim mail = Email1Address
    If Email2Address.IsNotEmptyOrWhiteSpace Then mail &= "; " & Email2Address
    If Email3Address.IsNotEmptyOrWhiteSpace Then mail &= "; " & Email3Address
    Return mail
  End Function

  Public Function GetCompanyAndFullName() As String
    Dim div = ""
    ' The separator is added only when both parts have text. For example, "Acme" and "Herr John
    ' Doe" give "Acme, Herr John Doe", while a lone part is returned trimmed. And, unlike AndAlso,
    ' evaluates both tests.
    If CompanyName.IsNotEmpty And FullName.IsNotEmpty Then div = ", "
    Return (Trim(CompanyName) & div & Trim(FullName)).Trim
  End Function


  ''' <summary>
  ''' Builds "Last, First": "Doe" and "John" give "Doe, John". With no first name the last name is
  ''' returned alone, which may be Nothing. With a first name but no last name the result is "", not
  ''' the first name.
  ''' </summary>
  Public Function GetLastFirstName() As String
    If FirstName.IsEmpty Then
      Return LastName
    ElseIf LastName.IsNotEmpty Then
      Dim value = String.Format("{0}, {1}", LastName, FirstName)
      Return value
    Else
      Return ""
    End If
  End Function

  ''' <summary>
  ''' Same cases as GetLastFirstName but in the order "First Last", e.g. "John Doe". Again, a first
  ''' name alone yields "".
  ''' </summary>
  Public Function GetFirstLastName() As String
    If FirstName.IsEmpty Then
      Return LastName
    ElseIf LastName.IsNotEmpty Then
      Dim value = String.Format("{0} {1}", FirstName, LastName).Trim
      Return value
    Else
      Return ""
    End If
  End Function

  ''' <summary>
  ''' Writes the backing field directly and skips the setter's equality check, so both notifications
  ''' always fire. From then on the FileAs getter returns this stored text instead of recomputing
  ''' it, unless the text is blank.
  ''' </summary>
  Public Sub SetFileAs()
    Dim value = GetFileAs()
    MyBase.OnPropertyChanging("FileAs")
    _FileAs = value
    OnPropertyChanged("FileAs")
  End Sub

  ''' <summary>
  ''' Company plus name goes through ConvertFileAs into the two-line form: "Acme" and "Doe, John"
  ''' become "Acme (Doe, John)" and then "Acme" CRLF "Doe, John". A name alone is also passed
  ''' through ConvertFileAs but normally has neither "(" nor a newline, so it stays as it is. A
  ''' company alone is returned unconverted.
  ''' </summary>
  Public Function GetFileAs() As String
    Dim value As String = ""
    If CompanyName.IsEmptyOrWhiteSpace Then
      value = ConvertFileAs(LastNameAndFirstName)
    ElseIf LastNameAndFirstName.IsEmptyOrWhiteSpace Then
      value = CompanyName
    Else
      value = ConvertFileAs(String.Format("{0} ({1})", CompanyName, LastNameAndFirstName))
    End If
    Return value
  End Function

  Private Sub SetFullName()
    Try
      ' Reads the backing fields rather than the properties. Title goes in front of "First Last",
      ' and each step is trimmed. Example: "Herr", "John", "Doe" give "Herr John Doe"; a title
      ' alone gives "Herr". Assigning through FullName raises its notifications, and any exception
      ' leaves FullName unchanged.
      Dim value = "{0} {1}".FormatWith(_FirstName, _LastName).Trim
      value = "{0} {1}".FormatWith(_Title, value).Trim
      FullName = value
    Catch ex As Exception
    End Try
  End Sub

  ''' <summary>
  ''' Protected Friend lets derived classes and other code in the same assembly raise Saved without
  ''' a public method.
  ''' </summary>
  Protected Friend Sub OnSaved(e As EventArgs)
    RaiseEvent Saved(Me, e)
  End Sub

  Public Sub SetItemSaved()
    OnSaved(EventArgs.Empty)
  End Sub

  ''' <summary>
  ''' Builds up to three parts joined by a comma and a line break: titled name, company, and number.
  ''' An empty number argument falls back to the business telephone number. Example: "Herr John
  ''' Doe," CRLF "Acme," CRLF "12345". With no name the company starts the text, and with neither
  ''' the number stands alone. An exception returns whatever was built so far.
  ''' </summary>
  Public Function GetTelephoneEntry(Optional number As String = "") As String
    Dim res As String = ""
    Try
      res = "{0} {1}".FormatWith(Title, "{0} {1}".FormatWith(FirstName, LastName).Trim).Trim
      If CompanyName.IsNotEmpty Then
        If res.IsEmpty Then
          res = CompanyName
        Else
          res = "{0},{1}{2}".FormatWith(res, vbCrLf, CompanyName)
        End If
      End If
      number = number.IfEmpty(ContactTelephonePhoneNumbers.BusinessTelephoneNumber)
      If (number.IsNotEmpty And res.IsNotEmpty) Then
        res = "{0},{1}{2}".FormatWith(res, vbCrLf, number)
      ElseIf number.IsNotEmpty Then

        res = number
      End If
    Catch ex As Exception
    End Try
    Return res
  End Function

  Public Sub SetHistoryText(userName As String)
    Try
      ' A creation line is seeded only while the history is empty and the creation year is between
      ' 2000 and 3000. An unset DateTime in year 1 skips this step. The line reads as timestamp,
      ' then creator when known, then the fixed text.
      If AdrHistorie.IsEmpty And OICreationTime.Year.IsBetween(2000, 3000) Then
        BeginEdit()
        AdrHistorie = "{0}".FormatWith(OICreationTime.ToString("dd.MM.yyyy HH:mm"))
        If OICreator.IsEmpty Then
          AdrHistorie &= ": Adresse erstellt"
        Else
          AdrHistorie &= " {0}: Adresse erstellt".FormatWith(OICreator)
        End If
      End If
      ' CreateHistoryText calls EndEdit on this item before reading original values, which also
      ' closes the edit opened above. AdrHistorie is one of the keys it skips, so the seeded line
      ' is not reported as a change.
      Dim res = CreateHistoryText(Me)
      BeginEdit()
      ' Only contacts with an EntryID get a change entry. A new entry goes in front of the old
      ' history, so the newest is on top. With no detected changes it is a single "changed" line
      ' with time and user. Otherwise the header line is followed by the indented change lines,
      ' then the old history and a closing line break.
      If EntryID.IsNotEmpty Then
        If res.IsEmpty Then
          AdrHistorie = "{0} {1}: Adresse geändert{2}{3}".FormatWith(Now.ToString("dd.MM.yyyy HH:mm"), userName, vbCrLf, AdrHistorie)
        Else
          AdrHistorie = "{0} {1}:{2}{3}{4}{2}".FormatWith(Now.ToString("dd.MM.yyyy HH:mm"), userName, vbCrLf, res, AdrHistorie)
        End If
      End If
      ' Ends the edit opened for writing the entry. Any exception in this method is swallowed,
      ' leaving whatever was assigned up to that point.
      EndEdit()
    Catch ex As Exception
    End Try
  End Sub

  ''' <summary>
  ''' Produces one indented line per changed property in the form "   Name: old -&gt; new", using
  ''' the item's original values after EndEdit. It then adds user property row changes for a
  ''' ContactItem and recurses into every writable property that holds a DataObject. Called on a
  ''' contact, it therefore covers its addresses, phone numbers and other nested objects, each of
  ''' which also receives EndEdit.
  ''' </summary>
  Friend Shared Function CreateHistoryText(item As DataObject) As String
    Dim historyText As String = ""
    ' Property names on a ContactAddress are prefixed with its address type, so a key X on the
    ' business address is reported as "BusinessX". Keys on other objects are left as they are.
    Dim changedPropsString = Function(propName As String)
                               If TypeOf item Is ContactAddress Then
                                 propName = DirectCast(item, ContactAddress).AddressType.ToString & propName
                               End If
                               Return propName
                             End Function

    Dim formatDatum = Function(datum As DateTime)
                        ' Years outside 1900 to 2200 show as "", so an unset date appears blank
                        ' instead of in year 1. ToShortDateString follows the current culture.
                        If datum.Year < 1900 Or datum.Year > 2200 Then
                          Return ""
                        End If
                        Return datum.ToShortDateString
                      End Function

    Dim appendChange = Sub(prop As KeyValuePair(Of String, Object))
                         Dim propDisplayName = changedPropsString(prop.Key)
                         Dim objValue As Object = item.GetValue(prop.Key)
                         Dim propValue As Object = prop.Value
                         ' Nothing is written when the original equals the current value, or when
                         ' the original's text contains "None". The second case means a change
                         ' away from an enum value None is never reported.
                         If propValue?.Equals(objValue) OrElse propValue?.ToString.Contains("None") Then Exit Sub
                         ' Both dates are reduced to short date strings before comparing, so a
                         ' change in time of day alone compares equal and is dropped.
                         If TypeOf objValue Is DateTime Then
                           Dim originalDate = DirectCast(propValue, DateTime)
                           Dim currentDate = DirectCast(objValue, DateTime)
                           propValue = formatDatum(originalDate)
                           objValue = formatDatum(currentDate)
                           If propValue.ToString.Equals(objValue) Then Exit Sub
                           If objValue?.ToString.IsEmpty Then objValue = ""
                           If Not propValue = objValue Then
                             historyText &= String.Format("   {0}: {1} -> {2}{3}", propDisplayName, propValue, objValue, vbCrLf)
                           End If
                         Else
                           ' Line breaks in either value become " # ", so a multi-line value still
                           ' produces one history line.
                           If TryCast(propValue, String).IsNotEmpty Then propValue = TryCast(propValue, String).Replace(vbCrLf, " # ")
                           If TryCast(objValue, String).IsNotEmpty Then objValue = TryCast(objValue, String).Replace(vbCrLf, " # ")
                           If Not propValue = objValue Then
                             historyText &= String.Format("   {0}: {1} -> {2}{3}", propDisplayName, propValue, objValue, vbCrLf)
                           End If
                         End If
                       End Sub

    item.EndEdit()
    Dim originalValues = item.GetOriginalValues
    For Each prop In originalValues
      ' Properties whose original value was Nothing are skipped entirely, so a first assignment to
      ' such a property produces no line.
      If prop.Value Is Nothing Then Continue For
      Select Case prop.Key
        ' These keys never produce a line: identifiers, timestamps, the body texts, Address, and
        ' AdrHistorie itself. Skipping AdrHistorie keeps the history from reporting its own
        ' growth.
        Case "OICreator", "OICreationTime", "CreationTime", "EntryID", "LastModificationTime", "AdrHistorie", "OIContactID", "ConversationTopic", "Address", "Body", "RTFBody"
          Continue For

        Case "Categories"
          Try
            Dim propDisplayName = changedPropsString(prop.Key)
            Dim objValue As String = item.GetValue(prop.Key)
            Dim propValue As String = prop.Value
            If propValue.IsEmptyOrWhiteSpace Then
              historyText &= "   Kategorie gesetzt: {0}{1}".FormatWith(objValue, vbCrLf)
              Continue For
            End If
            If objValue.IsEmptyOrWhiteSpace Then
              historyText &= "   Kategorie entfernt: {0}{1}".FormatWith(propValue, vbCrLf)
              Continue For
            End If

            ' Categories are split on ";" and compared as exact strings. Removed ones are listed
            ' first, then added ones. Example: "A;B" to "B;C" gives "removed A" then "set C". A
            ' space after a semicolon makes " B" differ from "B".
            Dim originalValueCategories = propValue.Split(";")
            Dim valueCategories = objValue.Split(";")

            For Each category In originalValueCategories
              If valueCategories.Contains(category) = False Then
                historyText &= "   Kategorie entfernt: {0}{1}".FormatWith(category, vbCrLf)
              End If
            Next

            For Each category In valueCategories
              If originalValueCategories.Contains(category) = False Then
                historyText &= "   Kategorie gesetzt: {0}{1}".FormatWith(category, vbCrLf)
              End If
            Next
          Catch ex As Exception
          End Try
          Continue For

        Case "ContactLinksObject"
          ' Only a fixed line is written for this key; the link contents are not compared.
          historyText &= "   Beziehungen geändert{0}".FormatWith(vbCrLf)
          Continue For

        Case Else
          Try
            appendChange.Invoke(prop)
          Catch ex As Exception
          End Try

      End Select
    Next
    Try
      If item.IsOfType(GetType(ContactItem)) Then
        ' DataTable.GetChanges returns a copy holding only the changed rows, or Nothing when there
        ' are none. RejectChanges therefore runs on the copy, and the contact's own table keeps
        ' its current values.
        Dim userprops As dsUserProperties.UserPropertyDataTable = DirectCast(DirectCast(item, ContactItem).UserProperties?.GetChanges, dsUserProperties.UserPropertyDataTable)
        If userprops IsNot Nothing Then
          Dim updatedProp = Nothing
          Dim originalProp = Nothing
          For Each prop In userprops
            updatedProp = prop.Value
            ' Added rows have no original value, so they report Nothing as the old value. For
            ' other rows, RejectChanges exposes the original value, and the current value is then
            ' written back into the copied row.
            If prop.RowState = DataRowState.Added Then
              originalProp = Nothing
            Else
              prop.RejectChanges()
              originalProp = prop.Value
              prop.Value = updatedProp
            End If
            If Not Equals(originalProp, updatedProp) Then
              historyText &= "   {0}: {1} -> {2}{3}".FormatWith(prop.Name, originalProp, updatedProp, vbCrLf)
            End If
          Next
        End If
      End If
    Catch ex As Exception
    End Try


    Dim type = item.GetType
    ' Recurses one level for each writable property holding a DataObject, and further levels
    ' through its own call. Errors on a single property are swallowed so the remaining properties
    ' are still reported.
    For Each prop In type.GetProperties
      Try
        If prop.CanWrite = False Then Continue For
        If TypeOf item.GetValue(prop.Name) Is DataObject Then
          historyText &= CreateHistoryText(item.GetValue(prop.Name))
        End If
      Catch ex As Exception
      End Try
    Next
    Return historyText
  End Function

  ''' <summary>
  ''' Returns a map from object name to a clone of that object's original values. "ContactItem" is
  ''' the contact itself, a property name stands for a nested object, and "UserProperty-Name" maps
  ''' the row name to its current value. Objects with no original values are left out. These keys
  ''' are the objName values that GetValue and SetValue below accept.
  ''' </summary>
  Function GetChangedProperties() As Dictionary(Of String, Dictionary(Of String, Object))
    Dim values As New Dictionary(Of String, Dictionary(Of String, Object))
    Dim processProperty = Sub(name As String, item As DataObject)
                            Dim originalValues = item.GetOriginalValues
                            If originalValues.Count = 0 Then Exit Sub
                            Try
                              values.Add(name, originalValues.Clone)
                            Catch ex As Exception
                            End Try
                          End Sub

    ' The contact itself gets no EndEdit here, unlike the nested objects below, so its original
    ' values are read as they currently stand.
    processProperty.Invoke("ContactItem", Me)
    ' Only properties whose declared type's direct base type is exactly DataObject, compared by
    ' full name, are included. A type that derives from DataObject through an intermediate class
    ' is not.
    For Each prop In Me.GetType.GetProperties.Where(Function(x) x.PropertyType.BaseType?.FullName = "Thinktecture.DataObjectModel.DataObject")
      Try
        Dim item = DirectCast(Me.GetValue(prop.Name), DataObject)
        item.EndEdit()
        processProperty.Invoke(prop.Name, item)
      Catch ex As Exception
      End Try

    Next

    Try
      If Me.IsOfType(GetType(ContactItem)) Then
        ' The user property handling is the same as in CreateHistoryText. GetChanges gives a copy,
        ' so RejectChanges there leaves the live table as it is.
        Dim userprops As dsUserProperties.UserPropertyDataTable = DirectCast(UserProperties?.GetChanges, dsUserProperties.UserPropertyDataTable)
        If userprops IsNot Nothing Then
          Dim updatedProp = Nothing
          Dim originalProp = Nothing
          For Each prop In userprops
            updatedProp = prop.Value
            If prop.RowState = DataRowState.Added Then
              originalProp = Nothing
            Else
              prop.RejectChanges()
              originalProp = prop.Value
              prop.Value = updatedProp
            End If
            If Not Equals(originalProp, updatedProp) Then
              Dim addvalue As New Dictionary(Of String, Object)
              addvalue.Add(prop.Name, prop.Value)
              values.Add("UserProperty-{0}".FormatWith(prop.Name), addvalue)
            End If
          Next
        End If
      End If
    Catch ex As Exception
    End Try
    Return values
  End Function

  ''' <summary>
  ''' Resolves a value by the keys GetChangedProperties produces. "ContactItem" reads from the
  ''' contact, names starting with "UserProperty" read a user property row by propName, and anything
  ''' else is taken as a nested object's property name. Any failure, such as an unknown name or a
  ''' Nothing nested object, returns Nothing.
  ''' </summary>
  Public Overloads Function GetValue(objName As String, propName As String) As Object
    Try
      If objName = "ContactItem" Then
        Return GetValue(propName)
      ElseIf objName.StartsWith("UserProperty") Then
        Return GetUserpropertyValueByName(propName)
      Else
        Return DirectCast(GetValue(objName), DataObject).GetValue(propName)
      End If
    Catch ex As Exception
    End Try
    Return Nothing
  End Function

  ''' <summary>
  ''' Same routing as the two-argument GetValue, but without a Try, so an unknown object name or a
  ''' Nothing nested object raises an exception to the caller.
  ''' </summary>
  Public Overloads Sub SetValue(objName As String, propName As String, value As Object)
    If objName = "ContactItem" Then
      Me.SetValue(propName, value)
    ElseIf objName.StartsWith("UserProperty") Then
      SetUserpropertyValueByName(propName, value)
    Else
      DirectCast(Me.GetValue(objName), DataObject).SetValue(propName, value)
    End If
  End Sub

  'Sortierung von Englischen Addressformaten
  Public Function GetLastFirstNameAndCompanyName() As String
    ' Gives the last-first name with the company in parentheses, e.g. "Doe, John (Acme)". Without
    ' a company it returns the last-first name alone.
    If CompanyName.IsEmpty Then
      Return GetLastFirstName()
    Else
      Return "{0} ({1})".FormatWith(GetLastFirstName(), CompanyName).Trim
    End If
  End Function

  'Sortierung von Deutschen Addressformaten
  Public Function GetCompanyAndLastFirstName() As String
    ' Puts the company first, e.g. "Acme (Doe, John)". Without a company the last-first name is
    ' used alone.
    If CompanyName.IsEmpty Then
      Return GetLastFirstName()
    Else
      Return "{0} ({1})".FormatWith(CompanyName, GetLastFirstName()).Trim
    End If
  End Function

  ''' <summary>
  ''' Hands back the list held by the master data. The ByRef argument is never reassigned, so the
  ''' caller's variable stays the same.
  ''' </summary>
  Public Shared Function GetLetterEndings(ByRef masterdata As MasterData) As BindingList(Of MasterData.AdrField)
    Return masterdata.LetterEnding
  End Function

  ''' <summary>
  ''' Returns "" unless indexIsFirma is positive. With indexIs = 1 the file-as text is turned into
  ''' its one-line form, so "Acme" CRLF "Doe, John" becomes "Acme (Doe, John)". Any other indexIs
  ''' uses the company name. If still empty, the result falls back to "Doe John": last name, then
  ''' first name, with no comma.
  ''' </summary>
  Public Function GetContactNameIndexValue(indexIsFirma As Integer, indexIs As Integer) As String
    Dim name As String = ""
    If indexIsFirma > 0 Then
      If indexIs = 1 Then
        name = ConvertFileAs(Me.FileAs)
        If name.IsEmpty Then name = Me.CompanyName
      Else
        name = Me.CompanyName
      End If
      If name.IsEmpty Then name = Trim($"{Trim(Me.LastName)} {Trim(Me.FirstName)}")
    End If
    Return name
  End Function

  Public Function GetTitleAddress() As String
    Try
      Dim sName = "{0} {1}".FormatWith(TitleAcademic, LastName).Trim
      Dim sTitle = Title
      ' A title containing "Herr" is replaced by "Herrn" for the address line. Example: "Herr",
      ' "Dr.", "Doe" give "Herrn Dr. Doe", while "Frau" stays, giving "Frau Dr. Doe". Any
      ' exception returns "".
      If sTitle.ContainsEquivalenceTo("Herr") Then
        sTitle = "Herrn"
      End If
      Return "{0} {1}".FormatWith(sTitle, sName).Trim
    Catch ex As Exception
    End Try
    Return ""
  End Function

  ''' <summary>
  ''' Parses the stored link list text into ContactLink objects, and returns an empty list when
  ''' there is no text. When the root close tag is found, the text is cut from the first "&lt;" to
  ''' the end of that tag, so anything after it is dropped. When only a "&lt;/ContactLink" close
  ''' exists, a root close tag is appended, with a "&gt;" added first if the text does not end with
  ''' one. Otherwise the text is passed on unchanged.
  ''' </summary>
  Public Function GetContactLinks() As IEnumerable(Of ContactLink)
    Dim contactlinks As New List(Of ContactLink)
    If ContactLinksObject.IsNotEmpty Then
      Dim closeTag = "</ArrayOfContactLink"
      Dim text As String = ContactLinksObject
      Dim startTagOpen = text.IndexOf("<")
      Dim endTag = text.IndexOf(closeTag)
      If endTag = -1 Then
        endTag = ContactLinksObject.LastIndexOf("</ContactLink")
        If endTag > -1 Then
          If ContactLinksObject.EndsWith(">") Then
            text &= "</ArrayOfContactLink>"
          Else
            text &= "></ArrayOfContactLink>"
          End If
        End If
      Else
        ' Moves the end past the 20-character "</ArrayOfContactLink" plus one more character for
        ' its ">", giving an exclusive end index for Substring.
        endTag = endTag + (closeTag.Length + 1)
        text = ContactLinksObject.Substring(startTagOpen, endTag - startTagOpen)
      End If
      contactlinks.LoadFromString(text)
    End If
    Return contactlinks
  End Function


  Public Function GetUserpropertyValueByName(valName As String) As Object
    If UserProperties.IsNull Then Return Nothing
    ' Single quotes are doubled to fit the DataTable filter syntax. Because the filter uses LIKE,
    ' * or % in a name act as wildcards, and the first matching row wins. A missing table, a
    ' missing row or an empty value all give Nothing.
    Dim row As dsUserProperties.UserPropertyRow = UserProperties.Select("Name LIKE '{0}'".FormatWith(valName?.Replace("'", "''"))).FirstOrDefault
    If row.IsNull OrElse row.Value = Nothing Then
      Return Nothing
    End If
    Return row.Value
  End Function

  Public Sub SetUserpropertyValueByName(valName As String, value As Object)
    ' A missing table is created empty. Only an existing row with a matching name is updated; no
    ' row is added, so a value for an unknown name is not stored.
    If UserProperties.IsNull Then UserProperties = New dsUserProperties.UserPropertyDataTable
    Dim row As dsUserProperties.UserPropertyRow = UserProperties.Select("Name LIKE '{0}'".FormatWith(valName?.Replace("'", "''"))).FirstOrDefault
    If row.IsNotNull Then
      row.Value = value
    End If
  End Sub

End Class
