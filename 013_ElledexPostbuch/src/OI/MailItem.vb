' Serializable data holder for an e-mail's recipients, sender, dates, subject, draft state and
' attachment names, built from plain get/set properties over private fields with no logic of its
' own.
Namespace OI

    ''' <summary>
    ''' Allows the runtime's serializers to copy the whole object, including the attachment list;
    ''' every field is of a serializable type.
    ''' </summary>
    <Serializable>
    Public Class MailItem

        Private _To As String
        ''' <summary>
        ''' Created together with the object and never replaced, so Attachments is never Nothing.
        ''' </summary>
        Private _Attachments As New List(Of String)
        Private _BCC As String
        Private _CC As String
        ''' <summary>
        ''' Both dates stay at Date's default of 1 January 0001 until they are set, because Date is
        ''' a value type and cannot be Nothing.
        ''' </summary>
        Private _RecieveDate As Date
        Private _SendDate As Date
        Private _SenderEmailAddress As String
        Private _SenderName As String
        Private _Subject As String
        Private _IsDraft As Boolean
        Private _HasAttachments As Boolean
        Public Property [To] As String
            Get
                Return _To
            End Get
            Set(value As String)
                _To = value
            End Set
        End Property

        ''' <summary>
        ''' Has no setter: callers add or remove attachment names through the returned collection,
        ''' which is the same list held in the field.
        ''' </summary>
        Public ReadOnly Property Attachments As ICollection(Of String)
            Get
                Return _Attachments
            End Get
        End Property

        Public Property BCC As String
            Get
                Return _BCC
            End Get
            Set(value As String)
                _BCC = value
            End Set
        End Property

        Public Property CC As String
            Get
                Return _CC
            End Get
            Set(value As String)
                _CC = value
            End Set
        End Property

        Public Property RecieveDate As Date
            Get
                Return _RecieveDate
            End Get
            Set(value As Date)
                _RecieveDate = value
            End Set
        End Property

        Public Property SendDate As Date
            Get
                Return _SendDate
            End Get
            Set(value As Date)
                _SendDate = value
            End Set
        End Property

        Public Property SenderEmailAddress As String
            Get
                Return _SenderEmailAddress
            End Get
            Set(value As String)
                _SenderEmailAddress = value
            End Set
        End Property

        Public Property SenderName As String
            Get
                Return _SenderName
            End Get
            Set(value As String)
                _SenderName = value
            End Set
        End Property

        Public Property Subject As String
            Get
                Return _Subject
            End Get
            Set(value As String)
                _Subject = value
            End Set
        End Property

        Public Property IsDraft As Boolean
            Get
                Return _IsDraft
            End Get
            Set(value As Boolean)
                _IsDraft = value
            End Set
        End Property

        ''' <summary>
        ''' Stored separately from Attachments: setting it leaves the list unchanged, and adding
        ''' names to the list does not set it, so callers must keep the two consistent.
        ''' </summary>
        Public Property HasAttachments As Boolean
            Get
                Return _HasAttachments
            End Get
            Set(value As Boolean)
                _HasAttachments = value
            End Set
        End Property

    End Class

End Namespace
