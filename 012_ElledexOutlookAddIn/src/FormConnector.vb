' Turns each form request into a command-line argument string and hands it to AppConnector.Start,
' so no form is opened inside this class. Each method picks a short switch such as /saf or /scf
' and, where needed, adds named values like /eid:, /taskid: or /companyname:, which FormatWith
' fills in from the method's parameters as they are. Several related requests share one switch and
' differ only in which named value follows it. Optional object parameters such as item or
' contactItem never reach the argument string.
Imports Elledex.Contracts
Imports PGK.Extensions

Friend NotInheritable Class FormConnector
    Implements IFormConnector

    ''' <summary>
    ''' Joins the entry IDs with commas into one /eids: value. An empty collection yields the
    ''' argument "/addmta /eids:" with nothing after the colon. A Nothing collection makes the For
    ''' Each throw before Start is called.
    ''' </summary>
    Public Sub AddMailsToActivity(emailEntryIDs As ICollection(Of String), createNewActivity As Boolean, Optional showActivity As Boolean = True) Implements IFormConnector.AddMailsToActivity
        Dim eids As String = ""
        For Each eid As String In emailEntryIDs
            ' The first ID is taken alone so that the joined list neither starts nor ends with a
            ' comma.
            If (eids.IsEmpty) Then
                eids = eid
            Else
                eids += "," & eid
            End If
        Next

        ' For example, the IDs A, B and C with createNewActivity set give "/addmta /eids:A,B,C
        ' /cna".
        Dim args As String = "/addmta /eids:{0}".FormatWith(eids)
        If createNewActivity Then
            ' The leading space keeps /cna a separate switch after the /eids value.
            args += " /cna"
        End If

        AppConnector.Start(args)
    End Sub

    Public Sub CreateHourReport(entryid As String) Implements IFormConnector.CreateHourReport
        AppConnector.Start("/chrep /eid:{0}".FormatWith(entryid))
    End Sub

    Public Sub CreateSupportMail() Implements IFormConnector.CreateSupportMail
        AppConnector.Start("/csm")
    End Sub

    ''' <summary>
    ''' The company name is placed after /companyname: as given, so a name containing spaces appears
    ''' unquoted in the argument string.
    ''' </summary>
    Public Sub SetAppointmentToActivity(entryID As String, companyName As String) Implements IFormConnector.SetAppointmentToActivity
        AppConnector.Start("/sata /eid:{0} /companyname:{1}".FormatWith(entryID, companyName))
    End Sub

    Public Sub SetJournalToActivity(entryID As String, companyName As String) Implements IFormConnector.SetJournalToActivity
        AppConnector.Start("/sjta /eid:{0} /companyname:{1}".FormatWith(entryID, companyName))
    End Sub

    Public Sub ShowActivitiesForm() Implements IFormConnector.ShowActivitiesForm
        AppConnector.Start("/sasf")
    End Sub

    ''' <summary>
    ''' /saf with /eid: refers to an existing entry, /saf with /taskid: to a task ID, and a bare
    ''' /saf is what ShowNewActivityForm sends.
    ''' </summary>
    Public Sub ShowActivityForm(entryID As String, Optional item As Object = Nothing) Implements IFormConnector.ShowActivityForm
        AppConnector.Start("/saf /eid:{0}".FormatWith(entryID))
    End Sub

    Public Sub ShowActivityFromOITaskID(oiTaskID As String) Implements IFormConnector.ShowActivityFromOITaskID
        AppConnector.Start("/saf /taskid:{0}".FormatWith(oiTaskID))
    End Sub

    Public Sub ShowAddressBook() Implements IFormConnector.ShowAddressBook
        AppConnector.Start("/sab")
    End Sub

    Public Sub ShowAppointmentsForm() Implements IFormConnector.ShowAppointmentsForm
        AppConnector.Start("/sappointment")
    End Sub

    Public Sub ShowConfig() Implements IFormConnector.ShowConfig
        AppConnector.Start("/sconf")
    End Sub

    ''' <summary>
    ''' Follows the same pattern as the /saf methods: /eid: here, /contactid: in
    ''' ShowContactFromOIContactID, and a bare /scf for a new contact.
    ''' </summary>
    Public Sub ShowContactForm(entryID As String, Optional item As Object = Nothing) Implements IFormConnector.ShowContactForm
        AppConnector.Start("/scf /eid:{0}".FormatWith(entryID))
    End Sub

    Public Sub ShowContactsForm() Implements IFormConnector.ShowContactsForm
        AppConnector.Start("/scsf")
    End Sub

    Public Sub ShowImportForm(folderPath As String) Implements IFormConnector.ShowImportForm
        AppConnector.Start("/simport /folderpath:{0}".FormatWith(folderPath))
    End Sub

    Public Sub ShowInfo() Implements IFormConnector.ShowInfo
        AppConnector.Start("/sinfo")
    End Sub

    Public Sub ShowMDB() Implements IFormConnector.ShowMDB
        AppConnector.Start("/smdb")
    End Sub

    Public Sub ShowNewActivityForm() Implements IFormConnector.ShowNewActivityForm
        AppConnector.Start("/saf")
    End Sub

    Public Sub ShowNewContactForm(Optional contactItem As Object = Nothing) Implements IFormConnector.ShowNewContactForm
        AppConnector.Start("/scf")
    End Sub

    Public Sub ShowContactFromOIContactID(oiContactID As String) Implements IFormConnector.ShowContactFromOIContactID
        AppConnector.Start("/scf /contactid:{0}".FormatWith(oiContactID))
    End Sub

    Public Sub ShowUserConfig() Implements IFormConnector.ShowUserConfig
        AppConnector.Start("/suconf")
    End Sub

    Public Sub ShowWV() Implements IFormConnector.ShowWV
        AppConnector.Start("/swv")
    End Sub

    Public Sub StartPcvisit() Implements IFormConnector.StartPcvisit
        AppConnector.Start("/spcv")
    End Sub

    Public Sub AddEntryToActivity(entry As Object, createNewActivity As Boolean, Optional showActivity As Boolean = True, Optional tmpcontact As Object = Nothing, Optional oiTaskID As String = Nothing, Optional fileMove As Boolean = False, Optional firmaAP As String = Nothing) Implements IFormConnector.AddEntryToActivity
    End Sub

    Public Sub SetElledexItemPropertyValue(elledexID As String, name As String, value As Object, exitCodeFile As String) Implements IFormConnector.SetElledexItemPropertyValue
    End Sub

    Public Sub SendAppointmentStatusMail(oiTaskId As String, entryIDAppointment As String) Implements IFormConnector.SendAppointmentStatusMail
        ' The task ID comes first as /taskid: and the appointment entry ID second as /eid:,
        ' matching the order of the two parameters.
        AppConnector.Start("/sasm /taskid:{0} /eid:{1}".FormatWith(oiTaskId, entryIDAppointment))
    End Sub
End Class
