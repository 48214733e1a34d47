' Holds application-wide settings as one persisted XPO object derived from BaseItem, so each value
' lives in a database column and reaches the UI through its DisplayName label. Every setter goes
' through SetPropertyValue, which stores the new value in the backing field, raises the change
' notification and marks the object modified. A change is written only when the owning session
' saves or commits. The class applies no validation or cross-field rules; the flags, captions and
' switches are only stored here and read by other code.
Imports DevExpress.Xpo

Namespace Items


  Public Class Configuration
    Inherits BaseItem

    ''' <summary>
    ''' Kept as raw bytes rather than text; the class neither transforms nor compares it, so
    ''' whatever bytes callers assign are exactly what is persisted and returned.
    ''' </summary>
    Private fAdminPW As Byte()
    <DisplayName("Admin-Kennwort")>
    <MemberDesignTimeVisibilityAttribute(True)>
    Public Property AdminPW As Byte()
      Get
        Return fAdminPW
      End Get
      Set
        SetPropertyValue(NameOf(AdminPW), fAdminPW, Value)
      End Set
    End Property
    ''' <summary>
    ''' IsSaveIncoming, IsSaveOutgoing, IsSaveIntern, IsSaveNone and IsSaveClarification all start
    ''' False on a new object, because Boolean fields default to False and AfterConstruction sets
    ''' nothing.
    ''' </summary>
    Private fIsSaveIncoming As Boolean
    <DisplayName("Eingehende Dokumente (Einträge) speichern")>
    Public Property IsSaveIncoming As Boolean
      Get
        Return fIsSaveIncoming
      End Get
      Set(value As Boolean)
        SetPropertyValue(NameOf(IsSaveIncoming), fIsSaveIncoming, value)
      End Set
    End Property
    Private fIsSaveOutgoing As Boolean

    <DisplayName("Ausgehende Dokumente (Einträge) speichern")>
    Public Property IsSaveOutgoing As Boolean
      Get
        Return fIsSaveOutgoing
      End Get
      Set(value As Boolean)
        SetPropertyValue(NameOf(IsSaveOutgoing), fIsSaveOutgoing, value)
      End Set
    End Property
    Private fIsSaveIntern As Boolean

    <DisplayName("Interne Dokumente (Einträge) speichern")>
    Public Property IsSaveIntern As Boolean
      Get
        Return fIsSaveIntern
      End Get
      Set(value As Boolean)
        SetPropertyValue(NameOf(IsSaveIntern), fIsSaveIntern, value)
      End Set
    End Property
    Private fIsSaveNone As Boolean

    ''' <summary>
    ''' Covers entries that carry no direction, unlike the three direction flags above; it is an
    ''' independent switch and is not derived from them.
    ''' </summary>
    <DisplayName("Einträge ohne angegebener Richtung sichern")>
    Public Property IsSaveNone As Boolean
      Get
        Return fIsSaveNone
      End Get
      Set(value As Boolean)
        SetPropertyValue(NameOf(IsSaveNone), fIsSaveNone, value)
      End Set
    End Property
    Private fIsSaveClarification As Boolean

    <DisplayName("Zu klärende Dokumente (Einträge) speichern")>
    Public Property IsSaveClarification As Boolean
      Get
        Return fIsSaveClarification
      End Get
      Set(value As Boolean)
        SetPropertyValue(NameOf(IsSaveClarification), fIsSaveClarification, value)
      End Set
    End Property

    ''' <summary>
    ''' XPO calls the session constructor when it loads an object. The parameterless constructor
    ''' binds the object to Session.DefaultSession, so an object made that way is saved through the
    ''' default session and not through a caller's unit of work.
    ''' </summary>
    Public Sub New(ByVal session As Session)
      MyBase.New(session)
    End Sub
    Public Sub New()
      MyBase.New(Session.DefaultSession)
    End Sub
    ''' <summary>
    ''' XPO runs AfterConstruction only for newly created objects, not for ones loaded from the
    ''' database, so initial defaults belong here; at present it only calls the base.
    ''' </summary>
    Public Overrides Sub AfterConstruction()
      MyBase.AfterConstruction()
    End Sub

    ''' <summary>
    ''' The three caption strings have no Size attribute, so XPO maps them to its default string
    ''' column length, and longer text must be shortened before saving.
    ''' </summary>
    Private fSpecialFeatureCaption As String
    <DisplayName("Name SpecialFeature")>
    Public Property SpecialFeatureCaption As String
      Get
        Return fSpecialFeatureCaption
      End Get
      Set
        SetPropertyValue(NameOf(SpecialFeatureCaption), fSpecialFeatureCaption, Value)
      End Set
    End Property

    Private fMailingTypeCaption As String
    <DisplayName("Name MailingTyp")>
    Public Property MailingTypeCaption As String
      Get
        Return fMailingTypeCaption
      End Get
      Set
        SetPropertyValue(NameOf(MailingTypeCaption), fMailingTypeCaption, Value)
      End Set
    End Property

    Private fDataContentCaption As String
    <DisplayName("Name DataContent")>
    Public Property DataContentCaption As String
      Get
        Return fDataContentCaption
      End Get
      Set
        SetPropertyValue(NameOf(DataContentCaption), fDataContentCaption, Value)
      End Set
    End Property

    ''' <summary>
    ''' Stored as free text; nothing here checks it against existing MailingType names.
    ''' </summary>
    Private fPreSelectionMailingTyp As String
    Public Property PreSelectionMailingTyp As String
      Get
        Return fPreSelectionMailingTyp
      End Get
      Set
        SetPropertyValue(NameOf(PreSelectionMailingTyp), fPreSelectionMailingTyp, Value)
      End Set
    End Property

    ''' <summary>
    ''' Plain integer with no range check, so zero or negative values are stored as given and
    ''' consumers must cope with them.
    ''' </summary>
    Private fRefreshInterval As Integer
    Public Property RefreshInterval As Integer
      Get
        Return fRefreshInterval
      End Get
      Set
        SetPropertyValue(NameOf(RefreshInterval), fRefreshInterval, Value)
      End Set
    End Property


    Private fDeactivateImmediateUpdateAutoFilter As Boolean
    Public Property DeactivateImmediateUpdateAutoFilter As Boolean
      Get
        Return fDeactivateImmediateUpdateAutoFilter
      End Get
      Set
        SetPropertyValue(NameOf(DeactivateImmediateUpdateAutoFilter), fDeactivateImmediateUpdateAutoFilter, Value)
      End Set
    End Property


    Private fIndexFileContent As Boolean
    <DisplayName("Datei-Inhalte indizieren")>
    Public Property IndexFileContent As Boolean
      Get
        Return fIndexFileContent
      End Get
      Set
        SetPropertyValue(NameOf(IndexFileContent), fIndexFileContent, Value)
      End Set
    End Property

    Private fActivateFullActivityCheck As Boolean
    ''' <summary>
    ''' ColumnDefaultValue sets the database column default, so rows that existed before the column
    ''' was added read False instead of NULL.
    ''' </summary>
    <ColumnDefaultValue(False)>
    Public Property ActivateFullActivityCheck As Boolean
      Get
        Return fActivateFullActivityCheck
      End Get
      Set
        SetPropertyValue(NameOf(ActivateFullActivityCheck), fActivateFullActivityCheck, Value)
      End Set
    End Property

  End Class

End Namespace
