' Saves an activity record through XPO and, after each save, writes summary dates back onto the
' linked contacts with raw SQL. OnSaved chooses one of three update paths by reading shared flags,
' and those flags apply to the whole process. SetLastDates recomputes all four last-date columns
' of one contact. SetLastDatesMailMerge moves dates forward on every contact linked through the
' mail-merge intermediate table, and SetContactLastContactTime maintains only LastContactTime,
' either per company name or per contact. Each path also increments OptimisticLockField on the
' rows it wrote, and the remaining members are persistent properties plus criteria aliases that
' group activities by VorgangID.
Imports DevExpress.Xpo, System.ComponentModel.DataAnnotations, Thinktecture, Thinktecture.DataObjectModel, DevExpress.Xpo.DB
Imports System.Linq.Expressions, PGK.Extensions
Imports System.Linq, FluentDateTime
''' <summary>
''' Optimistic locking is disabled for this class, so XPO does not check a lock field when an
''' activity itself is saved.
''' </summary>
<OptimisticLocking(False)>
Public Class XPOActivity : Inherits XPOBaseItem
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(session As Session)
        MyBase.New(session)
    End Sub
    Public Overrides Sub AfterConstruction()
        MyBase.AfterConstruction()
    End Sub
    ''' <summary>
    ''' Runs after XPO has written this activity, and the flags are tested in a fixed priority.
    ''' While SetLastDatesOnSaving is True, SetContactLastContactTime is never reached, even if its
    ''' own flag is True. With the default values (SetLastDatesOnSaving False,
    ''' SetContactLastContactTimeOnSaving True), only SetContactLastContactTime runs.
    ''' </summary>
    Protected Overrides Sub OnSaved()
        MyBase.OnSaved()
        If SetLastDatesOnSaving Then
            If MailMergeType Is Nothing OrElse MailMergeType = 0 Then
                SetLastDates()
            ElseIf SetLastDatesMailMergeOnSaving Then
                SetLastDatesMailMerge()
            End If
        ElseIf SetContactLastContactTimeOnSaving Then
            SetContactLastContactTime()
        End If

    End Sub
    ''' <summary>
    ''' These shared flags hold one value for the whole process, not one per activity. Toggling them
    ''' changes what every later save in every session does. Both default to False.
    ''' </summary>
    Public Shared SetLastDatesOnSaving As Boolean
    Public Shared SetLastDatesMailMergeOnSaving As Boolean

    ''' <summary>
    ''' True by default, so unless a caller changes it, each save maintains only LastContactTime.
    ''' </summary>
    Public Shared SetContactLastContactTimeOnSaving As Boolean = True
    ''' <summary>
    ''' Chooses between the SQL Server UPDATE ... FROM join and a correlated EXISTS form. It also
    ''' gates the company-wide update and the mail-merge branch of GetLastDates. Nothing in this
    ''' class reads it from the session or changes it.
    ''' </summary>
    Public Shared IsSQLServerStore As Boolean = True

    ''' <summary>
    ''' Toggles the flag above, and like the flag this affects every instance.
    ''' </summary>
    Public Shared Sub EnableSetContactLastContactTimeOnSaving()
        SetContactLastContactTimeOnSaving = True
    End Sub

    Public Shared Sub DisableSetContactLastContactTimeOnSaving()
        SetContactLastContactTimeOnSaving = False
    End Sub

    ''' <summary>
    ''' Sets XPOContact.LastContactTime to the newest activity change time, first for the current
    ''' company or contact. If this save moved the activity away from a previous company or contact,
    ''' that one is recomputed next. The previous side is recomputed only from the stored rows,
    ''' which no longer carry the old key. Its value can therefore fall back to an older activity's
    ''' time or to null.
    ''' </summary>
    Public Sub SetContactLastContactTime()
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Try
            ' When OIChangedTime has not changed since loading, nothing is recomputed, so edits to
            ' other fields leave contacts untouched.
            If oldOIChangedTime = OIChangedTime Then Exit Sub
            ' The company-wide update runs only for SQL Server stores; on other stores only the
            ' single contact found by OIContactID is updated.
            If IsSQLServerStore And CompanyName.IsNotEmpty Then
                ' Max over a Date? array skips nulls, so if no stored time exists the result is
                ' OIChangedTime. Including OIChangedTime keeps the value at least this activity's
                ' time even if the query does not see the saved row. A return of 0 means no
                ' contact has this company name, so the single linked contact is updated instead.
                If UpdateCompanyNameLastContactTime(CompanyName, {GetLastContactTimeByCompanyName(CompanyName), OIChangedTime}.Max) = 0 Then
                    UpdateContactLastContactTime(GetContactOid, {GetLastContactTime(OIContactID), OIChangedTime}.Max)
                End If
            ElseIf OIContactID.IsNotEmpty Then
                UpdateContactLastContactTime(GetContactOid, {GetLastContactTime(OIContactID), OIChangedTime}.Max)
            End If
            ' When an activity moves from company A to company B, A's contacts still hold this
            ' activity's time, and this branch recomputes A from the activities that still name
            ' it. Because of the ElseIf, a change of contact ID is handled only when the company
            ' name did not change.
            If oldCompanyName.IsNotEmpty AndAlso oldCompanyName <> CompanyName Then
                ' If no contact has the old company name, the update falls back to the previous
                ' contact ID, mirroring the current-side logic above.
                If UpdateCompanyNameLastContactTime(oldCompanyName, GetLastContactTimeByCompanyName(oldCompanyName)) = 0 Then
                    UpdateContactLastContactTime(GetOldContactOid, GetLastContactTime(oldOIContactID))
                End If
            ElseIf oldOIContactID.IsNotEmpty AndAlso OIContactID <> oldOIContactID Then
                UpdateContactLastContactTime(GetOldContactOid, GetLastContactTime(oldOIContactID))
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Sets LastContactTime on every contact whose base row has the given company name and returns
    ''' how many contact rows changed. A null lastContactTime clears the column. The lock-field
    ''' increment runs whatever that count is and affects every XPOBaseItem row with that name.
    ''' </summary>
    Private Function UpdateCompanyNameLastContactTime(companyName As String, lastContactTime As Date?) As Integer
        Dim i As Integer
        If IsSQLServerStore Then
            i = Session.ExecuteNonQuery("UPDATE [XPOContact] SET [LastContactTime] = @LastContactTime FROM [XPOContact] INNER JOIN [XPOBaseItem] ON [XPOContact].OID = [XPOBaseItem].OID WHERE ([XPOBaseItem].CompanyName = @CompanyName)", {"@LastContactTime", "@CompanyName"}, {lastContactTime, companyName})
        Else
            ' Has the same effect as the joined update, written as a correlated EXISTS subquery
            ' instead of UPDATE ... FROM.
            i = Session.ExecuteNonQuery("UPDATE [XPOContact] SET [LastContactTime] = @LastContactTime WHERE EXISTS	(SELECT [XPOBaseItem].OID, [XPOBaseItem].CompanyName FROM [XPOBaseItem] WHERE [XPOContact].OID = [XPOBaseItem].OID AND [XPOBaseItem].CompanyName = @CompanyName)", {"@LastContactTime", "@CompanyName"}, {lastContactTime, companyName})
        End If
        Session.ExecuteNonQuery("UPDATE [XPOBaseItem] SET [OptimisticLockField] = [OptimisticLockField] + 1 WHERE CompanyName = @CompanyName", {"@CompanyName"}, {companyName})
        Return i
    End Function
    ''' <summary>
    ''' Writes one contact by primary key. The Integer Oid is formatted into the SQL text, while the
    ''' date is passed as a parameter so a null value reaches the column as-is.
    ''' </summary>
    Private Sub UpdateContactLastContactTime(contactOid As Integer, lastContactTime As Date?)
        Session.ExecuteNonQuery(String.Format("UPDATE [XPOContact] SET [LastContactTime] = @LastContactTime WHERE [Oid] = {0}", contactOid), {"@LastContactTime"}, {lastContactTime})
        Session.ExecuteNonQuery(String.Format("UPDATE [XPOBaseItem] SET [OptimisticLockField] = [OptimisticLockField] + 1 WHERE [Oid] = {0}", contactOid))
    End Sub
    ''' <summary>
    ''' Finds the contact through the session's LINQ provider by matching OIContactID. Returns
    ''' Nothing when this activity has no contact ID or no contact matches.
    ''' </summary>
    Public Function GetContact() As XPOContact
        If OIContactID.IsNotEmpty Then
            Return Session.Query(Of XPOContact)().FirstOrDefault(Function(x) x.OIContactID = OIContactID)
        End If
        Return Nothing
    End Function


    ''' <summary>
    ''' Returns the newest _OIChangedTime among stored rows of exactly this object's XPO type for
    ''' the given contact. Returns Nothing when no result set or row comes back. Filtering on
    ''' GetObjectType.Oid keeps rows of other types that share XPOBaseItem, such as contacts, out of
    ''' the maximum.
    ''' </summary>
    Public Function GetLastContactTime(oiContactID As String) As Date?
        Return DirectCast(Session.ExecuteQuery(String.Format("Select max([_OIChangedTime]) from XPOBaseItem where [OIContactID] = @oiContactID and ObjectType = {0}", GetObjectType.Oid), {"@oiContactID"}, {oiContactID}).
                            ResultSet.FirstOrDefault?.Rows.FirstOrDefault?.Values.FirstOrDefault(), Date?)
    End Function
    ''' <summary>
    ''' Runs the same query keyed on CompanyName, but an empty name returns Nothing without a
    ''' database round trip.
    ''' </summary>
    Public Function GetLastContactTimeByCompanyName(companyName As String) As Date?
        If companyName.IsEmpty Then Return Nothing
        Return DirectCast(Session.ExecuteQuery(String.Format("Select max([_OIChangedTime]) from XPOBaseItem where CompanyName = @p1 and ObjectType = {0}", GetObjectType.Oid), {"@p1"}, {companyName}).ResultSet.
            FirstOrDefault?.Rows.FirstOrDefault?.Values.FirstOrDefault(), Date?)
    End Function
    ''' <summary>
    ''' Instance entry point used by OnSaved. It skips unchanged times and activities without a
    ''' contact ID, then passes the contact's Oid from GetContactOid to the shared overload.
    ''' Exceptions are caught and dropped, so a failure leaves the contact's dates as they were and
    ''' does not escape OnSaved.
    ''' </summary>
    Public Sub SetLastDates()
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Try
            If oldOIChangedTime = OIChangedTime Then Exit Sub
            If OIContactID.IsNotEmpty Then SetLastDates(Session, OIContactID, GetContactOid)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites all four summary columns of one contact in a single statement. The values replace
    ''' the old ones rather than being compared with them, so a new result can move a date backwards
    ''' or to null.
    ''' </summary>
    Public Shared Sub SetLastDates(session As Session, oiContactID As String, contactOid As Integer)
        ' @p0 to @p3 map in order to LastContactTime, LastDateAppointment, LastDateDocument and
        ' LastDatePhoneCall. The array from GetLastDates is bound by position, so if its order
        ' changed, a phone-call date could land in LastDateDocument.
        Dim params As String() = {"@p0", "@p1", "@p2", "@p3"}
        Dim lastDates As Object() = GetLastDates(session, oiContactID, contactOid)
        Dim sql As String = String.Format("UPDATE [XPOContact] SET [{0}] = {1}, [{2}] = {3}, [{4}] = {5}, [{6}] = {7} WHERE [Oid] = {8}",
                                    "LastContactTime", params(0), "LastDateAppointment", params(1),
                                    "LastDateDocument", params(2), "LastDatePhoneCall", params(3),
                                    contactOid)
        session.ExecuteNonQuery(sql, params, lastDates)
        session.ExecuteNonQuery(String.Format("UPDATE [XPOBaseItem] SET [OptimisticLockField] = [OptimisticLockField] + 1 WHERE [Oid] = {0}", contactOid))
    End Sub

    ''' <summary>
    ''' Returns the four maxima in SetLastDates' order. An empty contact ID yields four Nothing
    ''' entries, which SetLastDates then writes as nulls.
    ''' </summary>
    Public Shared Function GetLastDates(session As Session, oiContactID As String, contactOid As Integer) As Object()
        If oiContactID.IsEmpty Then Return New Object(3) {}
        ' Restricts the rows to activities whose base row names the contact; both query forms
        ' below use this clause.
        Dim fromOwnActivities As String = " FROM XPOActivity INNER JOIN XPOBaseItem ON XPOActivity.OID = XPOBaseItem.OID WHERE [XPOBaseItem].[OIContactID] = @oiContactID"
        ' On SQL Server with mail-merge tracking, mail-merge activities that list this contact
        ' also count toward the contact time and the document date. Appointments and phone calls
        ' still come only from the contact's own activities.
        If IsSQLServerStore AndAlso SetLastDatesMailMergeOnSaving Then
            Dim selectSql As String = String.Format("Select max([_OIChangedTime]), max([{0}]) ", "LastDateDocument")
            ' The RIGHT OUTER JOIN keeps activities that have no mail-merge link, so own
            ' activities still match through the OIContactID test. An activity linked to several
            ' contacts appears once per link, which does not change a maximum.
            selectSql &= "FROM MailMergeContactsActivities RIGHT OUTER JOIN XPOActivity ON MailMergeContactsActivities.MailMergeActivities = XPOActivity.OID INNER JOIN XPOBaseItem ON XPOActivity.OID = XPOBaseItem.OID "
            selectSql &= String.Format("WHERE [XPOBaseItem].[OIContactID] = @oiContactID OR MailMergeContactsActivities.MailMergeContacts = {0}", contactOid)
            Dim lastContactAndDocument As Object() = session.ExecuteQuery(selectSql, {"@oiContactID"}, {oiContactID}).ResultSet.FirstOrDefault?.Rows.FirstOrDefault?.Values
            selectSql = String.Format("Select max([{0}]), max([{1}]) ", "LastDateAppointment", "LastDatePhoneCall") & fromOwnActivities
            Dim lastAppointmentAndPhoneCall As Object() = session.ExecuteQuery(selectSql, {"@oiContactID"}, {oiContactID}).ResultSet.FirstOrDefault?.Rows.FirstOrDefault?.Values
            ' The two result rows are interleaved back into SetLastDates' order.
            ' lastContactAndDocument supplies contact time and document,
            ' lastAppointmentAndPhoneCall supplies appointment and phone call.
            Return New Object() {lastContactAndDocument(0), lastAppointmentAndPhoneCall(0), lastContactAndDocument(1), lastAppointmentAndPhoneCall(1)}
        End If
        ' Without mail-merge tracking, a single query returns all four maxima already in
        ' SetLastDates' order: change time, appointment, document, phone call.
        Dim strSql As String = String.Format("Select max([_OIChangedTime]), max([{0}]), max([{1}]), max([{2}]) ", "LastDateAppointment", "LastDateDocument", "LastDatePhoneCall") & fromOwnActivities
        Dim objects As Object() = session.ExecuteQuery(strSql, {"@oiContactID"}, {oiContactID}).ResultSet.FirstOrDefault?.Rows.FirstOrDefault?.Values
        Return objects
    End Function

    ''' <summary>
    ''' Moves dates forward, never backward, on every contact linked to this activity through
    ''' MailMergeContactsActivities. A contact's column is set only when it is null or earlier than
    ''' the new value. For example, a contact whose LastContactTime is later than this activity's
    ''' OIChangedTime keeps its value.
    ''' </summary>
    Private Sub SetLastDatesMailMerge()
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Dim parameters As String() = {"@p0"}
        Try
            Dim tmpSql As String
            Dim sql As String

            ' Builds the shared WHERE fragment. The EXISTS subquery is left open with a trailing
            ' AND, so each statement appends its own column test and closes both that test and the
            ' subquery with "))".
            tmpSql = String.Format(" WHERE EXISTS (Select MailMergeContactsActivities.MailMergeActivities, MailMergeContactsActivities.MailMergeContacts FROM MailMergeContactsActivities WHERE MailMergeActivities = {0} AND [XPOContact].Oid = MailMergeContacts AND ", Oid)

            ' The appended test refers to the outer XPOContact row, so the null-or-earlier
            ' comparison is evaluated per contact inside the correlated subquery.
            sql = String.Format("UPDATE [XPOContact] SET [{0}] = {1}", "LastContactTime", parameters(0)) & tmpSql &
                  String.Format("([{0}] IS NULL OR [{1}] < {2}))", "LastContactTime", "LastContactTime", parameters(0))
            Session.ExecuteNonQuery(sql, parameters, {OIChangedTime})

            ' An unset LastDateDocument is the default Date, whose Year is 1, so it fails this
            ' test and is never written to a contact.
            If LastDateDocument.Year > 2000 Then
                sql = String.Format("UPDATE [XPOContact] SET [{0}] = {1}", "LastDateDocument", parameters(0)) & tmpSql &
                  String.Format("([{0}] IS NULL OR [{1}] < {2}))", "LastDateDocument", "LastDateDocument", parameters(0))
                Session.ExecuteNonQuery(sql, parameters, {LastDateDocument})
            End If

            ' Increments the lock field on every contact linked to this activity, whether or not
            ' either update changed that contact.
            Session.ExecuteNonQuery(String.Format("UPDATE [XPOBaseItem] SET XPOBaseItem.OptimisticLockField = XPOBaseItem.OptimisticLockField + 1 Where Exists (Select MailMergeContactsActivities.MailMergeActivities, MailMergeContactsActivities.MailMergeContacts FROM MailMergeContactsActivities WHERE MailMergeActivities = {0} AND MailMergeContacts = XPOBaseItem.Oid)", Oid))
        Catch ex As Exception
        Finally
            parameters.ClearAll
            parameters = Nothing
        End Try
    End Sub

    Private _oITaskID As String
    <DisplayName("OITaskID"), Size(15), Indexed> Public Property OITaskID As String
        Get
            Return _oITaskID
        End Get
        Set(value As String)
            SetPropertyValue("OITaskID", _oITaskID, value)
        End Set
    End Property
    Private _vorgangID As String
    <DisplayName("FolgevorgangID"), Size(300), Indexed> Public Property VorgangID As String
        Get
            Return _vorgangID
        End Get
        Set(value As String)
            SetPropertyValue("VorgangID", _vorgangID, value)
        End Set
    End Property
    Private _eventID As String
    <Size(255)> Public Property EventID As String
        Get
            Return _eventID
        End Get
        Set(value As String)
            SetPropertyValue("EventID", _eventID, value)
        End Set
    End Property
    Private _eventOid As Integer?
    Public Property EventOid As Integer?
        Get
            Return _eventOid
        End Get
        Set(value As Integer?)
            SetPropertyValue("EventOid", _eventOid, value)
        End Set
    End Property
    Private _ticketNumber As String
    <DisplayName("Ticket"), Size(100)> Public Property TicketNumber As String
        Get
            Return _ticketNumber
        End Get
        Set(value As String)
            SetPropertyValue("TicketNumber", _ticketNumber, value)
        End Set
    End Property
    ''' <summary>
    ''' True only for the activity with the earliest OICreationTime among all XPOActivity rows that
    ''' share its VorgangID. Inside the collection filter, ^ refers to this activity. Rows that tie
    ''' on the earliest creation time are all reported as master, and an empty VorgangID gives
    ''' False.
    ''' </summary>
    <Display(Name:="Hauptvorgang")> <PersistentAlias("Iif(IsNullOrEmpty([VorgangID]), False, [<XPOActivity>][^.VorgangID = [VorgangID]].Min([OICreationTime]) = [OICreationTime])")> Public ReadOnly Property IsMasterTask As Boolean
        Get
            Return EvaluateAlias("IsMasterTask")
        End Get
    End Property
    Private _isMasterTask As Boolean

    Private _dueDate As Date
    <DisplayName("Fällig")> Public Property DueDate As Date
        Get
            Return _dueDate
        End Get
        Set(value As Date)
            SetPropertyValue("DueDate", _dueDate, value)
        End Set
    End Property
    Private _startDate As Date
    <DisplayName("Start")> Public Property StartDate As Date
        Get
            Return _startDate
        End Get
        Set(value As Date)
            SetPropertyValue("StartDate", _startDate, value)
        End Set
    End Property
    Private _ReminderTime As Date
    <DisplayName("Erinnerungszeit"), Display(Name:="Erinnerungszeit"), DisplayFormat(DataFormatString:="dd.MM.yyyy HH:mm")> Public Property ReminderTime As Date
        Get
            Return _ReminderTime
        End Get
        Set(value As Date)
            SetPropertyValue("ReminderTime", _ReminderTime, value)
        End Set
    End Property

    Private _dateCompleted As Date?
    <DisplayName("Erledigt am")> Public Property DateCompleted As Date?
        Get
            Return _dateCompleted
        End Get
        Set(value As Date?)
            SetPropertyValue("DateCompleted", _dateCompleted, value)
        End Set
    End Property
    Private _lastDateAppointment As Date
    <DisplayName("Letzter Termineintag"), DisplayFormat(DataFormatString:="dd.MM.yyyy HH:mm")> Public Property LastDateAppointment As Date
        Get
            Return _lastDateAppointment
        End Get
        Set(value As Date)
            SetPropertyValue("LastDateAppointment", _lastDateAppointment, value)
        End Set
    End Property
    Private _lastDateDocument As Date
    <DisplayName("Letztes Dokument / E-Mail"), DisplayFormat(DataFormatString:="dd.MM.yyyy HH:mm")> Public Property LastDateDocument As Date
        Get
            Return _lastDateDocument
        End Get
        Set(value As Date)
            SetPropertyValue("LastDateDocument", _lastDateDocument, value)
        End Set
    End Property
    Private _lastDatePhoneCall As Date
    <DisplayName("Letzter Anruf"), DisplayFormat(DataFormatString:="dd.MM.yyyy HH:mm")> Public Property LastDatePhoneCall As Date
        Get
            Return _lastDatePhoneCall
        End Get
        Set(value As Date)
            SetPropertyValue("LastDatePhoneCall", _lastDatePhoneCall, value)
        End Set
    End Property

    Public Property Deadline As Date?
        Get
            Return _deadline
        End Get
        Set(value As Date?)
            SetPropertyValue("Deadline", _deadline, value)
        End Set
    End Property
    <DisplayName("Deadline Aufnehmer")> Public Property DeadlineCompositor As String
        Get
            Return _deadlineCompositor
        End Get
        Set(value As String)
            SetPropertyValue("DeadlineCompositor", _deadlineCompositor, value)
        End Set
    End Property
    ''' <summary>
    ''' The format shows days, hours and minutes, so 1 day, 2 hours and 5 minutes displays as
    ''' 1.02:05.
    ''' </summary>
    <Display(Name:="Aufwand")> <DisplayFormat(DataFormatString:="d\.hh\:mm"), Indexed> Public Property ActualWork As TimeSpan?
        Get
            Return _actualWork
        End Get
        Set(value As TimeSpan?)
            SetPropertyValue(Of TimeSpan?)("ActualWork", _actualWork, value)
        End Set
    End Property
    <Display(Name:="Geplante Ressourcen"), Indexed> Public Property ResourcesPlanned As Boolean
        Get
            Return _resourcesPlanned
        End Get
        Set(value As Boolean)
            SetPropertyValue("ResourcesPlanned", _resourcesPlanned, value)
        End Set
    End Property

    Private _contact As XPOContact
    ''' <summary>
    ''' Sums ActualWork over all activities that share this VorgangID, including this one, and gives
    ''' Null when VorgangID is empty.
    ''' </summary>
    <Display(Name:="Gesamtaufwand")> <DisplayFormat(DataFormatString:="d\.hh\:mm")> <PersistentAlias("Iif(IsNullOrEmpty([VorgangID]), Null, [<XPOActivity>][^.VorgangID = [VorgangID]].Sum([ActualWork]))")> Public ReadOnly Property TotalWork As TimeSpan?
        Get
            Return EvaluateAlias("TotalWork")
        End Get
    End Property
    <DisplayName("Verteiler Intern"), Size(SizeAttribute.Unlimited)> Public Property VerteilerInternString As String
        Get
            Return _verteilerInternString
        End Get
        Set(value As String)
            SetPropertyValue("VerteilerInternString", _verteilerInternString, value)
        End Set
    End Property
    Private _verteilerInternString As String
    <DisplayName("Verteiler Kategorien"), Size(SizeAttribute.Unlimited)> Public Property VerteilerCategories As String
        Get
            Return _verteilerCategories
        End Get
        Set(value As String)
            SetPropertyValue("VerteilerCategories", _verteilerCategories, value)
        End Set
    End Property
    Private _verteilerCategories As String
    <DisplayName("Verteiler Firmen"), Size(SizeAttribute.Unlimited)> Public Property VerteilerCompanyNames As String
        Get
            Return _verteilerCompanyNames
        End Get
        Set(value As String)
            SetPropertyValue("VerteilerCompanyNames", _verteilerCompanyNames, value)
        End Set
    End Property
    Private _verteilerCompanyNames As String
    <DisplayName("Verteiler Namen"), Size(SizeAttribute.Unlimited)> Public Property VerteilerNames As String
        Get
            Return _verteilerNames
        End Get
        Set(value As String)
            SetPropertyValue("VerteilerNames", _verteilerNames, value)
        End Set
    End Property
    Private _verteilerNames As String
    <DisplayName("Verteiler ContactIDs"), Size(SizeAttribute.Unlimited)> Public Property VerteilerContactIDs As String
        Get
            Return _verteilerContactIDs
        End Get
        Set(value As String)
            SetPropertyValue("VerteilerContactIDs", _verteilerContactIDs, value)
        End Set
    End Property

    <DisplayName("Verteiler E-Mails"), Size(SizeAttribute.Unlimited)> Public Property VerteilerEmailAddresses As String
        Get
            Return _verteilerEmailAddresses
        End Get
        Set(value As String)
            SetPropertyValue("VerteilerEmailAddresses", _verteilerEmailAddresses, value)
        End Set
    End Property
    <DisplayName("Verteiler Speichern unter"), Size(SizeAttribute.Unlimited)> Public Property VerteilerFileAs As String
        Get
            Return _verteilerFileAs
        End Get
        Set(value As String)
            SetPropertyValue("VerteilerFileAs", _verteilerFileAs, value)
        End Set
    End Property

    <DisplayName("Priorität")> Public Property Importance As Integer
        Get
            Return _importance
        End Get
        Set(value As Integer)
            SetPropertyValue("Importance", _importance, value)
        End Set
    End Property
    <DisplayName("Outlook Status"), Indexed> Public Property Status As Integer
        Get
            Return _status
        End Get
        Set(value As Integer)
            SetPropertyValue("Status", _status, value)
        End Set
    End Property
    ''' <summary>
    ''' Keeps the stored value tied to Status: 0 takes over Status, and a value below 5 survives
    ''' only if it equals Status. With Status 2, setting 0 stores 2, setting 3 stores 0, setting 2
    ''' stores 2 and setting 7 stores 7.
    ''' </summary>
    <DisplayName("Status"), Indexed> Public Property OIStatus As Integer
        Set(value As Integer)
            If value = 0 AndAlso Status <> 0 Then
                value = Status
            ElseIf value < 5 AndAlso value <> Status Then
                value = 0
            End If
            SetPropertyValue("OIStatus", _OIStatus, value)
        End Set
        Get
            ' The getter reapplies the rules against the current _status, so a later change to
            ' Status changes what this property returns. A stored 0 returns Status, and a stored 2
            ' returns 0 once Status becomes 1. Because AndAlso binds tighter than OrElse, the
            ' first branch is taken whenever _OIStatus is 0.
            If _OIStatus = 0 OrElse _OIStatus = 0 AndAlso _status <> 0 Then
                Return _status
            ElseIf _OIStatus < 5 AndAlso _OIStatus <> _status Then
                Return 0
            Else
                Return _OIStatus
            End If
        End Get
    End Property
    <Size(350), DisplayName("Betreff")> Public Property Subject As String
        Get
            Return _subject
        End Get
        Set(value As String)
            SetPropertyValue("Subject", _subject, value)
        End Set
    End Property
    ''' <summary>
    ''' Evaluated from Status alone, so it is True only when Status is 2, whatever OIStatus or
    ''' DateCompleted hold.
    ''' </summary>
    <PersistentAlias("Status = 2"), DisplayName("Erledigt")> Public ReadOnly Property IsComplete As Boolean
        Get
            Return EvaluateAlias("IsComplete")
        End Get
    End Property
    Private _deadline As Date?
    Private _deadlineCompositor As String
    Private _actualWork As TimeSpan?
    Private _resourcesPlanned As Boolean
    Private _verteilerEmailAddresses As String
    Private _verteilerContactIDs As String
    Private _verteilerFileAs As String
    Private _importance As Integer
    Private _status As Integer
    Private _OIStatus As Integer
    Private _subject As String

    Private _isConferenceMaster As Boolean
    Private _seminarBeginn As Date
    Private _seminarBezahlt As Boolean
    Private _seminarDatum As Date
    Private _seminarDauer As TimeSpan
    Private _seminarEnde As Date
    Private _seminarGebuehr As Decimal
    Private _seminarKurzBeschr As String
    Private _seminarName As String
    Private _seminarNotiz As String
    Private _seminarNr As String
    Private _seminarOrt As String
    Private _seminarRechnungBezahltAm As Date
    Private _seminarRechnungFaellig As Date
    Private _seminarRechnungsdatum As Date
    Private _seminarStornoBis As Date
    Private _seminarStornoGebuehr As Decimal
    Private _seminarTeilgenommen As Boolean
    Private _seminarTeilnehmerliste As Boolean
    Private _seminarTrainer As String
    Private _seminarZugesagt As Boolean
    Private _seminarZugesagtAm As Date
    Private _mailMergeType As MailMergeType?

    <DisplayName("Seminar Stammdaten")> Public Property IsConferenceMaster As Boolean
        Get
            Return _isConferenceMaster
        End Get
        Set(value As Boolean)
            SetPropertyValue("IsConferenceMaster", _isConferenceMaster, value)
        End Set
    End Property
    <DisplayName("Seminar Beginn")> Public Property SeminarBeginn As Date
        Get
            Return _seminarBeginn
        End Get
        Set(value As Date)
            SetPropertyValue("SeminarBeginn", _seminarBeginn, value)
        End Set
    End Property
    <DisplayName("Seminar Bezahlt")> Public Property SeminarBezahlt As Boolean
        Get
            Return _seminarBezahlt
        End Get
        Set(value As Boolean)
            SetPropertyValue("SeminarBezahlt", _seminarBezahlt, value)
        End Set
    End Property
    <DisplayName("Seminar Datum")> Public Property SeminarDatum As Date
        Get
            Return _seminarDatum
        End Get
        Set(value As Date)
            SetPropertyValue("SeminarDatum", _seminarDatum, value)
        End Set
    End Property
    <DisplayName("Seminar Dauer")> Public Property SeminarDauer As TimeSpan
        Get
            Return _seminarDauer
        End Get
        Set(value As TimeSpan)
            SetPropertyValue(Of TimeSpan)("SeminarDauer", _seminarDauer, value)
        End Set
    End Property
    <DisplayName("Seminar Ende")> Public Property SeminarEnde As Date
        Get
            Return _seminarEnde
        End Get
        Set(value As Date)
            SetPropertyValue("SeminarEnde", _seminarEnde, value)
        End Set
    End Property
    <DisplayName("Seminar Gebühr")> Public Property SeminarGebuehr As Decimal
        Get
            Return _seminarGebuehr
        End Get
        Set(value As Decimal)
            SetPropertyValue("SeminarGebuehr", _seminarGebuehr, value)
        End Set
    End Property
    <DisplayName("Seminar Kurz Beschr"), Size(SizeAttribute.Unlimited)> Public Property SeminarKurzBeschr As String
        Get
            Return _seminarKurzBeschr
        End Get
        Set(value As String)
            SetPropertyValue("SeminarKurzBeschr", _seminarKurzBeschr, value)
        End Set
    End Property
    <DisplayName("Seminar Name")> Public Property SeminarName As String
        Get
            Return _seminarName
        End Get
        Set(value As String)
            SetPropertyValue("SeminarName", _seminarName, value)
        End Set
    End Property
    <DisplayName("Seminar Notiz"), Size(SizeAttribute.Unlimited)> Public Property SeminarNotiz As String
        Get
            Return _seminarNotiz
        End Get
        Set(value As String)
            SetPropertyValue("SeminarNotiz", _seminarNotiz, value)
        End Set
    End Property
    <DisplayName("Seminar Nr"), Indexed> Public Property SeminarNr As String
        Get
            Return _seminarNr
        End Get
        Set(value As String)
            SetPropertyValue("SeminarNr", _seminarNr, value)
        End Set
    End Property
    <DisplayName("Seminar Ort")> Public Property SeminarOrt As String
        Get
            Return _seminarOrt
        End Get
        Set(value As String)
            SetPropertyValue("SeminarOrt", _seminarOrt, value)
        End Set
    End Property
    <DisplayName("Seminar Rechnung Bezahlt am")> Public Property SeminarRechnungBezahltAm As Date
        Get
            Return _seminarRechnungBezahltAm
        End Get
        Set(value As Date)
            SetPropertyValue("SeminarRechnungBezahltAm", _seminarRechnungBezahltAm, value)
        End Set
    End Property
    <DisplayName("Seminar Rechnung Fällig")> Public Property SeminarRechnungFaellig As Date
        Get
            Return _seminarRechnungFaellig
        End Get
        Set(value As Date)
            SetPropertyValue("SeminarRechnungFaellig", _seminarRechnungFaellig, value)
        End Set
    End Property
    <DisplayName("Seminar Rechnungsdatum")> Public Property SeminarRechnungsdatum As Date
        Get
            Return _seminarRechnungsdatum
        End Get
        Set(value As Date)
            SetPropertyValue("SeminarRechnungsdatum", _seminarRechnungsdatum, value)
        End Set
    End Property
    <DisplayName("Seminar Storno bis")> Public Property SeminarStornoBis As Date
        Get
            Return _seminarStornoBis
        End Get
        Set(value As Date)
            SetPropertyValue("SeminarStornoBis", _seminarStornoBis, value)
        End Set
    End Property
    <DisplayName("Seminar Storno Gebühr")> Public Property SeminarStornoGebuehr As Decimal
        Get
            Return _seminarStornoGebuehr
        End Get
        Set(value As Decimal)
            SetPropertyValue("SeminarStornoGebuehr", _seminarStornoGebuehr, value)
        End Set
    End Property
    <DisplayName("Seminar Teilgenommen")> Public Property SeminarTeilgenommen As Boolean
        Get
            Return _seminarTeilgenommen
        End Get
        Set(value As Boolean)
            SetPropertyValue("SeminarTeilgenommen", _seminarTeilgenommen, value)
        End Set
    End Property
    <DisplayName("Seminar Teilnehmerliste")> Public Property SeminarTeilnehmerliste As Boolean
        Get
            Return _seminarTeilnehmerliste
        End Get
        Set(value As Boolean)
            SetPropertyValue("SeminarTeilnehmerliste", _seminarTeilnehmerliste, value)
        End Set
    End Property
    <DisplayName("Seminar Trainer")> Public Property SeminarTrainer As String
        Get
            Return _seminarTrainer
        End Get
        Set(value As String)
            SetPropertyValue("SeminarTrainer", _seminarTrainer, value)
        End Set
    End Property
    <DisplayName("Seminar Zugesagt")> Public Property SeminarZugesagt As Boolean
        Get
            Return _seminarZugesagt
        End Get
        Set(value As Boolean)
            SetPropertyValue("SeminarZugesagt", _seminarZugesagt, value)
        End Set
    End Property
    <DisplayName("Seminar Zugesagt am")> Public Property SeminarZugesagtAm As Date
        Get
            Return _seminarZugesagtAm
        End Get
        Set(value As Date)
            SetPropertyValue("SeminarZugesagtAm", _seminarZugesagtAm, value)
        End Set
    End Property
    ''' <summary>
    ''' Because the association name is used as the intermediate table name, the link table is
    ''' MailMergeContactsActivities. The raw SQL in GetLastDates and SetLastDatesMailMerge queries
    ''' that table and its MailMergeActivities and MailMergeContacts columns directly, so renaming
    ''' the association would break those statements.
    ''' </summary>
    <DevExpress.Xpo.Association("MailMergeContactsActivities", UseAssociationNameAsIntermediateTableName:=True), DisplayName("Serienmail Kontakte")> Public ReadOnly Property MailMergeContacts As XPCollection(Of XPOContact)
        Get
            Return GetCollection(Of XPOContact)("MailMergeContacts")
        End Get
    End Property

    ''' <summary>
    ''' OnSaved treats Nothing and 0 as "no mail merge". Any other value sends the save to
    ''' SetLastDatesMailMerge when that flag is on.
    ''' </summary>
    <DisplayName("Serienversand Typ")> Public Property MailMergeType As MailMergeType?
        Get
            Return _mailMergeType
        End Get
        Set(value As MailMergeType?)
            SetPropertyValue(Of MailMergeType?)("MailMergeType", _mailMergeType, value)
        End Set
    End Property
End Class
