' Stores a file path with its task, document and contact IDs plus create and change dates, as an
' XPObject with an inherited integer Oid. It has the same columns as FileInfoIndexed but is mapped
' to its own table, so rows in one never affect the other. The text columns are Size(-1) and
' unbounded. Neither date is set by this class, so both stay Date.MinValue unless callers assign
' them.
Imports DevExpress.Xpo

Namespace Items
  Public Class FileMatchingPathes
    Inherits DevExpress.Xpo.XPObject

    ''' <summary>
    ''' No uniqueness is declared, so the same path may be stored more than once.
    ''' </summary>
    Private fFilePath As String
    <Size(-1)>
    Public Property FilePath As String
      Get
        Return fFilePath
      End Get
      Set
        SetPropertyValue(NameOf(FilePath), fFilePath, Value)
      End Set
    End Property

    Private fOITaskID As String
    <Size(-1)>
    Public Property OITaskID As String
      Get
        Return fOITaskID
      End Get
      Set
        SetPropertyValue(NameOf(OITaskID), fOITaskID, Value)
      End Set
    End Property

    Private fCreateDate As Date
    Public Property CreateDate As Date
      Get
        Return fCreateDate
      End Get
      Set
        SetPropertyValue(NameOf(CreateDate), fCreateDate, Value)
      End Set
    End Property

    Private fChangeDate As Date
    Public Property ChangeDate As Date
      Get
        Return fChangeDate
      End Get
      Set
        SetPropertyValue(NameOf(ChangeDate), fChangeDate, Value)
      End Set
    End Property

    Private fOIDocumentID As String
    <Size(-1)>
    Public Property OIDocumentID As String
      Get
        Return fOIDocumentID
      End Get
      Set
        SetPropertyValue(NameOf(OIDocumentID), fOIDocumentID, Value)
      End Set
    End Property

    Private fOIContactID As String
    <Size(-1)>
    Public Property OIContactID As String
      Get
        Return fOIContactID
      End Get
      Set
        SetPropertyValue(NameOf(OIContactID), fOIContactID, Value)
      End Set
    End Property

    ''' <summary>
    ''' The parameterless constructor ties the object to Session.DefaultSession.
    ''' </summary>
    Public Sub New()
      MyBase.New(Session.DefaultSession)
    End Sub
    Public Sub New(ByVal session As Session)
      MyBase.New(session)
    End Sub
    Public Overrides Sub AfterConstruction()
      MyBase.AfterConstruction()
    End Sub

  End Class
End Namespace
