Imports System.Xml.Serialization

''' <summary>
''' A link from one contact to another (ContactItem.ContactLinksObject holds a list of them as XML):
''' the linked contact's ID, the relation's name, and whether the linked contact joins the
''' distribution list of the contact's activities.
''' </summary>
<Serializable>
Public Class ContactLink
    Public Property OIContactID As String
    Public Property Relation As String
    Public Property IsActivityDistListMember As Boolean

    Private _contact As XPOContact
    ''' <summary>The linked contact from the index, looked up by OIContactID on first use.</summary>
    <XmlIgnore>
    Public ReadOnly Property Contact As XPOContact
        Get
            If _contact Is Nothing AndAlso Not String.IsNullOrEmpty(OIContactID) Then
                _contact = DevExpress.Xpo.XpoDefault.Session.Query(Of XPOContact)().FirstOrDefault(Function(x) x.OIContactID = OIContactID)
            End If
            Return _contact
        End Get
    End Property
End Class
