' Holds one serializable activity record, such as a note, email, document or call, with its
' direction, type, user and linked file. Subject and EntryDate fall back to the attached mail when
' their own stored values are blank or out of range. FileExtension is recomputed from FilePath on
' every read.
Namespace OI
<Serializable>
Public Class ActivityEntry
    Property CreationTime As Date
    Property Direction As ActivityEntryDirectionType
    Property FilePath As String
    Property Mail As MailItem
    Property Text As String
    Property Type As ActivityEntryType
    Property User As String
    Property EntryID As String

    Property MailingType As String
    Property SpecialFeature As String
    Property DataContent As String
    Property OIContactIDs As String
    Property OIContactID As String

    <Serializable>
    Public Enum ActivityEntryDirectionType
        None = 0
        Incoming = 1
        Outgoing = 2
        Intern = 3
        Clarification = 4
    End Enum
    <Serializable>
    Public Enum ActivityEntryType
        Text = 0
        Email = 1
        Document = 2
        Link = 3
        PhoneCall = 4
        Task = 5
        Appointment = 6
        Word = 7
        Excel = 8
        Pdf = 9
        History = 10
        Recorder = 11
        Post = 12
    End Enum


    Private _Subject As String
    Private _EntryDate As Date

    Property Subject As String
        Get
            ' The stored subject wins unless it is blank and a mail is attached. For example, a
            ' stored "" with a mail subject of "Offer" returns "Offer".
            If Me.Mail.IsNotNull AndAlso _Subject.IsEmptyOrWhiteSpace Then
                Return Me.Mail.Subject
            Else
                Return _Subject
            End If
        End Get
        Set(value As String)
            _Subject = value
        End Set
    End Property

    Property EntryDate As Date
        Get

            ' An unset Date has year 1 and fails this range check. The fallback order is then the
            ' stored date, the mail's send date, the mail's receive date and finally CreationTime.
            If _EntryDate.Year.IsBetween(2000, 2100) Then
                Return _EntryDate
            Else
                If Me.Mail.IsNotNull Then
                    If Me.Mail.SendDate.Year.IsBetween(2000, 2100) Then
                        Return Me.Mail.SendDate
                    ElseIf Me.Mail.RecieveDate.Year.IsBetween(2000, 2100) Then
                        Return Me.Mail.RecieveDate
                    End If
                End If
                ' CreationTime is returned without any range check of its own.
                Return Me.CreationTime
            End If
        End Get
        Set(value As Date)
            _EntryDate = value
        End Set
    End Property

    ''' <summary>
    ''' This field is overwritten on every read of FileExtension, so it only holds the most recent
    ''' result.
    ''' </summary>
    Private _ext As String
    ReadOnly Property FileExtension As String
        Get
            If Me.FilePath.IsNotEmpty Then
                ' For example, "C:\a\Report.PDF" yields ".PDF", which becomes "pdf" after the dot
                ' is removed and the text is lowercased.
                _ext = IO.Path.GetExtension(Me.FilePath)
                If _ext.IsNotEmpty Then _ext = _ext.Replace(".", "").ToLower
            Else
                _ext = ""
            End If
            Return _ext
        End Get
    End Property

End Class


End Namespace
