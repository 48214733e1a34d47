Imports DevExpress.Xpo

''' <summary>
''' An e-mail address seen in mail, with the contact it belongs to (table XPOSMTPCounter); 009 finds
''' the contacts of a mail's sender or recipients through it.
''' </summary>
Public Class XPOSMTPCounter
    Inherits XPObject

    Public Sub New(session As Session)
        MyBase.New(session)
    End Sub

    Private _emailAddress As String
    <Indexed> Public Property EmailAddress As String
        Get
            Return _emailAddress
        End Get
        Set(value As String)
            SetPropertyValue("EmailAddress", _emailAddress, value)
        End Set
    End Property

    Private _oIContactID As String
    <Indexed> Public Property OIContactID As String
        Get
            Return _oIContactID
        End Get
        Set(value As String)
            SetPropertyValue("OIContactID", _oIContactID, value)
        End Set
    End Property

    ''' <summary>The indexed contact with this OIContactID, Nothing when the index has none.</summary>
    Public Function GetContact() As XPOContact
        If String.IsNullOrEmpty(OIContactID) Then Return Nothing
        Return Session.Query(Of XPOContact)().FirstOrDefault(Function(x) x.OIContactID = OIContactID)
    End Function

    ''' <summary>A contact that is not in the index and is not saved: only the address and the ID.</summary>
    Public Function GetUnTrackedContact() As XPOContact
        Return New XPOContact(Session) With {.Email1Address = EmailAddress, .OIContactID = OIContactID}
    End Function
End Class
