Imports DevExpress.Xpo

Namespace Items

  ''' <summary>
  ''' Metadata of one e-mail. Address, name and subject columns are unlimited, and each recipient
  ''' list is stored as one string, not as separate recipients.
  ''' </summary>
  Public Class MailInfo
    Inherits BaseItem

    ''' <summary>
    ''' Each setter goes through XPO's SetPropertyValue rather than assigning the field directly, so
    ''' the object records the change and raises change notification; writing a backing field
    ''' directly would skip both.
    ''' </summary>
    Private fSenderAddress As String
    <Size(-1)>
    <DisplayName("Absender")>
    Public Property SenderAddress As String
      Get
        Return fSenderAddress
      End Get
      Set
        SetPropertyValue(NameOf(SenderAddress), fSenderAddress, Value)
      End Set
    End Property

    Private fSenderName As String
    <Size(-1)>
    <DisplayName("Von")>
    Public Property SenderName As String
      Get
        Return fSenderName
      End Get
      Set
        SetPropertyValue(NameOf(SenderName), fSenderName, Value)
      End Set
    End Property

    Private fSubject As String
    <Size(-1)>
    <DisplayName("Betreff")>
    Public Property Subject As String
      Get
        Return fSubject
      End Get
      Set
        SetPropertyValue(NameOf(Subject), fSubject, Value)
      End Set
    End Property


    Private fToAddress As String
    <Size(-1)>
    <DisplayName("An")>
    Public Property ToAddress As String
      Get
        Return fToAddress
      End Get
      Set
        SetPropertyValue(NameOf(ToAddress), fToAddress, Value)
      End Set
    End Property

    Private fCCAddress As String
    <Size(-1)>
    <DisplayName("CC")>
    Public Property CCAddress As String
      Get
        Return fCCAddress
      End Get
      Set
        SetPropertyValue(NameOf(CCAddress), fCCAddress, Value)
      End Set
    End Property

    ''' <summary>
    ''' Nullable, so Nothing stands for no time recorded, unlike the non-nullable dates in
    ''' FileInfoIndexed.
    ''' </summary>
    Private fReceivedTime As Date?
    <DisplayName("Erhalten")>
    Public Property ReceivedTime As Date?
      Get
        Return fReceivedTime
      End Get
      Set
        SetPropertyValue(NameOf(ReceivedTime), fReceivedTime, Value)
      End Set
    End Property

    ''' <summary>
    ''' SentOn uses the same nullable convention as ReceivedTime, and the two are set independently,
    ''' so either may be Nothing while the other holds a value.
    ''' </summary>
    Private fSentOn As Date?
    <DisplayName("Gesendet")>
    Public Property SentOn As Date?
      Get
        Return fSentOn
      End Get
      Set
        SetPropertyValue(NameOf(SentOn), fSentOn, Value)
      End Set
    End Property

    ''' <summary>
    ''' The object belongs to the given session, and it is loaded and saved through that session.
    ''' </summary>
    Public Sub New(ByVal session As Session)
      MyBase.New(session)
    End Sub

    ''' <summary>
    ''' This constructor binds the object to Session.DefaultSession, so code that works within its
    ''' own session should use the other constructor instead.
    ''' </summary>
    Public Sub New()
      MyBase.New(Session.DefaultSession)
    End Sub

    ''' <summary>
    ''' XPO calls this once, when a new object is created but not when one is loaded, so defaults
    ''' for new records belong here after the base call.
    ''' </summary>
    Public Overrides Sub AfterConstruction()
      MyBase.AfterConstruction()
    End Sub


  End Class

End Namespace
