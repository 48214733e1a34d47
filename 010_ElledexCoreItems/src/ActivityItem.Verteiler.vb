Partial Public Class ActivityItem
  ''' <summary>
  ''' The external recipients as loaded by New VerteilerExtern(activity).Load(); VerteilerControl loads and
  ''' shows them. Nothing until loaded; neither serialized nor written to Outlook.
  ''' </summary>
  <Xml.Serialization.XmlIgnore> Public Property Verteiler As VerteilerExtern
    Get
      Return _Verteiler
    End Get
    Set(value As VerteilerExtern)
      _Verteiler = value
    End Set
  End Property
  <NonSerialized> Dim _Verteiler As VerteilerExtern
End Class
