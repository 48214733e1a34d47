Imports System.Runtime.CompilerServices
Imports System.Xml.Serialization

<Serializable>
Public Class MailItem

    Public Property [To] As String
    ''' <summary>
    ''' Starts as an empty list, so callers can add without a null check.
    ''' </summary>
    Public Property Attachments As New List(Of String)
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

    Public Property OITaskID As String
    <XmlIgnore>
    Public Property Type As MailType
    <XmlIgnore>
    Public Property IsReply As Boolean
    <XmlIgnore>
    Public Property EntryID As String

    <XmlIgnore>
    Public Property IsOutgoing As Boolean

    Public Property IsDraft As Boolean

    <XmlIgnore>
    Public Property Index1 As String

    <XmlIgnore>
    Public Property HasAttachments As Boolean

    ''' <summary>
    ''' Computed and ignored by XML serialization, so it is never stored and is recomputed on
    ''' every read.
    ''' </summary>
    <XmlIgnore>
    Public ReadOnly Property EntryDate As DateTime
        Get
            ' SendDate wins over RecieveDate. A default DateTime has year 1 and fails this
            ' check, so an unset send date falls through to the receive date.
            If SendDate.Year.IsBetween(2000, 3000) Then
                EntryDate = SendDate
            Else
                If RecieveDate.Year.IsBetween(2000, 3000) Then
                    EntryDate = RecieveDate
                Else
                    ' Neither date is plausible, so MinValue marks the entry as having no
                    ' usable date instead of throwing.
                    EntryDate = DateTime.MinValue
                End If
            End If
        End Get
    End Property


    Public Enum MailType
        None = 0
        ActivityComplete = 1
        ActivityUserChanged = 2
        ActivityUserChangedFromCurrentUser = 3
        ActivityChanged = 4
        ''' <summary>
        ''' With no explicit value this member is 5, one past ActivityChanged. A member inserted
        ''' before it would shift its number.
        ''' </summary>
        [Email]
        VerteilerIntern = 6
        VerteilerExtern = 7
        Creator = 8
        ActiveUser = 9
        SMS = 10
        Fax = 11
        VerteilerExternMail = 12
        VerteilerExternMailBCC = 13
        VerteilerExternStatus = 14
        VerteilerExternStatusBCC = 15
        FaxConfirmation = 16
    End Enum

End Class
