' Holds the data of one mail or message. The properties marked XmlIgnore, such as Type and Path,
' are left out of XML serialization, so only the remaining ones are persisted.
Imports System.Collections.Generic
Imports System.Xml.Serialization

<Serializable()>
Public Class MailItem

    Public Property [To] As String

    ''' <summary>
    ''' Has no setter; callers fill the list created with each instance, so it is never Nothing.
    ''' </summary>
    Public ReadOnly Property Attachments As ICollection(Of String)
        Get
            Return _Attachments
        End Get
    End Property

    Private _Attachments As New List(Of String)()

    Public Property BCC As String

    Public Property CC As String

    Public Property RecieveDate As DateTime

    Public Property SendDate As DateTime

    <XmlIgnore>
    Public Property Path As String

    Public Property SenderEmailAddress As String

    Public Property SenderName As String

    Public Property Subject As String

    <XmlIgnore>
    Public Property LetterTitle As String

    Public Property Body As String

    Public Property HtmlBody As String

    Public Property Importance As Integer

    Public Property ActivityEntryID As String

    <XmlIgnore>
    Public Property Type As MailType

    <XmlIgnore>
    Public Property IsReply As Boolean

    <XmlIgnore>
    Public Property EntryID As String

    <XmlIgnore>
    Public Property IsOutgoing As Boolean

    ''' <summary>
    ''' Each value is fixed explicitly, so the Integer behind a member does not shift if members are
    ''' added or reordered.
    ''' </summary>
    Public Enum MailType
        None = 0
        ActivityComplete = 1
        ActivityUserChanged = 2
        ActivityChanged = 3
        Email = 4
        VerteilerIntern = 5
        VerteilerExtern = 6
        Creator = 7
        ActiveUser = 8
        SMS = 9
        Fax = 10
        VerteilerExternMail = 11
        VerteilerExternMailBCC = 12
        VerteilerExternStatus = 13
        VerteilerExternStatusBCC = 14
        FaxConfirmation = 15
    End Enum

    Public Property IsDraft As Boolean

    <XmlIgnore>
    Public Property Index1 As String

    <XmlIgnore>
    Public Property HasAttachments As Boolean
End Class
