' Stores a folder path with two optional start dates, an entry ID and a Disabled flag as an
' XPObject row keyed by the inherited integer Oid. Nothing here validates the path or relates the
' two dates.
Imports DevExpress.Xpo

Namespace Items


  Public Class FolderInfo
    Inherits DevExpress.Xpo.XPObject

    ''' <summary>
    ''' Size(255) caps the column, so longer paths must be shortened before saving.
    ''' </summary>
    Private fFolderPath As String
    <Size(255)>
    <DisplayName("Ordnerpfad")>
    Public Property FolderPath As String
      Get
        Return fFolderPath
      End Get
      Set
        SetPropertyValue(NameOf(FolderPath), fFolderPath, Value)
      End Set
    End Property

    ''' <summary>
    ''' Nullable, so "not set" is Nothing rather than Date.MinValue; StartDate and StartDateFile are
    ''' independent values.
    ''' </summary>
    Private fStartDate As Date?
    Public Property StartDate As Date?
      Get
        Return fStartDate
      End Get
      Set
        SetPropertyValue(NameOf(StartDate), fStartDate, Value)
      End Set
    End Property


    ''' <summary>
    ''' Limited to 300 characters by Size(300).
    ''' </summary>
    Private fEntryID As String
    <Size(300)>
    Public Property EntryID As String
      Get
        Return fEntryID
      End Get
      Set(ByVal value As String)
        SetPropertyValue(NameOf(EntryID), fEntryID, value)
      End Set
    End Property

    Private fStartDateFile As Date?
    Public Property StartDateFile As Date?
      Get
        Return fStartDateFile
      End Get
      Set(ByVal value As Date?)
        SetPropertyValue(NameOf(StartDateFile), fStartDateFile, value)
      End Set
    End Property

    ''' <summary>
    ''' New rows start enabled, because a Boolean field defaults to False.
    ''' </summary>
    Private fDisabled As Boolean
    Public Property Disabled As Boolean
      Get
        Return fDisabled
      End Get
      Set(value As Boolean)
        SetPropertyValue(NameOf(Disabled), fDisabled, value)
      End Set
    End Property


    Public Sub New(ByVal session As Session)
      MyBase.New(session)
    End Sub

    Public Sub New()
      MyBase.New(Session.DefaultSession)
    End Sub



    Public Overrides Sub AfterConstruction()
      MyBase.AfterConstruction()
    End Sub




  End Class

End Namespace
