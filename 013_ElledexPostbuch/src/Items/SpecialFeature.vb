' Persists a single special-feature text, labelled 'Besonderheit', as a BaseItem. Size(-1) removes
' the length limit, and no validation or uniqueness check is applied.
Imports DevExpress.Xpo

Namespace Items


  Public Class SpecialFeature
    Inherits BaseItem

    Private fFeature As String
    <Size(-1)>
    <DisplayName("Besonderheit")>
    Public Property Feature As String
      Get
        Return fFeature
      End Get
      Set(value As String)
        SetPropertyValue(NameOf(Feature), fFeature, value)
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
