' Holds one mail message (addresses, attachment paths, send and receive dates, plain and HTML
' body, flags) as a serializable object, and classifies it with the nested MailType enum.
' Properties marked XmlIgnore are skipped by XmlSerializer, so they exist only in memory and come
' back at their defaults after a round trip. EntryDate derives one usable date from the two stored
' ones.
Imports System.Runtime.CompilerServices
Imports System.Xml.Serialization

<Serializable>
Public Class MailItem

    Public Property [To] As String
    ''' <summary>
    ''' Starts as an empty list rather than Nothing, so callers can add to it at once.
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

    <XmlIgnore>
    Public ReadOnly Property EntryDate As DateTime
        Get
            ' Prefers SendDate, falls back to RecieveDate, and otherwise gives MinValue. An unset
            ' DateTime has year 1, so a mail with no send date takes its receive date instead.
            If SendDate.Year.IsBetween(2000, 3000) Then
                ' In VB, assigning to the property's own name inside Get sets the value the getter
                ' returns.
                EntryDate = SendDate
            Else
                If RecieveDate.Year.IsBetween(2000, 3000) Then
                    EntryDate = RecieveDate
                Else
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
        ''' Has no explicit value, so it takes the previous value plus one, which is 5.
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
        ' The names 009 uses: where one names a kind above, it shares its value.
        Complete = ActivityComplete
        Completed = ActivityComplete
        Update = ActivityChanged
        Normal = Email
        ''' <summary>
        ''' Numbering resumes after FaxConfirmation (16) so the new kinds don't share a value with
        ''' an earlier kind.
        ''' </summary>
        NewEntry = 17
        NoMoreReponsibility = 18
        DocumentAdd = 19
        SetAttnd = 20
        SetMyWork = 21
        ResetMyWork = 22
        StatusInfo = 23
        StatusNew = 24
        StatusChange = 25
        StatusPersonChange = 26
        Statusmail = 27
        Template = 28
        SendTemplate = 29
        ReplyTemplate = 30
        SmsTemplate = 31
        FaxTemplate = 32
        FaxSendTemplate = 33
        AbsenceTemplate = 34
        AbsenceSaveTemplate = 35
        VerteilerTemplate = 36
        VerteilerSaveTemplate = 37
        Verteiler = 38
        WebMail = 39
        NotutMail = 40
        Anfrage = 41
        Anfragebeantwortung = 42
        Benachrichtigung = 43
        Nachbestellung = 44
        InternAnPartner = 45
        ContactMailFolderSettings = 46
        CONTACT_CREATED = 47
        CONTACT_CHANGED = 48
        CONTACT_ADR_CHANGED = 49
        CONTACT_ADR_CHANGE_NEW_ZUSTAENDIG = 50
        CONTACT_ADR_CHANGE_ALTER_ZUSTAENDIG = 51
        CONTACT_NO_ZUSTAENDIG = 52
        CONTACT_INFO_CREATOR = 53
        CONTACT_INFO_ZUSTAENDIG = 54
        ' The name 011's mail dialog (MailCreationForm) uses: a reply that tells what was sent.
        Response_SentInfo = 55
    End Enum

End Class
