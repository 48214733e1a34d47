' Persists a user as a BaseItem with only a Name column of unlimited length; nothing here checks
' for empty or duplicate names.
Imports DevExpress.Xpo
Imports DevExpress.Xpo.Metadata

Namespace Items


  Public Class User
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
