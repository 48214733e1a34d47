' Stores one changed property of an audited object: its name, plus the old and new values as text,
' linked to the owning Audit record. It derives from XPCustomObject, so it declares its own key
' instead of inheriting one.
Imports DevExpress.Xpo

Namespace Items
  Public Class ModificationInfo
    Inherits DevExpress.Xpo.XPCustomObject

    Private fPropertyName As String
    Public Property PropertyName As String
      Get
        Return fPropertyName
      End Get
      Set
        SetPropertyValue(NameOf(PropertyName), fPropertyName, Value)
      End Set
    End Property

    Private fOldValue As String
    ''' <summary>
    ''' OldValue and NewValue are unlimited strings, so typed values must be converted to text
    ''' before they are stored.
    ''' </summary>
    <Size(-1)>
    Public Property OldValue As String
      Get
        Return fOldValue
      End Get
      Set
        SetPropertyValue(NameOf(OldValue), fOldValue, Value)
      End Set
    End Property

    Private fNewValue As String
    <Size(-1)>
    Public Property NewValue As String
      Get
        Return fNewValue
      End Get
      Set
        SetPropertyValue(NameOf(NewValue), fNewValue, Value)
      End Set
    End Property

    Private fAudit As Audit
    ''' <summary>
    ''' The association name must match the one on the Audit side so that XPO pairs both ends of the
    ''' one-to-many link.
    ''' </summary>
    <Association("ModificationInfoReferencesAudit")>
    Public Property Audit As Audit
      Get
        Return fAudit
      End Get
      Set(ByVal value As Audit)
        SetPropertyValue(NameOf(Audit), fAudit, value)
      End Set
    End Property

    Private fOid As Long
    ''' <summary>
    ''' Key(True) makes XPO generate the Long value when the object is saved, so callers should not
    ''' assign Oid themselves.
    ''' </summary>
    <Key(True)>
    Public Property Oid As Long
      Get
        Return fOid
      End Get
      Set(ByVal value As Long)
        SetPropertyValue(NameOf(Oid), fOid, value)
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
