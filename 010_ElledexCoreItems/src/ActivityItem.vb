Imports Elledex.Core.Items.Properties
Imports Thinktecture.DataObjectModel

''' <summary>
''' An activity (an Outlook task of the activity folders) as the forms edit it, the counterpart of
''' ContactItem: its contact, entries, index and address fields, distribution lists (VerteilerExtern
''' reads and writes VerteilerExternString, VerteilerExternObject, VerteilerContactIDs and
''' VerteilerCategories), status and dates. Nested DataObjects join the activity's edit.
''' </summary>
<Serializable()>
Public Class ActivityItem
  Inherits DataObject

  ''' <summary>
  ''' Takes no arguments and sets no creator, times or dates, so the Date properties keep their
  ''' default value until set. The field initializers below still create an empty contact, entry
  ''' list, index, address fields and conference info. XML serialization, which the XmlIgnore
  ''' attributes show is in use, needs a public parameterless constructor like this one.
  ''' </summary>
  Sub New()
  End Sub

  ''' <summary>A new activity of the user (SetCreationProperties).</summary>
  Sub New(userName As String)
    ' All of the creation values come from the one Date.Now read inside SetCreationProperties.
    SetCreationProperties(userName)
  End Sub

  ''' <summary>
  ''' When the DataObject begins editing the activity, the same edit is begun on the nested
  ''' AdrFields, Index and ConferenceInfo, so that ending the edit covers them too. ContactItem and
  ''' ActivityEntries are not in this list.
  ''' </summary>
  Private Sub ActivityItem_BeginEditItem(sender As Object, e As EventArgs) Handles MyBase.BeginEditItem
    For Each value In {AdrFields, Index, ConferenceInfo}
      ' The setters accept Nothing, so each nested object is checked before BeginEdit is called on
      ' it.
      If value IsNot Nothing Then value.BeginEdit()
    Next
  End Sub

  ''' <summary>
  ''' Mirrors the BeginEditItem handler: the same three nested objects, in the same order, with the
  ''' same Nothing check.
  ''' </summary>
  Private Sub ActivityItem_EndEditItem(sender As Object, e As EventArgs) Handles MyBase.EndEditItem
    For Each value In {AdrFields, Index, ConferenceInfo}
      If value IsNot Nothing Then value.EndEdit()
    Next
  End Sub

  Public Property ContactItem As ContactItem
    Set(value As ContactItem)
      ' Unlike the string and date setters below, there is no equality check here. Assigning the
      ' same contact again still raises both the changing and the changed notification.
      MyBase.OnPropertyChanging("ContactItem")
      _ContactItem = value
      OnPropertyChanged("ContactItem")
    End Set
    Get
      Return _ContactItem
    End Get
  End Property
  ''' <summary>
  ''' Starts as an empty ContactItem, so a new activity has a contact object before one is assigned.
  ''' The transfer import relies on this: it passes this default to IfNull to keep it when the
  ''' contact lookup finds nothing.
  ''' </summary>
  Dim _ContactItem As New ContactItem

  Public Property ActivityEntries As ActivityEntries
    Set(value As ActivityEntries)
      MyBase.OnPropertyChanging("ActivityEntries")
      ' There is no equality check, so assigning the same list again still notifies.
      _ActivityEntries = value
      OnPropertyChanged("ActivityEntries")
    End Set
    Get
      Return _ActivityEntries
    End Get
  End Property
  ''' <summary>
  ''' AddResult and AddEntryFolgeVorgangCreated call AddNew on this list without checking it, so
  ''' they need it to be set. SetHistoryText returns early when it is Nothing.
  ''' </summary>
  Dim _ActivityEntries As New ActivityEntries

  Public Property Index As IndexFields
    Set(value As IndexFields)
      MyBase.OnPropertyChanging("Index")
      _Index = value
      OnPropertyChanged("Index")
    End Set
    Get
      Return _Index
    End Get
  End Property
  ''' <summary>
  ''' SetContactNameToIndex writes into this instance by property name, and the edit handlers begin
  ''' and end edits on it.
  ''' </summary>
  Dim _Index As New IndexFields

  Public Property AdrFields As AdrFields
    Set(value As AdrFields)
      MyBase.OnPropertyChanging("AdrFields")
      _AdrFields = value
      OnPropertyChanged("AdrFields")
    End Set
    Get
      Return _AdrFields
    End Get
  End Property
  ''' <summary>
  ''' The edit handlers begin and end edits on it together with Index and ConferenceInfo.
  ''' </summary>
  Dim _AdrFields As New AdrFields

  Public Property ConferenceInfo As ConferenceInfo
    Set(value As ConferenceInfo)
      MyBase.OnPropertyChanging("ConferenceInfo")
      _ConferenceInfo = value
      OnPropertyChanged("ConferenceInfo")
    End Set
    Get
      Return _ConferenceInfo
    End Get
  End Property
  ''' <summary>
  ''' This is the third nested object that the edit handlers include.
  ''' </summary>
  Dim _ConferenceInfo As New ConferenceInfo

  ''' <summary>
  ''' Like ContactItem.UserProperties: no change notifications; the DataTable keeps its own row state.
  ''' </summary>
  Public Property UserProperties As dsUserProperties.UserPropertyDataTable
  Public Property OITaskID As String
    Set(value As String)
      ' VB string "=" treats Nothing and "" as equal. Setting "" on an activity whose OITaskID is
      ' Nothing therefore stores nothing and raises no notification, and the field stays Nothing.
      ' Every string setter below has the same check.
      If value = _OITaskID Then Exit Property
      MyBase.OnPropertyChanging("OITaskID")
      _OITaskID = value
      OnPropertyChanged("OITaskID")
    End Set
    Get
      Return _OITaskID
    End Get
  End Property
  ''' <summary>
  ''' Nothing until set. TaskID and AddEntryFolgeVorgangCreated read it through the property.
  ''' </summary>
  Dim _OITaskID As String

  Public Property EntryID As String
    Set(value As String)
      ' An EntryID that is still empty marks a new activity for SetHistoryText.
      If value = _EntryID Then Exit Property
      MyBase.OnPropertyChanging("EntryID")
      _EntryID = value
      OnPropertyChanged("EntryID")
    End Set
    Get
      Return _EntryID
    End Get
  End Property
  Dim _EntryID As String

  Public Property StoreID As String
    Set(value As String)
      If value = _StoreID Then Exit Property
      MyBase.OnPropertyChanging("StoreID")
      _StoreID = value
      OnPropertyChanged("StoreID")
    End Set
    Get
      Return _StoreID
    End Get
  End Property
  Dim _StoreID As String

  Public Property FolderPath As String
    Set(value As String)
      If value = _FolderPath Then Exit Property
      MyBase.OnPropertyChanging("FolderPath")
      _FolderPath = value
      OnPropertyChanged("FolderPath")
    End Set
    Get
      Return _FolderPath
    End Get
  End Property
  Dim _FolderPath As String

  Public Property Subject As String
    Set(value As String)
      If value = _Subject Then Exit Property
      MyBase.OnPropertyChanging("Subject")
      _Subject = value
      OnPropertyChanged("Subject")
    End Set
    Get
      Return _Subject
    End Get
  End Property
  Dim _Subject As String

  Public Property OICreator As String
    Set(value As String)
      If value = _OICreator Then Exit Property
      MyBase.OnPropertyChanging("OICreator")
      _OICreator = value
      OnPropertyChanged("OICreator")
    End Set
    Get
      Return _OICreator
    End Get
  End Property
  Dim _OICreator As String

  Public Property OIChangedBy As String
    Set(value As String)
      If value = _OIChangedBy Then Exit Property
      MyBase.OnPropertyChanging("OIChangedBy")
      _OIChangedBy = value
      OnPropertyChanged("OIChangedBy")
    End Set
    Get
      Return _OIChangedBy
    End Get
  End Property
  Dim _OIChangedBy As String

  Public Property VorgangID As String
    Set(value As String)
      If value = _VorgangID Then Exit Property
      MyBase.OnPropertyChanging("VorgangID")
      _VorgangID = value
      OnPropertyChanged("VorgangID")
    End Set
    Get
      Return _VorgangID
    End Get
  End Property
  Dim _VorgangID As String

  Public Property VorgangZustaendig As String
    Set(value As String)
      If value = _VorgangZustaendig Then Exit Property
      MyBase.OnPropertyChanging("VorgangZustaendig")
      _VorgangZustaendig = value
      OnPropertyChanged("VorgangZustaendig")
    End Set
    Get
      Return _VorgangZustaendig
    End Get
  End Property
  Dim _VorgangZustaendig As String

  Public Property VorgangZustaendigOrg As String
    Set(value As String)
      If value = _VorgangZustaendigOrg Then Exit Property
      MyBase.OnPropertyChanging("VorgangZustaendigOrg")
      _VorgangZustaendigOrg = value
      OnPropertyChanged("VorgangZustaendigOrg")
    End Set
    Get
      Return _VorgangZustaendigOrg
    End Get
  End Property
  Dim _VorgangZustaendigOrg As String

  Public Property AdrZustaendig As String
    Set(value As String)
      If value = _AdrZustaendig Then Exit Property
      MyBase.OnPropertyChanging("AdrZustaendig")
      _AdrZustaendig = value
      OnPropertyChanged("AdrZustaendig")
    End Set
    Get
      Return _AdrZustaendig
    End Get
  End Property
  Dim _AdrZustaendig As String

  Public Property AdrZustaendigOrg As String
    Set(value As String)
      If value = _AdrZustaendigOrg Then Exit Property
      MyBase.OnPropertyChanging("AdrZustaendigOrg")
      _AdrZustaendigOrg = value
      OnPropertyChanged("AdrZustaendigOrg")
    End Set
    Get
      Return _AdrZustaendigOrg
    End Get
  End Property
  Dim _AdrZustaendigOrg As String

  Public Property TicketNumber As String
    Set(value As String)
      If value = _TicketNumber Then Exit Property
      MyBase.OnPropertyChanging("TicketNumber")
      _TicketNumber = value
      OnPropertyChanged("TicketNumber")
    End Set
    Get
      Return _TicketNumber
    End Get
  End Property
  Dim _TicketNumber As String

  Public Property ForeignID As String
    Set(value As String)
      If value = _ForeignID Then Exit Property
      MyBase.OnPropertyChanging("ForeignID")
      _ForeignID = value
      OnPropertyChanged("ForeignID")
    End Set
    Get
      Return _ForeignID
    End Get
  End Property
  Dim _ForeignID As String

  Public Property ReminderID As String
    Set(value As String)
      If value = _ReminderID Then Exit Property
      MyBase.OnPropertyChanging("ReminderID")
      _ReminderID = value
      OnPropertyChanged("ReminderID")
    End Set
    Get
      Return _ReminderID
    End Get
  End Property
  Dim _ReminderID As String

  Public Property Categories As String
    Set(value As String)
      If value = _Categories Then Exit Property
      MyBase.OnPropertyChanging("Categories")
      _Categories = value
      OnPropertyChanged("Categories")
    End Set
    Get
      Return _Categories
    End Get
  End Property
  Dim _Categories As String

  Public Property DeadlineCompositor As String
    Set(value As String)
      If value = _DeadlineCompositor Then Exit Property
      MyBase.OnPropertyChanging("DeadlineCompositor")
      _DeadlineCompositor = value
      OnPropertyChanged("DeadlineCompositor")
    End Set
    Get
      Return _DeadlineCompositor
    End Get
  End Property
  Dim _DeadlineCompositor As String

  Public Property VerteilerInternString As String
    Set(value As String)
      If value = _VerteilerInternString Then Exit Property
      MyBase.OnPropertyChanging("VerteilerInternString")
      _VerteilerInternString = value
      OnPropertyChanged("VerteilerInternString")
    End Set
    Get
      Return _VerteilerInternString
    End Get
  End Property
  Dim _VerteilerInternString As String

  Public Property VerteilerCategories As String
    Set(value As String)
      If value = _VerteilerCategories Then Exit Property
      MyBase.OnPropertyChanging("VerteilerCategories")
      _VerteilerCategories = value
      OnPropertyChanged("VerteilerCategories")
    End Set
    Get
      Return _VerteilerCategories
    End Get
  End Property
  Dim _VerteilerCategories As String

  Public Property VerteilerContactIDs As String
    Set(value As String)
      If value = _VerteilerContactIDs Then Exit Property
      MyBase.OnPropertyChanging("VerteilerContactIDs")
      _VerteilerContactIDs = value
      OnPropertyChanged("VerteilerContactIDs")
    End Set
    Get
      Return _VerteilerContactIDs
    End Get
  End Property
  Dim _VerteilerContactIDs As String

  Public Property VerteilerExternObject As String
    Set(value As String)
      If value = _VerteilerExternObject Then Exit Property
      MyBase.OnPropertyChanging("VerteilerExternObject")
      _VerteilerExternObject = value
      OnPropertyChanged("VerteilerExternObject")
    End Set
    Get
      Return _VerteilerExternObject
    End Get
  End Property
  Dim _VerteilerExternObject As String

  Public Property VerteilerExternString As String
    Set(value As String)
      If value = _VerteilerExternString Then Exit Property
      MyBase.OnPropertyChanging("VerteilerExternString")
      _VerteilerExternString = value
      OnPropertyChanged("VerteilerExternString")
    End Set
    Get
      Return _VerteilerExternString
    End Get
  End Property
  Dim _VerteilerExternString As String

  Public Property Status As MasterData.Status
    Set(value As MasterData.Status)
      ' Status is compared by reference (Is), not by value. A different Status instance with equal
      ' contents still counts as a change and notifies.
      If value Is _Status Then Exit Property
      MyBase.OnPropertyChanging("Status")
      _Status = value
      OnPropertyChanged("Status")
    End Set
    Get
      Return _Status
    End Get
  End Property
  Dim _Status As MasterData.Status

  Public Property Importance As Integer
    Set(value As Integer)
      ' No range is enforced here. The only value the shown code writes itself is 100, in
      ' AddResult.
      If value = _Importance Then Exit Property
      MyBase.OnPropertyChanging("Importance")
      _Importance = value
      OnPropertyChanged("Importance")
    End Set
    Get
      Return _Importance
    End Get
  End Property
  Dim _Importance As Integer

  Public Property PercentComplete As Integer
    Set(value As Integer)
      ' Any integer is accepted; AddResult writes 100 when the result is Finished.
      If value = _PercentComplete Then Exit Property
      MyBase.OnPropertyChanging("PercentComplete")
      _PercentComplete = value
      OnPropertyChanged("PercentComplete")
    End Set
    Get
      Return _PercentComplete
    End Get
  End Property
  Dim _PercentComplete As Integer

  Public Property Complete As Boolean
    Set(value As Boolean)
      ' AddResult sets this to True only for a Finished result; nothing shown sets it back.
      If value = _Complete Then Exit Property
      MyBase.OnPropertyChanging("Complete")
      _Complete = value
      OnPropertyChanged("Complete")
    End Set
    Get
      Return _Complete
    End Get
  End Property
  Dim _Complete As Boolean

  Public Property OIReminder As Boolean
    Set(value As Boolean)
      ' ValidateReminder sets this to False. A second call then finds it already False and raises
      ' no further notification.
      If value = _OIReminder Then Exit Property
      MyBase.OnPropertyChanging("OIReminder")
      _OIReminder = value
      OnPropertyChanged("OIReminder")
    End Set
    Get
      Return _OIReminder
    End Get
  End Property
  Dim _OIReminder As Boolean

  Public Property OIReminderDateTime As Date?
    Set(value As Date?)
      ' Nullable.Equals treats two Nothing values as equal, and Nothing against any date as
      ' different. Two dates compare by value, so only a real change notifies.
      If Nullable.Equals(value, _OIReminderDateTime) Then Exit Property
      MyBase.OnPropertyChanging("OIReminderDateTime")
      _OIReminderDateTime = value
      OnPropertyChanged("OIReminderDateTime")
    End Set
    Get
      Return _OIReminderDateTime
    End Get
  End Property
  Dim _OIReminderDateTime As Date?

  Public Property StartDate As Date
    Set(value As Date)
      ' Date equality compares ticks only and ignores Kind. A value with the same ticks but a
      ' different Kind is therefore not stored.
      If value = _StartDate Then Exit Property
      MyBase.OnPropertyChanging("StartDate")
      _StartDate = value
      OnPropertyChanged("StartDate")
    End Set
    Get
      Return _StartDate
    End Get
  End Property
  ''' <summary>
  ''' Stays at Date's default (year 1) for an activity made with the parameterless constructor until
  ''' SetCreationProperties or the caller sets it.
  ''' </summary>
  Dim _StartDate As Date

  Public Property DueDate As Date
    Set(value As Date)
      If value = _DueDate Then Exit Property
      MyBase.OnPropertyChanging("DueDate")
      _DueDate = value
      OnPropertyChanged("DueDate")
    End Set
    Get
      Return _DueDate
    End Get
  End Property
  Dim _DueDate As Date

  Public Property DateCompleted As Date
    Set(value As Date)
      ' AddResult writes Date.Now here when it completes the activity.
      If value = _DateCompleted Then Exit Property
      MyBase.OnPropertyChanging("DateCompleted")
      _DateCompleted = value
      OnPropertyChanged("DateCompleted")
    End Set
    Get
      Return _DateCompleted
    End Get
  End Property
  Dim _DateCompleted As Date

  Public Property OICreationTime As Date
    Set(value As Date)
      ' SetCreationProperties sets this and copies the same value into the change, start and due
      ' dates.
      If value = _OICreationTime Then Exit Property
      MyBase.OnPropertyChanging("OICreationTime")
      _OICreationTime = value
      OnPropertyChanged("OICreationTime")
    End Set
    Get
      Return _OICreationTime
    End Get
  End Property
  Dim _OICreationTime As Date

  Public Property OIChangedTime As Date
    Set(value As Date)
      ' Both SetCreationProperties and SetLastDateProperties write this.
      If value = _OIChangedTime Then Exit Property
      MyBase.OnPropertyChanging("OIChangedTime")
      _OIChangedTime = value
      OnPropertyChanged("OIChangedTime")
    End Set
    Get
      Return _OIChangedTime
    End Get
  End Property
  Dim _OIChangedTime As Date

  Public Property LastModificationTime As Date
    Set(value As Date)
      If value = _LastModificationTime Then Exit Property
      MyBase.OnPropertyChanging("LastModificationTime")
      _LastModificationTime = value
      OnPropertyChanged("LastModificationTime")
    End Set
    Get
      Return _LastModificationTime
    End Get
  End Property
  Dim _LastModificationTime As Date

  Public Property Deadline As Date?
    Set(value As Date?)
      ' Uses the same Nothing-aware comparison as OIReminderDateTime.
      If Nullable.Equals(value, _Deadline) Then Exit Property
      MyBase.OnPropertyChanging("Deadline")
      _Deadline = value
      OnPropertyChanged("Deadline")
    End Set
    Get
      Return _Deadline
    End Get
  End Property
  Dim _Deadline As Date?

  Public Property ResourcesPlanned As Boolean
    Set(value As Boolean)
      If value = _ResourcesPlanned Then Exit Property
      MyBase.OnPropertyChanging("ResourcesPlanned")
      _ResourcesPlanned = value
      OnPropertyChanged("ResourcesPlanned")
    End Set
    Get
      Return _ResourcesPlanned
    End Get
  End Property
  Dim _ResourcesPlanned As Boolean

  ''' <summary>The size of the activity's Outlook item in bytes, as 009 reads it.</summary>
  Property Size As Integer

  ''' <summary>The task ID (OITaskID) by which 009 finds the activity's open form.</summary>
  Public ReadOnly Property TaskID As String
    Get
      ' A second name for OITaskID that cannot be set here. It is Nothing while OITaskID is
      ' Nothing.
      Return OITaskID
    End Get
  End Property

  ''' <summary>Set by 009 once the activity is written to Outlook (as ContactItem.HasSaved).</summary>
  Property HasSaved As Boolean
  ''' <summary>Set by 009 while it completes the activity.</summary>
  Property HasCompleted As Boolean
  ''' <summary>Nothing until 009 has asked the activity's Outlook item.</summary>
  Property IsReminderSupported As Boolean?

  ''' <summary>The window of the activity's form, which 009 brings to the front after a document is made (IntPtr.Zero: none).</summary>
  <Xml.Serialization.XmlIgnore> Property Handle As IntPtr

  ''' <summary>The activity's contact, under the name 009's document filing uses.</summary>
  <Xml.Serialization.XmlIgnore> Public Property ActivityContact As ContactItem
    Get
      ' Reads through the ContactItem property, so both names always show the same contact.
      Return ContactItem
    End Get
    Set(value As ContactItem)
      ' Goes through the ContactItem setter, so the change notifications for "ContactItem" are
      ' raised.
      ContactItem = value
    End Set
  End Property

  ''' <summary>The activity's index fields (its properties), under the name 009's document filing uses.</summary>
  <Xml.Serialization.XmlIgnore> Public Property ActivityProperty As IndexFields
    Get
      ' Reads through the Index property.
      Return Index
    End Get
    Set(value As IndexFields)
      ' Goes through the Index setter, so the notifications for "Index" are raised.
      Index = value
    End Set
  End Property

  ''' <summary>Where a backup of the activity's tasks lies, handed on with its documents.</summary>
  Property TasksBackup As String
  ''' <summary>The archive file the activity was filed into, handed on with its documents.</summary>
  Property ArchiveFilePath As String

  ''' <summary>The entry that gave the activity its result (AddResult); Nothing while it has none.</summary>
  <Xml.Serialization.XmlIgnore> Public ReadOnly Property Result As ActivityEntry
    Get
      ' Only AddResult sets this. It is XmlIgnore'd, so an activity loaded from XML has Nothing
      ' here until AddResult runs again.
      Return _Result
    End Get
  End Property
  Dim _Result As ActivityEntry

  ''' <summary>
  ''' Gives the activity its result: an entry of the type with the description; a finished result
  ''' completes the activity (100 percent, completed now).
  ''' </summary>
  Public Function AddResult(entryType As ActivityEntry.ActivityEntryType, state As Global.Elledex.Core.Enumerations.ElledexEnums.ActivityState, Optional Description As String = "") As Task
    ' The result is always a new entry from ActivityEntries.AddNew; an earlier result entry stays
    ' in the list, and only the reference in _Result moves on.
    Dim entry = ActivityEntries.AddNew()
    entry.Type = entryType
    entry.Text = Description
    _Result = entry
    ' Only the Finished state completes the activity. Any other state leaves Complete,
    ' PercentComplete and DateCompleted as they were, so it does not reopen an activity that is
    ' already completed.
    If state = Global.Elledex.Core.Enumerations.ElledexEnums.ActivityState.Finished Then
      Complete = True
      PercentComplete = 100
      DateCompleted = Date.Now
    End If
    ' All of the work is done synchronously before this line, so awaiting the returned task
    ' finishes at once.
    Return Task.CompletedTask
  End Function

  ''' <summary>
  ''' True when the reminder is on and has a plausible time (year 2000 to 3000); otherwise the reminder
  ''' is switched off and False comes back.
  ''' </summary>
  Public Function ValidateReminder() As Boolean
    ' All three conditions must hold. For example, a reminder that is on but has no time, or a
    ' time in year 1999, fails the check and is switched off; a reminder that is on with a time in
    ' year 2025 passes and nothing changes.
    If OIReminder AndAlso OIReminderDateTime.HasValue AndAlso OIReminderDateTime.Value.Year.IsBetween(2000, 3000) Then Return True
    ' This also runs when the reminder was already off. The setter's equality check then makes it
    ' a no-op that raises no notification.
    OIReminder = False
    Return False
  End Function

  ''' <summary>
  ''' The e-mail addresses of the external distribution list ("; "-separated, each once): the first
  ''' address of every recipient, or with sendMailEmail1 only Email1Address.
  ''' </summary>
  Public Function GetVerteilerEmailAddresses(sendMailEmail1 As Boolean) As String
    ' Loads the recipients fresh on every call; the Verteiler property is neither read nor filled
    ' here.
    Dim recipients = New VerteilerExtern(Me).Load()
    ' For example, a recipient with an empty Email1 and an Email2 "b@x" gives "b@x", but with
    ' sendMailEmail1 it gives an empty value that the Where drops. "A@x" and "a@x" count as one
    ' address under the case-insensitive Distinct.
    Return recipients.Select(Function(x) If(sendMailEmail1, x.Email1Address, x.Email1Address.IfEmpty(x.Email2Address.IfEmpty(x.Email3Address)))).
                      Where(Function(x) x.IsNotEmptyOrWhiteSpace).
                      Distinct(StringComparer.OrdinalIgnoreCase).
                      ConcatWith("; ")
  End Function

  ''' <summary>
  ''' Records the changed fields (as ContactItem lists them, "   Name: old -&gt; new") as a history entry of
  ''' the user; a new activity (no EntryID yet) and an unchanged one get none.
  ''' </summary>
  Public Sub SetHistoryText(userName As String)
    ' Returns early when there is no entry list, so nothing is written anywhere.
    If EntryID.IsEmpty OrElse ActivityEntries Is Nothing Then Return
    ' The list of changed fields is built by ContactItem.CreateHistoryText from this activity, not
    ' by this class.
    ActivityEntries.AddNewHistory(userName, ContactItem.CreateHistoryText(Me))
  End Sub

  ''' <summary>A new activity: the user is its creator and last editor, now its creation and change time, its start and due date (as the mail merge dates the activities it makes).</summary>
  Public Sub SetCreationProperties(userName As String)
    OICreator = userName
    OIChangedBy = userName
    ' Date.Now is read once, and the lines below copy that value. Creation, change, start and due
    ' date are therefore exactly equal, which separate Date.Now calls would not guarantee.
    OICreationTime = Date.Now
    OIChangedTime = OICreationTime
    StartDate = OICreationTime
    DueDate = OICreationTime
  End Sub

  ''' <summary>Before a save: now is the activity's change time.</summary>
  Public Sub SetLastDateProperties()
    ' Only the time changes; OIChangedBy is left as it is.
    OIChangedTime = Date.Now
  End Sub

  ''' <summary>
  ''' Writes the contact's name (ContactItem.GetContactNameIndexValue) into the index field that
  ''' indexIsFirma names (Index1 … Index6); none when indexIsFirma is 0 or less.
  ''' </summary>
  Public Sub SetContactNameToIndex(indexIsFirma As Integer, indexIs As Integer)
    ' The guard also covers a missing contact or index object, so the call never fails on Nothing.
    If indexIsFirma <= 0 OrElse ContactItem Is Nothing OrElse Index Is Nothing Then Return
    ' The property is set by late binding on the name built here: for example, indexIsFirma 3 sets
    ' Index3. A number that has no matching IndexN property makes CallByName throw at run time.
    CallByName(Index, "Index" & indexIsFirma, CallType.Set, ContactItem.GetContactNameIndexValue(indexIsFirma, indexIs))
  End Sub

  ''' <summary>Notes in this activity's entries that the follow-up activity was made from it (its OITaskID).</summary>
  Public Function AddEntryFolgeVorgangCreated(followUp As ActivityItem, userName As String) As ActivityEntry
    ' The note is added to this activity's list through AddNew and is also returned, so the caller
    ' can set more on it.
    Dim entry = ActivityEntries.AddNew()
    entry.Type = Items.ActivityEntry.ActivityEntryType.Notiz
    entry.User = userName
    ' The follow-up's OITaskID is read at the time of the call, so it must be set first; otherwise
    ' ElledexID stays Nothing.
    entry.ElledexID = followUp.OITaskID
    ' For example, a follow-up with OITaskID "123" gives the text "Folgevorgang 123 wurde
    ' erstellt".
    entry.Text = "Folgevorgang {0} wurde erstellt".FormatWith(followUp.OITaskID)
    Return entry
  End Function

  Public Function GetUserpropertyValueByName(valName As String) As Object
    ' Nothing when the activity has no user-property table.
    If UserProperties Is Nothing Then Return Nothing
    ' Single quotes in the name are doubled for the filter expression, so "O'Brien" becomes
    ' 'O''Brien'. In a DataTable LIKE filter, * and % still act as wildcards; a name that contains
    ' them can match several rows, and FirstOrDefault takes the first one.
    Dim row As dsUserProperties.UserPropertyRow = UserProperties.Select("Name LIKE '{0}'".FormatWith(valName?.Replace("'", "''"))).FirstOrDefault
    ' Nothing when no row matches; otherwise the row's Value as stored.
    Return row?.Value
  End Function
End Class
