' Defines the persistent XPO classes for activity entries, their types, stored file contents,
' files missing on either side, and an audit trail. Classes deriving from BaseItem record each
' property change made through SetPropertyValue on an already saved object. On save or delete they
' write one Audit row, with a ModificationInfo per changed property, in the same Session. The two
' FileMissing classes and Audit derive from XPO base classes directly, so their own changes are
' not audited, and writing an Audit row cannot trigger another audit.
Imports DevExpress.Xpo

Namespace Items
''' <summary>
''' Holds the text of a file together with its path and a last-write timestamp, referenced from
''' ActivityEntry.FileContent; as a BaseItem, edits made to it after its first save are audited.
''' </summary>
Public Class FileContent
    Inherits BaseItem
    ''' <summary>
    ''' The parameterless constructor binds to Session.DefaultSession; code working in another
    ''' Session must use the overload that takes one.
    ''' </summary>
    Public Sub New()
        MyBase.New(DevExpress.Xpo.Session.DefaultSession)
    End Sub
    Public Sub New(session As DevExpress.Xpo.Session)
        MyBase.New(session)
    End Sub
    Public Overrides Sub AfterConstruction()
        MyBase.AfterConstruction()
    End Sub


    Private fContentTXT As String
    ''' <summary>
    ''' Unlimited size maps the column to an unbounded text type instead of XPO's default string
    ''' length of 100, which full file text would exceed.
    ''' </summary>
    <Size(SizeAttribute.Unlimited)>
    Public Property ContentTXT As String
        Get
            Return fContentTXT
        End Get
        Set(value As String)
            ' SetPropertyValue stores the value and raises OnChanged, which is where BaseItem
            ' records the old and new value for the audit.
            SetPropertyValue("ContentTXT", fContentTXT, value)
        End Set
    End Property


    Private fLastWriteTime As Date
    Public Property LastWriteTime As Date
        Get
            Return fLastWriteTime
        End Get
        Set(value As Date)
            SetPropertyValue("LastWriteTime", fLastWriteTime, value)
        End Set
    End Property


    Private fFilePath As String
    <Size(SizeAttribute.Unlimited)>
    Public Property FilePath As String
        Get
            Return fFilePath
        End Get
        Set(value As String)
            SetPropertyValue("FilePath", fFilePath, value)
        End Set
    End Property


End Class 'FileContent

Public Class FileMissingInAcivities
    Inherits DevExpress.Xpo.XPObject

    Public Sub New()
        MyBase.New(DevExpress.Xpo.Session.DefaultSession)

    End Sub
    Public Sub New(session As DevExpress.Xpo.Session)
        MyBase.New(session)
    End Sub
    Public Overrides Sub AfterConstruction()
        MyBase.AfterConstruction()
    End Sub

    Private fFilePath As String
    <Size(SizeAttribute.Unlimited)>
    Public Property FilePath As String
        Get
            Return fFilePath
        End Get
        Set(value As String)
            SetPropertyValue("FilePath", fFilePath, value)
        End Set
    End Property

    Private fOITaskID As String
    <Size(SizeAttribute.Unlimited)>
    Public Property OITaskID As String
        Get
            Return fOITaskID
        End Get
        Set(value As String)
            SetPropertyValue("OITaskID", fOITaskID, value)
        End Set
    End Property

    Private fCreateDate As Date
    Public Property CreateDate As Date
        Get
            Return fCreateDate
        End Get
        Set(value As Date)
            SetPropertyValue("CreateDate", fCreateDate, value)
        End Set
    End Property

    Private fChangeDate As Date
    Public Property ChangeDate As Date
        Get
            Return fChangeDate
        End Get
        Set(value As Date)
            SetPropertyValue("ChangeDate", fChangeDate, value)
        End Set
    End Property

    Private fOIDocumentID As String
    <Size(SizeAttribute.Unlimited)>
    Public Property OIDocumentID As String
        Get
            Return fOIDocumentID
        End Get
        Set(value As String)
            SetPropertyValue("OIDocumentID", fOIDocumentID, value)
        End Set
    End Property

    Private fOIContactID As String
    <Size(SizeAttribute.Unlimited)>
    Public Property OIContactID As String
        Get
            Return fOIContactID
        End Get
        Set(value As String)
            SetPropertyValue("OIContactID", fOIContactID, value)
        End Set
    End Property


End Class

''' <summary>
''' Same fields as FileMissingInAcivities in a separate table, likewise outside the BaseItem audit.
''' </summary>
Public Class FileMissingInFileSystem
    Inherits DevExpress.Xpo.XPObject

    Public Sub New()
        MyBase.New(DevExpress.Xpo.Session.DefaultSession)

    End Sub
    Public Sub New(session As DevExpress.Xpo.Session)
        MyBase.New(session)
    End Sub
    Public Overrides Sub AfterConstruction()
        MyBase.AfterConstruction()
    End Sub

    Private fFilePath As String
    <Size(SizeAttribute.Unlimited)>
    Public Property FilePath As String
        Get
            Return fFilePath
        End Get
        Set(value As String)
            SetPropertyValue("FilePath", fFilePath, value)
        End Set
    End Property

    Private fOITaskID As String
    <Size(SizeAttribute.Unlimited)>
    Public Property OITaskID As String
        Get
            Return fOITaskID
        End Get
        Set(value As String)
            SetPropertyValue("OITaskID", fOITaskID, value)
        End Set
    End Property

    Private fCreateDate As Date
    Public Property CreateDate As Date
        Get
            Return fCreateDate
        End Get
        Set(value As Date)
            SetPropertyValue("CreateDate", fCreateDate, value)
        End Set
    End Property

    Private fChangeDate As Date
    Public Property ChangeDate As Date
        Get
            Return fChangeDate
        End Get
        Set(value As Date)
            SetPropertyValue("ChangeDate", fChangeDate, value)
        End Set
    End Property

    Private fOIDocumentID As String
    <Size(SizeAttribute.Unlimited)>
    Public Property OIDocumentID As String
        Get
            Return fOIDocumentID
        End Get
        Set(value As String)
            SetPropertyValue("OIDocumentID", fOIDocumentID, value)
        End Set
    End Property

    Private fOIContactID As String
    <Size(SizeAttribute.Unlimited)>
    Public Property OIContactID As String
        Get
            Return fOIContactID
        End Get
        Set(value As String)
            SetPropertyValue("OIContactID", fOIContactID, value)
        End Set
    End Property


End Class

''' <summary>
''' Activity record linking a user, a type, a contact, mail data and optionally stored file content
''' to a path and task; as a BaseItem its edits after the first save are audited.
''' </summary>
Public Class ActivityEntry
    Inherits BaseItem

    Public Sub New(session As DevExpress.Xpo.Session)
        MyBase.New(session)

    End Sub

    Public Sub New()
        MyBase.New(DevExpress.Xpo.Session.DefaultSession)

    End Sub
    Public Overrides Sub AfterConstruction()
        MyBase.AfterConstruction()
    End Sub

    Protected Overrides Sub OnSaving()
        ' EntryIDNumber is assigned only on the first save and before MyBase.OnSaving runs;
        ' because the object is still new then, BaseItem neither tracks this change nor writes an
        ' Audit row for it.
        If IsNewObject Then EntryIDNumber = IDGenerator.CreateEntryIDNumber(Me)
        MyBase.OnSaving()
    End Sub

    Private fCreateDate As Date
    <DisplayName("Erstellt")>
    Public Property CreateDate As Date
        Get
            Return fCreateDate
        End Get
        Set(value As Date)
            SetPropertyValue("CreateDate", fCreateDate, value)
        End Set
    End Property

    Private fUser As User
    <Size(SizeAttribute.Unlimited)>
    Public Property User As User
        Get
            Return fUser
        End Get
        Set(value As User)
            SetPropertyValue("User", fUser, value)
        End Set
    End Property

    Private fEntryType As ActivityEntryType
    <Size(SizeAttribute.Unlimited)>
    <DisplayName("Typ")>
    Public Property EntryType As ActivityEntryType
        Get
            Return fEntryType
        End Get
        Set(value As ActivityEntryType)
            SetPropertyValue("EntryType", fEntryType, value)
        End Set
    End Property

    Private fDirection As Integer
    Public Property Direction As Integer
        Get
            Return fDirection
        End Get
        Set(value As Integer)
            SetPropertyValue("Direction", fDirection, value)
        End Set
    End Property

    Private fEntryIDNumber As String
    <Size(SizeAttribute.Unlimited)>
    <DisplayName("IDNumber")>
    Public Property EntryIDNumber As String
        Get
            Return fEntryIDNumber
        End Get
        Set(value As String)
            SetPropertyValue("EntryIDNumber", fEntryIDNumber, value)
        End Set
    End Property

    Private fOITaskID As String
    <Size(SizeAttribute.Unlimited)>
    Public Property OITaskID As String
        Get
            Return fOITaskID
        End Get
        Set(value As String)
            SetPropertyValue("OITaskID", fOITaskID, value)
        End Set
    End Property


    Private fContactInfo As ContactInfo
    <Size(500)>
    <DisplayName("Kontakt")>
    Public Property ContactInfo As ContactInfo
        Get
            Return fContactInfo
        End Get
        Set(value As ContactInfo)
            SetPropertyValue("ContactInfo", fContactInfo, value)
        End Set
    End Property

    Private fFilePath As String
    <Size(SizeAttribute.Unlimited)>
    <DisplayName("Dateipfad")>
    Public Property FilePath As String
        Get
            Return fFilePath
        End Get
        Set(value As String)
            SetPropertyValue("FilePath", fFilePath, value)
        End Set
    End Property

    Private fSubject As String
    <Size(SizeAttribute.Unlimited)>
    <DisplayName("Betreff")>
    Public Property Subject As String
        Get
            Return fSubject
        End Get
        Set(value As String)
            SetPropertyValue("Subject", fSubject, value)
        End Set
    End Property

    Private fMailInfo As MailInfo
    <DisplayName("E-Mail")>
    Public Property MailInfo As MailInfo
        Get
            Return fMailInfo
        End Get
        Set(value As MailInfo)
            SetPropertyValue("MailInfo", fMailInfo, value)
        End Set
    End Property

    Private fEntryDate As Date
    <DisplayName("Datum")>
    Public Property EntryDate As Date
        Get
            Return fEntryDate
        End Get
        Set(value As Date)
            SetPropertyValue("EntryDate", fEntryDate, value)
        End Set
    End Property

    Private fEntryText As String
    <Size(SizeAttribute.Unlimited)>
    <DisplayName("Text")>
    Public Property EntryText As String
        Get
            Return fEntryText
        End Get
        Set(value As String)
            SetPropertyValue("EntryText", fEntryText, value)
        End Set
    End Property

    Private fDataContent As String
    <Size(SizeAttribute.Unlimited)>
    <DisplayName("Inhalt")>
    Public Property DataContent As String
        Get
            Return fDataContent
        End Get
        Set(value As String)
            SetPropertyValue("DataContent", fDataContent, value)
        End Set
    End Property


    Private fMailingType As MailingType
    <DisplayName("Versandart")>
    Public Property MailingType As MailingType
        Get
            Return fMailingType
        End Get
        Set(value As MailingType)
            SetPropertyValue("MailingType", fMailingType, value)
        End Set
    End Property

    Private fSpecialFeature As SpecialFeature
    <DisplayName("Besonderheit")>
    Public Property SpecialFeature As SpecialFeature
        Get
            Return fSpecialFeature
        End Get
        Set(value As SpecialFeature)
            SetPropertyValue("SpecialFeature", fSpecialFeature, value)
        End Set
    End Property

    Private fIsProtected As Boolean
    <DisplayName("Geschützt")>
    Public Property IsProtected As Boolean
        Get
            Return fIsProtected
        End Get
        Set(value As Boolean)
            SetPropertyValue("IsProtected", fIsProtected, value)
        End Set
    End Property

    Private fIndex1 As String
    <Size(SizeAttribute.Unlimited)>
    Public Property Index1 As String
        Get
            Return fIndex1
        End Get
        Set(value As String)
            SetPropertyValue("Index1", fIndex1, value)
        End Set
    End Property

    Private fIndex2 As String
    <Size(SizeAttribute.Unlimited)>
    Public Property Index2 As String
        Get
            Return fIndex2
        End Get
        Set(value As String)
            SetPropertyValue("Index2", fIndex2, value)
        End Set
    End Property

    Private fIndex3 As String
    <Size(SizeAttribute.Unlimited)>
    Public Property Index3 As String
        Get
            Return fIndex3
        End Get
        Set(value As String)
            SetPropertyValue("Index3", fIndex3, value)
        End Set
    End Property

    Private fIndex4 As String
    <Size(SizeAttribute.Unlimited)>
    Public Property Index4 As String
        Get
            Return fIndex4
        End Get
        Set(value As String)
            SetPropertyValue("Index4", fIndex4, value)
        End Set
    End Property

    Private fIndex5 As String
    <Size(SizeAttribute.Unlimited)>
    Public Property Index5 As String
        Get
            Return fIndex5
        End Get
        Set(value As String)
            SetPropertyValue("Index5", fIndex5, value)
        End Set
    End Property

    Private fIndex6 As String
    <Size(SizeAttribute.Unlimited)>
    Public Property Index6 As String
        Get
            Return fIndex6
        End Get
        Set(value As String)
            SetPropertyValue("Index6", fIndex6, value)
        End Set
    End Property

    Private fSubjectTask As String
    <Size(SizeAttribute.Unlimited)>
    Public Property SubjectTask As String
        Get
            Return fSubjectTask
        End Get
        Set(value As String)
            SetPropertyValue("SubjectTask", fSubjectTask, value)
        End Set
    End Property

    Private fTaskPath As String
    <Size(SizeAttribute.Unlimited)>
    Public Property TaskPath As String
        Get
            Return fTaskPath
        End Get
        Set(value As String)
            SetPropertyValue("TaskPath", fTaskPath, value)
        End Set
    End Property

    ''' <summary>
    ''' The file text lives in its own FileContent row; this property holds only the reference to
    ''' it.
    ''' </summary>
    Private fFileContent As FileContent
    <DisplayName("Datei")>
    Public Property FileContent As FileContent
        Get
            Return fFileContent
        End Get
        Set(value As FileContent)
            SetPropertyValue("FileContent", fFileContent, value)
        End Set
    End Property

    Private fEntryID As String
    <Size(SizeAttribute.Unlimited)>
    Public Property EntryID As String
        Get
            Return fEntryID
        End Get
        Set(value As String)
            SetPropertyValue("EntryID", fEntryID, value)
        End Set
    End Property


End Class

''' <summary>
''' Catalogue row naming an activity type with a file extension, an icon and a Disabled flag;
''' ActivityEntry.EntryType references it.
''' </summary>
Public Class ActivityEntryType
    Inherits BaseItem

    Public Sub New(session As DevExpress.Xpo.Session)
        MyBase.New(session)

    End Sub

    Public Sub New()
        MyBase.New(DevExpress.Xpo.Session.DefaultSession)

    End Sub
    Public Overrides Sub AfterConstruction()
        MyBase.AfterConstruction()
    End Sub

    Private fName As String
    <Size(SizeAttribute.Unlimited)>
    Public Property Name As String
        Get
            Return fName
        End Get
        Set(value As String)
            SetPropertyValue("Name", fName, value)
        End Set
    End Property

    Private fFileExtension As String
    <Size(SizeAttribute.Unlimited)>
    Public Property FileExtension As String
        Get
            Return fFileExtension
        End Get
        Set(value As String)
            SetPropertyValue("FileExtension", fFileExtension, value)
        End Set
    End Property

    ''' <summary>
    ''' Delayed means the image is fetched from the database only when Icon is first read, and
    ''' ImageValueConverter turns the Image into bytes for storage and back; XPO keeps the value in
    ''' its delayed holder, so there is no backing field.
    ''' </summary>
    <Delayed(True), ValueConverter(GetType(DevExpress.Xpo.Metadata.ImageValueConverter)), MemberDesignTimeVisibilityAttribute(True)>
    Public Property Icon As Drawing.Image
        Get
            Return GetDelayedPropertyValue(Of Drawing.Image)("Icon")
        End Get
        Set(ByVal value As Drawing.Image)
            SetDelayedPropertyValue("Icon", value)
        End Set
    End Property

    Private fDisabled As Boolean
    Public Property Disabled As Boolean
        Get
            Return fDisabled
        End Get
        Set(value As Boolean)
            SetPropertyValue("Disabled", fDisabled, value)
        End Set
    End Property



End Class

''' <summary>
''' One row per audited save or delete of a BaseItem: the Windows user name, the time, the table,
''' the record's Oid in ParentID and the action, with per-property details in ModificationInfos.
''' </summary>
Public Class Audit
    Inherits DevExpress.Xpo.XPCustomObject

    Private fUser As String
    Public Property User As String
        Get
            Return fUser
        End Get
        Set(value As String)
            SetPropertyValue("User", fUser, value)
        End Set
    End Property


    Private fChangeDate As Date
    <DisplayName("Geändert")>
    Public Property ChangeDate As Date
        Get
            Return fChangeDate
        End Get
        Set(value As Date)
            SetPropertyValue("ChangeDate", fChangeDate, value)
        End Set
    End Property

    Private fParentID As Long
    Public Property ParentID As Long
        Get
            Return fParentID
        End Get
        Set(value As Long)
            SetPropertyValue("ParentID", fParentID, value)
        End Set
    End Property

    ''' <summary>
    ''' Holds the Action enum value passed to UpdateAudit, converted to Integer.
    ''' </summary>
    Private fAction As Integer
    Public Property Action As Integer
        Get
            Return fAction
        End Get
        Set(value As Integer)
            SetPropertyValue("Action", fAction, value)
        End Set
    End Property

    Private fTableName As String
    Public Property TableName As String
        Get
            Return fTableName
        End Get
        Set(value As String)
            SetPropertyValue("TableName", fTableName, value)
        End Set
    End Property

    Private fOid As Long
    ''' <summary>
    ''' Key(True) makes XPO generate the Oid when the row is first saved.
    ''' </summary>
    <Key(True)> _
    Public Property Oid As Long
        Get
            Return fOid
        End Get
        Set(value As Long)
            SetPropertyValue("Oid", fOid, value)
        End Set
    End Property

    ''' <summary>
    ''' Paired by association name with the Audit reference that UpdateAudit sets on each
    ''' ModificationInfo; GetCollection returns the rows pointing at this Audit.
    ''' </summary>
    <Association("ModificationInfoReferencesAudit")> _
    Public ReadOnly Property ModificationInfos As DevExpress.Xpo.XPCollection(Of ModificationInfo)
        Get
            Return GetCollection(Of ModificationInfo)("ModificationInfos")
        End Get
    End Property

    Public Sub New(session As DevExpress.Xpo.Session)
        MyBase.New(session)
    End Sub

    Public Sub New()
        MyBase.New(DevExpress.Xpo.Session.DefaultSession)
    End Sub

    Public Overrides Sub AfterConstruction()
        MyBase.AfterConstruction()

    End Sub

End Class

''' <summary>
''' NonPersistent on this base gives it no table of its own; Oid and the audit logic are mapped into
''' each derived class's table. Derived classes get change tracking and auditing only for properties
''' set through SetPropertyValue.
''' </summary>
<NonPersistent>
Public Class BaseItem
    Inherits DevExpress.Xpo.XPCustomObject


    Private fOid As Long
    <Key(True)>
    Public Property Oid As Long
        Get
            Return fOid
        End Get
        Set(value As Long)
            SetPropertyValue("Oid", fOid, value)
        End Set
    End Property

    ''' <summary>
    ''' Pending changes since the last audit, one entry per property name; held only in this
    ''' instance's memory, so they vanish if the instance is discarded without saving or deleting.
    ''' </summary>
    Private ReadOnly changes As New Dictionary(Of String, Change)()
    Private Structure Change
        Public PropertyName As String
        Public PrevValue As String
        Public Value As String
    End Structure

    Public Sub New(session As DevExpress.Xpo.Session)
        MyBase.New(session)
    End Sub

    Public Sub New()
        MyBase.New(DevExpress.Xpo.Session.DefaultSession)
    End Sub

    Public Overrides Sub AfterConstruction()
        MyBase.AfterConstruction()
    End Sub

    Protected Overrides Sub OnChanged(ByVal propertyName As String, ByVal oldValue As Object, ByVal newValue As Object)
        MyBase.OnChanged(propertyName, oldValue, newValue)
        ' Skipping while IsLoading keeps values read from the database from counting as edits; new
        ' objects are not tracked, matching OnSaving, which audits only existing objects.
        If Not [IsLoading] And Not IsNewObject Then
            ' Removing and re-adding keeps only the latest step per property: setting Subject from
            ' A to B, then B to C, leaves PrevValue B and Value C, not A.
            If changes.ContainsKey(propertyName) Then
                changes.Remove(propertyName)
            End If

            Dim newChange As New Change With {.PropertyName = propertyName}
            ' Values are kept as ToString text so any property type fits one structure; Nothing
            ' stays Nothing rather than becoming an empty string.
            If oldValue Is Nothing Then
                newChange.PrevValue = Nothing
            Else
                newChange.PrevValue = oldValue.ToString()
            End If

            If newValue Is Nothing Then
                newChange.Value = Nothing
            Else
                newChange.Value = newValue.ToString()
            End If
            changes.Add(propertyName, newChange)
        End If

    End Sub

    Protected Overrides Sub OnSaving()
        ' Base saving runs first; new objects are skipped, so the first save writes no Audit row,
        ' while each later save writes one even if nothing changed, then with no ModificationInfo
        ' rows.
        MyBase.OnSaving()
        If Not IsNewObject Then UpdateAudit(Action.Update)
    End Sub

    Protected Overrides Sub OnDeleting()
        MyBase.OnDeleting()
        ' Unlike saving, no IsNewObject check is made here; any pending changes go into the delete
        ' record.
        UpdateAudit(Action.Delete)
    End Sub

    ''' <summary>
    ''' Builds one Audit in this object's Session, saves a ModificationInfo for each pending change
    ''' pointing at it, empties the pending changes and then saves the Audit itself.
    ''' </summary>
    Private Sub UpdateAudit(ByVal act As Action)
        ' TableName comes from the class's mapping and ParentID from this object's Oid, so an
        ' Audit row identifies the audited record by table and key; User is the account name from
        ' Environment.UserName.
        Dim rec As New Audit(Session) With { _
            .Action = act, _
            .ChangeDate = Date.Now, _
            .TableName = ClassInfo.TableName, _
            .User = Environment.UserName, _
            .ParentID = Oid _
        }

        For Each kvp As KeyValuePair(Of String, Change) In changes
            Dim mi As New ModificationInfo(Session) With { _
                .Audit = rec, _
                .PropertyName = kvp.Key, _
                .OldValue = kvp.Value.PrevValue, _
                .NewValue = kvp.Value.Value _
            }
            mi.Save()
        Next kvp

        ' Clearing here means a later save without new edits writes an Audit with no
        ' ModificationInfo rows instead of repeating the earlier ones.
        changes.Clear()
        rec.Save()
    End Sub

    <NonPersistent>
    <System.ComponentModel.Browsable(False)>
    Public ReadOnly Property IsNewObject As Boolean
        Get
            ' Asks the Session rather than keeping a flag, so it becomes false once the Session
            ' treats the object as stored; Browsable(False) and NonPersistent keep it out of
            ' editors and the table.
            Return Session.IsNewObject(Me)
        End Get
    End Property


End Class
End Namespace
