Imports System.IO
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo
Imports DevExpress.Xpo.DB
Imports Elledex.Core.Items
Imports Xunit

' XPO's default data layer, the registry and the mail store's folder are shared by the process: the tests that set
' them run one after another.
<Collection("XpoDefault")>
Public Class CoreItemsTests
    ''' <summary>
    ''' Each call gives a new temp path, so every test that saves through SQLite starts on an empty
    ''' index file. The GUID in "N" format is 32 hex digits with no dashes. The file is not deleted
    ''' afterwards.
    ''' </summary>
    Private Shared Function NewFile() As String
        Return Path.Combine(Path.GetTempPath(), "elledex-index-" & Guid.NewGuid().ToString("N") & ".db")
    End Function

    ''' <summary>
    ''' Opens an XPO data layer on the SQLite file and creates the database and schema when they are
    ''' not there yet. Each call makes a new layer, so a unit of work opened later reads what the
    ''' file holds, not what an earlier session kept in memory.
    ''' </summary>
    Private Shared Function Layer(file As String) As IDataLayer
        Return XpoDefault.GetDataLayer(SQLiteConnectionProvider.GetConnectionString(file), AutoCreateOption.DatabaseAndSchema)
    End Function

    <Fact>
    Public Sub ContactAndActivity_SavedFoundChangedDeleted_AndKeptInTheFile()
        Dim file = NewFile()
        ' A shared flag on XPOActivity, set before any save. Another test in the process may have
        ' changed it.
        XPOActivity.IsSQLServerStore = False
        Using uow As New UnitOfWork(Layer(file))
            Dim contact As New XPOContact(uow) With {.OIContactID = "C1", .CompanyName = "Muster GmbH", .FileAs = "Muster", .Email1Address = "a@muster.de"}
            Dim activity As New XPOActivity(uow) With {.OIContactID = "C1", .Subject = "Angebot", .Status = 2, .OIChangedTime = New Date(2024, 3, 5, 10, 0, 0)}
            Dim other As New XPOActivity(uow) With {.OIContactID = "C2", .Subject = "Rechnung"}
            uow.CommitChanges()
            ' A positive Oid shows that the commit wrote the contact and the store gave it a key.
            Assert.True(contact.Oid > 0)
        End Using
        Using uow As New UnitOfWork(Layer(file))
            ' "C1" fills the ? parameter, while 'Ang%' is a literal Like pattern. Only the first
            ' activity matches: "Rechnung" belongs to C2.
            Dim found = uow.FindObject(Of XPOActivity)(CriteriaOperator.Parse("[OIContactID] = ? And [Subject] Like 'Ang%'", "C1"))
            Assert.Equal("Angebot", found.Subject)
            ' The test expects Status = 2, set at creation, to read back as complete.
            Assert.True(found.IsComplete)
            Dim contact = uow.FindObject(Of XPOContact)(CriteriaOperator.Parse("[CompanyName] = 'Muster GmbH'"))
            ' The search field is expected as FileAs, CompanyName and Email1Address joined by " |
            ' ".
            Assert.Equal("Muster | Muster GmbH | a@muster.de", contact.SearchField)
            ' SetContactLastContactTime ran on the save: the contact carries the activity's change time.
            Assert.Equal(New Date?(New Date(2024, 3, 5, 10, 0, 0)), contact.LastContactTime)
            found.Subject = "Angebot 2"
            ' The subject change and the deletion of C2's activity go into the file in this one
            ' commit.
            uow.Delete(uow.FindObject(Of XPOActivity)(CriteriaOperator.Parse("[OIContactID] = 'C2'")))
            uow.CommitChanges()
        End Using
        ' A plain Session on a new layer reads straight from the file. One activity with the
        ' changed subject is left, and the contact is still there.
        Using session As New Session(Layer(file))
            Assert.Equal({"Angebot 2"}, session.Query(Of XPOActivity)().Select(Function(x) x.Subject).ToArray())
            Assert.Single(session.Query(Of XPOContact)())
        End Using
    End Sub

    <Fact>
    Public Sub TotalWork_SumsTheActivitiesOfTheSameVorgang()
        ' An in-memory store: nothing reaches a file, and IsSQLServerStore is not set here.
        Using uow As New UnitOfWork(New SimpleDataLayer(New InMemoryDataStore()))
            Dim first As New XPOActivity(uow) With {.VorgangID = "V1", .ActualWork = New TimeSpan(1, 30, 0), .OICreationTime = New Date(2024, 1, 1)}
            Dim second As New XPOActivity(uow) With {.VorgangID = "V1", .ActualWork = New TimeSpan(0, 45, 0), .OICreationTime = New Date(2024, 1, 2)}
            Dim alone As New XPOActivity(uow) With {.ActualWork = New TimeSpan(0, 10, 0)}
            uow.CommitChanges()
            ' Both activities carry VorgangID V1, so 1:30 + 0:45 = 2:15. The test reads the sum on
            ' the second one.
            Assert.Equal(New TimeSpan(2, 15, 0), second.TotalWork)
            ' The first activity has the earlier OICreationTime (Jan 1 against Jan 2) and is
            ' expected to be the master task.
            Assert.True(first.IsMasterTask)
            Assert.False(second.IsMasterTask)
            ' Without a VorgangID there is no total, even though ActualWork is set.
            Assert.Null(alone.TotalWork)
        End Using
    End Sub

    <Fact>
    Public Sub ContactLoadedBeforeAnActivitySave_FailsItsLockCheck()
        ' Saving an activity stamps the contact's last contact time by SQL and bumps its lock field,
        ' so a copy of the contact loaded before cannot overwrite that date.
        Dim file = NewFile()
        XPOActivity.IsSQLServerStore = False
        Using uow As New UnitOfWork(Layer(file))
            Dim c As New XPOContact(uow) With {.OIContactID = "C1"}
            uow.CommitChanges()
        End Using
        ' Two units of work, each on its own layer over the same file. stale loads the contact
        ' before other saves the activity.
        Using stale As New UnitOfWork(Layer(file)), other As New UnitOfWork(Layer(file))
            Dim copy = stale.FindObject(Of XPOContact)(Nothing)
            Dim activity As New XPOActivity(other) With {.OIContactID = "C1", .OIChangedTime = New Date(2024, 6, 1)}
            other.CommitChanges()
            copy.FileAs = "B"
            ' Changing copy.FileAs raises nothing. The conflict shows only when stale commits.
            Assert.Throws(Of DevExpress.Xpo.DB.Exceptions.LockingException)(Sub() stale.CommitChanges())
        End Using
    End Sub

    <Fact>
    Public Sub MasterData_SavedToXmlAndLoadedBack()
        Dim file = Path.Combine(Path.GetTempPath(), "elledex-md-" & Guid.NewGuid().ToString("N") & ".xml")
        Dim md As New MasterData
        md.Users.Add(New MasterData.User With {.Name = "Anna"})
        ' A user whose name is only a space is expected to drop out of the save and load round
        ' trip, so only "Anna" comes back.
        md.Users.Add(New MasterData.User With {.Name = " "})
        md.Save(file)
        Dim loaded = MasterData.LoadMasterData(file)
        Assert.Equal({"Anna"}, loaded.Users.Select(Function(u) u.Name).ToArray())
    End Sub

    <Fact>
    Public Sub MasterData_WorkFoundByName_AndFilteredForAMailboxFolder()
        Dim md As New MasterData
        ' The old database imported twice: the same activity name stands twice, the first one counts.
        md.Workings.Add(New MasterData.Work With {.Name = "Beratung", .Cost = 90D})
        md.Workings.Add(New MasterData.Work With {.Name = "Beratung", .Cost = 80D})
        Assert.Equal(90D, md.GetWorkFromName("Beratung").Cost)
        md.Subjects.Add(New MasterData.Subject With {.Name = "Angebot", .OutlookFolderPathFilter = "Projekte"})
        md.Subjects.Add(New MasterData.Subject With {.Name = "Mahnung", .OutlookFolderPathFilter = "Buchhaltung"})
        ' The folder path contains "Projekte" but not "Buchhaltung". So only the subject filtered
        ' to "Projekte" is kept.
        Dim filtered = md.GetFilteredMDB("\\Postfach - Anna\Posteingang\Projekte")
        Assert.Equal({"Angebot"}, filtered.Subjects.Select(Function(x) x.Name).ToArray())
    End Sub

    <Fact>
    Public Sub Verteiler_AddressBookEntryAndIndexedContact_StoredAndLoadedBack()
        ' This sets XPO's process-wide default layer to a fresh in-memory store. Clearing the
        ' default session lets CreateUnitOfWork and XpoDefault.Session below both work on that
        ' store. Neither is reset at the end, which is why the class runs in the XpoDefault
        ' collection.
        XpoDefault.DataLayer = New SimpleDataLayer(New InMemoryDataStore())
        XpoDefault.Session = Nothing
        Using uow = UnitOfWorkExtensions.CreateUnitOfWork()
            Dim c As New XPOContact(uow) With {.OIContactID = "C7", .CompanyName = "Firma", .Categories = "Kunde"}
            uow.CommitChanges()
        End Using
        Dim activity As New ActivityItem
        Dim list As New VerteilerExtern(activity)
        ' This contact has an address but no OIContactID, so it is kept as an address-book entry.
        ' The contact from the index below is kept by its ID.
        list.AddContact(New XPOContact With {.Email1Address = "extern@firma.de"})
        list.AddContact(XpoDefault.Session.Query(Of XPOContact)().First())
        Assert.Equal("C7", activity.VerteilerContactIDs)
        Assert.Equal("extern@firma.de", activity.GetVerteilerEmailAddresses(True))
        ' Load builds the list again from what the activity stores. Each entry's VerteilerType
        ' tells where it came from.
        Dim loaded = New VerteilerExtern(activity).Load()
        Assert.Equal(VerteilerType.OAB, loaded.Single(Function(x) x.Email1Address = "extern@firma.de").VerteilerType)
        Assert.Equal(VerteilerType.Contact, loaded.Single(Function(x) x.OIContactID = "C7").VerteilerType)
        ' An address-book entry that carries a contact ID joins the stored IDs; C7 stays.
        list.AddContact(New XPOContact With {.OIContactID = "C8", .Email1Address = "b@firma.de"})
        Call New VerteilerExtern(activity).Load()
        ' Stored IDs are joined with ";" in the order they were added.
        Assert.Equal("C7;C8", activity.VerteilerContactIDs)
        ' A category brings in every indexed contact that carries it.
        activity.VerteilerContactIDs = Nothing
        activity.VerteilerCategories = "Kunde"
        ' The stored IDs are cleared, so C7 comes in only through its "Kunde" category.
        Assert.Equal(VerteilerType.Category, New VerteilerExtern(activity).Load().Single(Function(x) x.OIContactID = "C7").VerteilerType)
    End Sub
    <Fact>
    Public Sub IsCurrentUser_FiltersActivitiesAndWritesSql()
        ' This registers the function with CriteriaOperator for the whole process. SetUserNames
        ' sets the names it matches.
        IsCurrentUserFunction.Register()
        IsCurrentUserFunction.SetUserNames({"Anna", " ", "O'Neil"})
        Using uow As New UnitOfWork(New SimpleDataLayer(New InMemoryDataStore()))
            ' "anna" is expected to match the user "Anna" regardless of case.
            Dim mine As New XPOActivity(uow) With {.VorgangZustaendig = "anna"}
            Dim other As New XPOActivity(uow) With {.VorgangZustaendig = "Bernd"}
            ' A longer name that only contains a user's name is another user, as in the SQL below.
            Dim longer As New XPOActivity(uow) With {.VorgangZustaendig = "Annabelle"}
            uow.CommitChanges()
            Dim found = New XPCollection(Of XPOActivity)(uow, CriteriaOperator.Parse("IsCurrentUser([VorgangZustaendig])"))
            ' Only the exact name matches. "Bernd" and "Annabelle" are left out.
            Assert.Equal({mine}, found.ToArray())
        End Using
        Dim f = CType(CriteriaOperator.GetCustomFunction("IsCurrentUser"), ICustomFunctionOperatorFormattable)
        ' Format writes an SQL IN list for the given operand. The name that is only a space is
        ' left out, and the quote in O'Neil is doubled as SQL escaping requires.
        Assert.Equal("Zust in ('Anna','O''Neil')", f.Format(Nothing, "Zust"))
    End Sub
    <Fact>
    Public Sub ActivityEntries_MergeJoinsEqualEntriesAndSkipsHistory()
        ' Both sides hold a PhoneCall at 9:00. The user is "Anna" in mine and "ANNA" in theirs,
        ' and only theirs has text.
        Dim time = New Date(2024, 5, 1, 9, 0, 0)
        Dim mine As New ActivityEntries
        mine.Add(New ActivityEntry(ActivityEntry.ActivityEntryType.PhoneCall) With {.CreationTime = time, .User = "Anna"})
        Dim theirs As New ActivityEntries
        theirs.Add(New ActivityEntry(ActivityEntry.ActivityEntryType.PhoneCall) With {.CreationTime = time, .User = "ANNA", .Text = "Rückruf"})
        theirs.Add(New ActivityEntry(ActivityEntry.ActivityEntryType.Text) With {.CreationTime = time.AddHours(1), .User = "Bernd", .Text = "Notiz"})
        theirs.AddNewHistory("Bernd", "geändert")
        ' The two phone calls count as one entry, and mine takes their text "Rückruf". Bernd's
        ' note is added, and the history entry from AddNewHistory is not. That leaves 2 entries.
        mine.MergeEntries(theirs)
        Assert.Equal(2, mine.Count)
        Assert.Equal("Rückruf", mine(0).Text)
        Assert.Equal("Notiz", mine(1).Text)
    End Sub
    <Fact>
    Public Sub ActivityItem_ChangesOfAStoredActivityBecomeHistory()
        ' The EntryID makes the item a stored one. AcceptChanges makes "Alt" the baseline, and
        ' BeginEdit tracks the change that follows.
        Dim stored As New ActivityItem With {.EntryID = "E1", .Subject = "Alt"}
        stored.AcceptChanges()
        stored.BeginEdit()
        stored.Subject = "Neu"
        stored.SetHistoryText("Anna")
        Dim entry = stored.ActivityEntries.Single()
        Assert.Equal(ActivityEntry.ActivityEntryType.History, entry.Type)
        ' The line starts with three spaces. TrimEnd removes whatever follows the text.
        Assert.Equal("   Subject: Alt -> Neu", entry.Text.TrimEnd())
        ' Without an EntryID the item counts as new, so no history is written.
        Dim fresh As New ActivityItem With {.Subject = "Neu"}
        fresh.SetHistoryText("Anna")
        Assert.Empty(fresh.ActivityEntries)
    End Sub
    <Fact>
    Public Sub ContactItem_UserPropertyChangesBecomeHistory_AlsoForANewField()
        Dim contact As New ContactItem With {.EntryID = "K1", .UserProperties = New dsUserProperties.UserPropertyDataTable}
        ' Rows.Add fills the columns in order. Here the field name comes first and the value "alt"
        ' last.
        contact.UserProperties.Rows.Add("UPKunde", Nothing, Nothing, Nothing, Nothing, Nothing, "alt")
        contact.AcceptChanges()
        ' Both the contact and its property table are accepted, so "alt" becomes the old value.
        contact.UserProperties.AcceptChanges()
        contact.SetUserpropertyValueByName("UPKunde", "neu")
        ' A field the contact did not carry before.
        contact.UserProperties.Rows.Add("UPBranche", Nothing, Nothing, Nothing, Nothing, Nothing, "Handel")
        contact.SetHistoryText("Anna")
        Assert.Contains("UPKunde: alt -> neu", contact.AdrHistorie)
        ' The new field has no old value, so a single space stands between the colon and the empty
        ' value, before the arrow.
        Assert.Contains("UPBranche:  -> Handel", contact.AdrHistorie)
    End Sub
    ' A folder as 009 makes it: its own class on XPOBaseFolder.
    Public Class TestFolder
        Inherits XPOBaseFolder
        ''' <summary>
        ''' The session is passed on to XPOBaseFolder, so XPO can save and load this subclass.
        ''' </summary>
        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub
    End Class

    <Fact>
    Public Sub IndexedItem_KeepsItsFolder_FoundByEntryIDInANewSession()
        Dim file = NewFile()
        XPOActivity.IsSQLServerStore = False
        Using uow As New UnitOfWork(Layer(file))
            Dim folder As New TestFolder(uow) With {.EntryID = "F1", .FolderType = XPOBaseFolder.FolderTypes.Vorgaenge}
            Dim activity As New XPOActivity(uow) With {.Subject = "Angebot", .Folder = folder}
            uow.CommitChanges()
        End Using
        Using session As New Session(Layer(file))
            ' The criteria reaches through the Folder reference to its EntryID.
            Dim activity = session.FindObject(Of XPOActivity)(CriteriaOperator.Parse("[Folder.EntryID] = 'F1'"))
            Assert.Equal("Angebot", activity.Subject)
            ' The folder comes back as the subclass, not as XPOBaseFolder.
            Assert.IsType(Of TestFolder)(activity.Folder)
        End Using
    End Sub

    <Fact>
    Public Sub SetContactNameToIndex_WritesTheContactIntoTheCompanyIndexField()
        ' The name given to the constructor is expected to become OICreator (checked at the end).
        Dim activity As New ActivityItem("Anna")
        activity.ContactItem = New ContactItem With {.CompanyName = "Muster GmbH", .LastName = "Muster"}
        activity.Index.Index2 = "alt"
        ' With 0 as the first argument, Index2 keeps "alt". With 2 it takes the company name, not
        ' the last name.
        activity.SetContactNameToIndex(0, 0)
        Assert.Equal("alt", activity.Index.Index2)
        activity.SetContactNameToIndex(2, 0)
        Assert.Equal("Muster GmbH", activity.Index.Index2)
        Assert.Equal("Anna", activity.OICreator)
    End Sub
End Class

