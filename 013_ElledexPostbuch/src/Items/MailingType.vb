' Persists a named mailing type as a BaseItem. Name is Size(-1), so text of any length is stored,
' and nothing here enforces unique or non-empty names.
Imports DevExpress.Xpo

Namespace Items


  Public Class MailingType
    Inherits BaseItem

    Private fName As String
    <Size(-1)>
    Public Property Name As String
      Get
        Return fName
      End Get
      Set(value As String)
        SetPropertyValue(NameOf(Name), fName, value)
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
