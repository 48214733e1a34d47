' Holds one entry of an activity log, such as a note, mail, document or call, with its text,
' subject, file path, dates and links to contacts, a mail and a parent ActivityEntries list, and
' raises PropertyChanged for the bindable fields. Text and Subject are cleaned of short hex
' character references on the way in. Text may also be rewritten through a RichTextBox, which
' yields the plain SimpleText. Versions groups the entries of the parent list that share this
' entry's VersionID, so SetParent must have been called for version lookups to find anything. The
' = operator's notion of identity (creation time, user, type, file path) drives IsLastVersion,
' while MergeEntry and CopyRolesFrom fold one entry's data into another.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports System.Text.RegularExpressions
Imports Microsoft.Win32
Imports pgk.Extensions
Imports System.Xml.Serialization

<Serializable()> Public Class ActivityEntry
    Implements ComponentModel.INotifyPropertyChanged, IVersion

    Public Sub New()
        ' Parameterless construction, as XML deserialization uses, makes a Text entry with no
        ' direction; properties read from the XML then overwrite these defaults.
        Initialize(Items.ActivityEntry.ActivityEntryType.Text, ActivityEntryDirectionType.None)
    End Sub

    Public Sub New(entryType As ActivityEntryType)
        Initialize(entryType, ActivityEntryDirectionType.None)
    End Sub

    Public Sub New(entryType As ActivityEntryType, direction As ActivityEntryDirectionType)
        Initialize(entryType, direction)
    End Sub

    ''' <summary>
    ''' Stamps CreationTime with the local clock; that moment opens the 30-second window in
    ''' CheckNewOrChangedSubject and is part of entry identity in the = operator.
    ''' </summary>
    Private Sub Initialize(entryType As ActivityEntryType, directionType As ActivityEntryDirectionType)

        Me.CreationTime = Date.Now
        Me.Type = entryType
        Me.Direction = directionType

    End Sub

    Private _ActiviytEntries As ActivityEntries
    <XmlIgnore, Browsable(False)> Public ReadOnly Property ActiviytEntries As ActivityEntries
        Get
            Return _ActiviytEntries
        End Get
    End Property

    ''' <summary>
    ''' Links the entry to the list it sits in and returns the entry so the call can be chained;
    ''' Versions searches only this list, so an entry without a parent reports no versions.
    ''' </summary>
    Public Function SetParent(parent As ActivityEntries) As ActivityEntry
        _ActiviytEntries = parent
        Return Me
    End Function

    <DisplayFormat(DataFormatString:="dd.MM.yyyy HH:mm"), DisplayName("Erstellt")> Public Property CreationTime As Date Implements IVersion.CreationTime

    Private _direction As ActivityEntryDirectionType
    Public Property Direction As ActivityEntryDirectionType
        Get
            Return _direction
        End Get
        Set(value As ActivityEntryDirectionType)
            If Me._direction = value Then Return
            Me._direction = value
            OnPropertyChanged(NameOf(Direction))
        End Set
    End Property

    Private _filePath As String
    <DisplayName("Pfad")> Public Property FilePath As String Implements IVersion.FilePath
        Get
            Return _filePath
        End Get
        Set(value As String)
            If Me._filePath = value Then Return
            Me._filePath = value
            OnPropertyChanged(NameOf(FilePath))
        End Set
    End Property

    <XmlIgnore> Public Property FilePathSharepoint As String
    Public Property Mail As MailItem
    <XmlIgnore> Public Property SendAsAttachment As Boolean

    Public Enum ActivityEntryType
        [Text]
        Email
        Document
        Link
        PhoneCall
        Task
        Appointment
        Word
        Excel
        Pdf
        History
        Recorder
        Post
        Journal
        ''' <summary>A mail filed into a folder; reports leave these entries out.</summary>
        Foldermail
        ''' <summary>Cancels the activity that the entry's ElledexID names.</summary>
        StornoNewActivity
        ' The names 009 uses for the same kinds.
        Notiz = [Text]
        ''' <summary>
        ''' Each alias carries the same value as its target, so for example ActivityEntryType.Mail =
        ''' ActivityEntryType.Email is True.
        ''' </summary>
        Mail = Email
        Termin = Appointment
        FileWebLink = Link
        OUTLOOK_MAIL = Email
    End Enum

    ''' <summary>How a file goes with a mail: not at all, as it is, as PDF, as a SharePoint link, …</summary>
    Public Enum AttachmentType
        None
        Original
        PDF
        Sharepoint
        Attachment
        Folder
        Email
        EMLFile
        Information
    End Enum

    ''' <summary>True when the entry names a file (its FilePath is set).</summary>
    <XmlIgnore, Browsable(False)> Public ReadOnly Property HasFile As Boolean
        Get
            Return FilePath.IsNotEmptyOrWhiteSpace
        End Get
    End Property

    Public Enum ActivityEntryDirectionType
        None
        Incoming
        Outgoing
        Intern
        Clarification
        ''' <summary>
        ''' These alias names share the values of Incoming and Outgoing, so they compare equal to
        ''' them.
        ''' </summary>
        Ein = Incoming
        ausgehend = Outgoing
    End Enum

    Private _text As String
    Public Property Text As String Implements IVersion.Text
        Get
            Return _text
        End Get
        Set(value As String)
            ' Strips one- or two-character hex character references first, e.g. "a&#x0B;b" becomes
            ' "ab", so equality and the stored value use the cleaned text.
            value = RemoveIllegalXMLSigns(value)
            ' When the user's registry value TaskEntriesRepairTables is set, RTF containing table
            ' rows (\trowd) is loaded into a RichTextBox and written back out, replacing the text
            ' with the control's own RTF; a failure such as a value CBool can't convert or RTF the
            ' control rejects is swallowed and the cleaned text is kept.
            Try
                Using key As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Outlook Elledex")
                    If key.IsNotNull() AndAlso CBool(key.GetValue("TaskEntriesRepairTables")) Then
                        If value.IsNotEmpty() AndAlso value.Contains("\trowd") Then
                            Using sentbox As New System.Windows.Forms.RichTextBox
                                sentbox.Rtf = value
                                value = sentbox.Rtf
                            End Using
                        End If
                    End If
                End Using
            Catch ex As Exception
            End Try
            ' The change check runs after cleaning and repair, so setting text that ends up equal
            ' to the current value raises no event.
            If Me._text = value Then Return
            Me._text = value
            ' SimpleText is derived only here: RTF text is rendered to plain text by a
            ' RichTextBox, other text is copied, and if rendering throws the raw text is used;
            ' blank text leaves the previous SimpleText in place.
            Try
                If Me._text.IsNotEmptyOrWhiteSpace() Then
                    If Me._text.Contains("{\rtf") Then
                        Using rtb As New System.Windows.Forms.RichTextBox
                            rtb.Rtf = Me.Text
                            Me._simpletext = rtb.Text
                        End Using
                    Else
                        Me._simpletext = Me._text
                    End If
                End If
            Catch ex As Exception
                Me._simpletext = Me._text
            End Try
            OnPropertyChanged(NameOf(Text))
        End Set
    End Property

    Private _simpletext As String
    <XmlIgnore> Public ReadOnly Property SimpleText As String
        Get
            Return _simpletext
        End Get
    End Property

    <DisplayName("Typ")> Public Property Type As ActivityEntryType Implements IVersion.Type
    Public Property User As String Implements IVersion.User
    Public Property ElledexID As String
    ''' <summary>Whether the entry belongs to a Vorgang (own or a third party's).</summary>
    Public Property OIState As EnumState
    Public Property EntryID As String
    Public Property NotDelete As Boolean
    Public Property HasAttachment As Boolean
    Public Property MailingType As String
    Public Property SpecialFeature As String
    Public Property DataContent As String
    ''' <summary>The document's classification, copied with the entry.</summary>
    Public Property DocClassification As String
    ''' <summary>The activity the entry was made in (009's Activities.NewItem), when it was made for another activity.</summary>
    <XmlIgnore, Browsable(False)> Public Property Activity As ActivityItem
        Get
            Return _activity
        End Get
        Set(value As ActivityItem)
            _activity = value
        End Set
    End Property
    ''' <summary>
    ''' Not serialized, so the link to the ActivityItem is absent after deserialization.
    ''' </summary>
    <NonSerialized> Private _activity As ActivityItem

    Private _marked As Boolean
    Public Property Marked As Boolean
        Get
            Return _marked
        End Get
        Set(value As Boolean)
            If value Then
                _marked = True
            Else
                _marked = False
            End If
        End Set
    End Property
    Public Property OIContactIDs As String
    Private _oIContactID As String
    Public Property OIContactID As String
        Get
            Return _oIContactID
        End Get
        Set(value As String)
            If _oIContactID Is value Then Return
            _oIContactID = value
            OnPropertyChanged(NameOf(OIContactID))
        End Set
    End Property

    Private _Subject As String
    <DisplayName("Betreff")> Public Property Subject As String Implements IVersion.Subject
        Get
            ' A blank own subject falls back to the linked mail's subject; the fallback is only
            ' read here and is never stored into _Subject.
            If Mail.IsNotNull() AndAlso _Subject.IsEmptyOrWhiteSpace() Then
                Return Mail.Subject
            Else
                Return _Subject
            End If
        End Get
        Set(value As String)
            value = RemoveIllegalXMLSigns(value)
            If Me._Subject = value Then Return
            Me._Subject = value
            OnPropertyChanged(NameOf(Subject))
            ' Runs after the event so that, for a freshly created entry, the new subject may also
            ' become the text.
            CheckNewOrChangedSubject()
        End Set
    End Property

    Private _EntryDate As Date
    <DisplayFormat(DataFormatString:="dd.MM.yyyy HH:mm"), DisplayName("Datum")> Public Property EntryDate As Date
        Get
            ' Dates outside the years 2000 to 3000 count as unset: an entry never given a date
            ' holds Date.MinValue (year 1), so it reports the mail's date if that is in range,
            ' else CreationTime.
            If _EntryDate.Year.IsBetween(2000, 3000) Then
                Return _EntryDate
            ElseIf Mail.IsNotNull() AndAlso Mail.EntryDate.Year.IsBetween(2000, 3000) Then
                Return Mail.EntryDate
            Else
                Return CreationTime
            End If
        End Get
        Set(value As Date)
            If _EntryDate = value Then Return
            _EntryDate = value
            OnPropertyChanged(NameOf(EntryDate))
        End Set
    End Property

    ''' <summary>
    ''' Only Office and PDF files can be versioned: "Offer.DOCX" gives the extension "DOCX", which
    ''' matches "docx", while "notes.txt" or a blank FilePath gives False.
    ''' </summary>
    <Browsable(False)>
    Public ReadOnly Property IsVersioningAllowed As Boolean
        Get
            ' Tests the file extension against these strings, ignoring case.
            Return FilePath.IsNotEmpty() AndAlso {"doc", "docx", "docm", "dot", "dotx", "dotm",
                                                  "xltx", "xlsx", "xltm", "xlsm", "xlt", "xls",
                                                  "ppt", "pptx", "pptm",
                                                  "pdf"}.Contains(IO.Path.GetExtension(FilePath).TrimStart("."c),
                                                                  StringComparer.CurrentCultureIgnoreCase)
        End Get
    End Property

    Private _versionID As String
    <Browsable(False)>
    Public Property VersionID As String Implements IVersion.VersionID
        Get
            Return _versionID
        End Get
        Set(value As String)
            If _versionID Is value Then Return
            _versionID = value
            OnPropertyChanged(NameOf(VersionID))
        End Set
    End Property

    Private _Versions As ReadOnlyCollection(Of IVersion)
    <XmlIgnore, DisplayName("Versionen")> Public ReadOnly Property Versions As ReadOnlyCollection(Of IVersion)
        Get
            ' Rebuilt from the parent list on every read, so it reflects the list's current
            ' contents; an entry without a VersionID or a parent gets an empty collection, not
            ' Nothing.
            _Versions = Nothing
            If VersionID.IsEmpty() OrElse ActiviytEntries.IsNull() Then
                _Versions = New ReadOnlyCollection(Of IVersion)(Enumerable.Empty(Of IVersion).ToList)
            Else
                ' Ordered oldest first by CreationTime, so the last element is the newest version.
                _Versions = New ReadOnlyCollection(Of IVersion)(ActiviytEntries _
                                                                .Select(Function(x) DirectCast(x, IVersion), True) _
                                                                .Where(Function(x) x.VersionID = Me.VersionID) _
                                                                .OrderBy(Function(x) x.CreationTime).ToList)
            End If
            Return _Versions
        End Get
    End Property

    <DisplayName("Ist aktuelle Version")> Public ReadOnly Property IsLastVersion As Boolean
        Get
            ' Compares using the = operator, not by reference: the entry counts as current when
            ' the newest version has the same creation time, user, type and file path; an entry
            ' without a VersionID is always current.
            Return (VersionID.IsEmpty() OrElse DirectCast(Versions.LastOrDefault, ActivityEntry) = Me)
        End Get
    End Property

    ''' <summary>
    ''' Takes over the roles of the source entry, what it is and whom it concerns: its type, subject,
    ''' user, contacts (OIContactID, OIContactIDs) and mail ("Email"); with keepOwnValues a role this
    ''' entry has already stays, withMarks takes Marked and NotDelete too. Roles named in except are
    ''' left out.
    ''' </summary>
    Public Sub CopyRolesFrom(source As ActivityEntry, keepOwnValues As Boolean, withMarks As Boolean, ParamArray except As String())
        ' Each role is an action keyed by its name so that except can drop roles by name,
        ' case-insensitively ("subject" drops Subject); the Subject action goes through the setter
        ' and may therefore copy the subject into Text via CheckNewOrChangedSubject.
        Dim roles As New Dictionary(Of String, Action) From {
            {"Type", Sub() Type = source.Type},
            {"Subject", Sub() If Not keepOwnValues OrElse Subject.IsEmpty Then Subject = source.Subject},
            {"User", Sub() If Not keepOwnValues OrElse User.IsEmpty Then User = source.User},
            {"OIContactID", Sub() If Not keepOwnValues OrElse OIContactID.IsEmpty Then OIContactID = source.OIContactID},
            {"OIContactIDs", Sub() If Not keepOwnValues OrElse OIContactIDs.IsEmpty Then OIContactIDs = source.OIContactIDs},
            {"Email", Sub() If Not keepOwnValues OrElse Mail Is Nothing Then Mail = source.Mail}}
        ' Type has no empty state to test, so keeping own values means keeping the entry's own
        ' type.
        If keepOwnValues Then roles.Remove("Type")
        For Each role In roles.Where(Function(x) Not except.Contains(x.Key, StringComparer.OrdinalIgnoreCase))
            role.Value.Invoke()
        Next
        If withMarks Then
            Marked = source.Marked
            NotDelete = source.NotDelete
        End If
    End Sub

    ''' <summary>
    ''' Chooses the type from the file extension, ignoring case: "scan.PDF" gives Pdf, "call.ds2"
    ''' gives Recorder, an unknown or missing extension gives Document, and a blank FilePath gives
    ''' Text; the chosen type is also returned.
    ''' </summary>
    Public Function SetTypeFromPath() As ActivityEntryType
        Try
            If Not String.IsNullOrWhiteSpace(FilePath) Then
                Dim ext As String = IO.Path.GetExtension(FilePath).ToLower.Replace(".", "")
                Select Case ext
                    Case "xltx", "xlsx", "xltm", "xlsm", "xlt", "xls"
                        Me.Type = ActivityEntryType.Excel
                    Case "dotm", "docm", "dotx", "docx", "dot", "doc"
                        Me.Type = ActivityEntryType.Word
                    Case "pdf"
                        Me.Type = ActivityEntryType.Pdf
                    Case "msg"
                        Me.Type = ActivityEntryType.Email
                    Case "wav", "mp3", "dss", "ds2"
                        Me.Type = ActivityEntryType.Recorder
                    Case Else
                        Me.Type = ActivityEntryType.Document
                End Select
            Else
                Me.Type = ActivityEntryType.Text
            End If
        Catch ex As Exception
        End Try
        Return Me.Type
    End Function

    ''' <summary>
    ''' Shallow copy: the clone shares the Mail, parent list and Activity objects and the
    ''' PropertyChanged subscribers, and keeps the same CreationTime.
    ''' </summary>
    Public Function Copy() As ActivityEntry
        Return DirectCast(MemberwiseClone(), ActivityEntry)
    End Function

    Public Sub CheckNewOrChangedSubject()
        Try
            ' Acts only within 30 seconds of creation, not for Post entries, and only when the
            ' registry value CopySubjectToText is set; a blank Text then takes the subject, after
            ' which later subject edits no longer reach it here.
            If (Now - CreationTime).TotalSeconds < 30 AndAlso Not Type = ActivityEntryType.Post Then
                Using key As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Outlook Elledex")
                    If key.IsNotNull() AndAlso CBool(key.GetValue("CopySubjectToText")) Then
                        If Text.IsEmptyOrWhiteSpace Then Text = Subject
                    End If
                End Using
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Function RemoveIllegalXMLSigns(text As String) As String
        Try
            ' Matches "&#x", one or two letters, digits or underscores, and ";", so longer
            ' references such as four-digit ones stay; null or empty input is returned unchanged,
            ' as is the input if the regex throws.
            If text.IsNotEmpty Then Return Regex.Replace(text, "&#x(?'val'[\d\w]{1,2});", "")
        Catch ex As Exception
        End Try
        Return text
    End Function

    Public Event PropertyChanged As ComponentModel.PropertyChangedEventHandler Implements ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub OnPropertyChanged(propName As String)
        RaiseEvent PropertyChanged(Me, New ComponentModel.PropertyChangedEventArgs(propName))
    End Sub

    Public Shared Operator =(first As ActivityEntry, second As ActivityEntry) As Boolean
        ' Identity ignores Text, Subject and every date other than CreationTime: two non-null
        ' entries are equal when CreationTime, User (via EquivalentTo), Type and FilePath agree,
        ' where two empty paths also match; two Nothing references are equal, and one Nothing
        ' against a non-null entry is not.
        Return (first.IsNotNull AndAlso second.IsNotNull AndAlso
            first.CreationTime = second.CreationTime AndAlso
            first.User.EquivalentTo(second.User) AndAlso
            first.Type = second.Type AndAlso
            (
                (first.FilePath.IsEmpty AndAlso second.FilePath.IsEmpty) OrElse
                (
                    first.FilePath.IsNotEmpty AndAlso
                    second.FilePath.IsNotEmpty AndAlso
                    first.FilePath.EquivalentTo(second.FilePath)
                )
            )
        ) OrElse
        (
            first.IsNull AndAlso
            second.IsNull
        )
    End Operator

    Public Shared Operator <>(first As ActivityEntry, second As ActivityEntry) As Boolean
        ' The exact negation of the = operator.
        Return Not (first = second)
    End Operator

    Public Function MergeEntry(mergeItem As ActivityEntry) As Boolean
        ' Returns False, changing nothing, for Nothing, for the entry itself and for two different
        ' non-empty paths; a path is only taken over when this entry has none.
        If mergeItem.IsNull OrElse Me Is mergeItem Then
            Return False
        End If
        Dim merged As Boolean = False

        If mergeItem.FilePath.IsNotEmpty AndAlso Me.FilePath.IsEmpty Then
            Me.FilePath = mergeItem.FilePath
            merged = True
        ElseIf mergeItem.FilePath.IsNotEmpty AndAlso Me.FilePath.IsNotEmpty Then
            If Not mergeItem.FilePath.EquivalentTo(Me.FilePath) Then
                Return False
            End If
        End If

        ' The comparison is on raw strings, so equal text in different RTF forms still reaches the
        ' containment test below.
        If mergeItem.Text <> Me.Text Then
            If Me.Text.IsEmpty Then
                Me.Text = mergeItem.Text
                merged = True
            Else
                ' Builds a RichTextBox from either RTF or plain text; text that isn't valid RTF
                ' makes the Rtf setter throw and is loaded as plain text instead.
                Dim CreateRTB = Function(txt As String) As Windows.Forms.RichTextBox
                                    Dim RTBs As New Windows.Forms.RichTextBox
                                    Try
                                        If txt.IsEmpty Then
                                            RTBs.Text = txt.IfEmpty("")
                                        Else
                                            RTBs.Rtf = txt
                                        End If
                                    Catch ex As Exception
                                        RTBs.Text = txt.IfEmpty("")
                                    End Try
                                    Return RTBs
                                End Function
                Using textBox = CreateRTB(Me.Text)
                    Using mergeTextbox = CreateRTB(mergeItem.Text)
                        ' Merges only when the other entry's plain text isn't already part of this
                        ' one: own "Call back" and other "back" leave the text as it is, while
                        ' other "Offer sent" is inserted at the box's selection, as RTF if it
                        ' parses and otherwise as the RTF the box built from it.
                        If Not textBox.Text.Contains(mergeTextbox.Text) Then
                            Try
                                textBox.SelectedRtf = mergeItem.Text
                            Catch ex As Exception
                                textBox.SelectedRtf = mergeTextbox.Rtf
                            End Try
                            ' Storing through the Text setter cleans the result again, refreshes
                            ' SimpleText and raises PropertyChanged.
                            Me.Text = textBox.Rtf
                            merged = True
                        End If
                    End Using
                End Using
            End If
        End If
        Return merged
    End Function

End Class
