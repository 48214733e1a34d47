Imports System.Xml.Linq
Imports Elledex.Core
Imports Elledex.Core.Configuration
Imports Elledex.Core.Items
Imports Outlook = Microsoft.Office.Interop.Outlook

''' <summary>
''' The Outlook sync of contacts: the contacts that the user's view "Kontakte-Sync-Lokal" selects (its
''' grid filter, on contacts with a contact id and a FileAs) are written into Outlook's default contacts
''' folder, so they travel with Outlook's own contacts (phone, mobile). A contact is found again there by
''' the user property OIContactID and updated in place. Runs once after the start-up indexing and then
''' every ContactSyncTimeIntervalMin minutes; off with the user option DisableContactExport, and for
''' users who are no admins when the global configuration disables data export.
''' </summary>
Public NotInheritable Class ContactExporter

    Private Const STR_OIContactID As String = "OIContactID"
    Private Const STR_BaseFilter As String = "Not IsNullOrEmpty([OIContactID]) And Not IsNullOrEmpty([FileAs])"
    Private Shared _timer As Threading.Timer

    Private Sub New()
    End Sub

    Public Shared Sub StartExport()
        Try
            If Common.OIConfigUser.DisableContactExport Then Return
            If Common.OIConfig.DisableDataExport AndAlso Not Common.BenutzerAbs.AdminModus Then Return
            Export()
            Dim minutes = Common.OIConfigUser.ContactSyncTimeIntervalMin
            If minutes > 0 AndAlso _timer Is Nothing Then
                _timer = New Threading.Timer(Sub(state) ExportSaved(), Nothing, TimeSpan.FromMinutes(minutes), TimeSpan.FromMinutes(minutes))
            End If
        Catch ex As Exception
            ex.Save("")
        End Try
    End Sub

    Private Shared Sub ExportSaved()
        Try
            Export()
        Catch ex As Exception
            ex.Save("")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the selected contacts into Outlook and returns how many were written; without the sync
    ''' view nothing is written.
    ''' </summary>
    Public Shared Function Export() As Integer
        Dim view = Views.LoadContactViewsUser().GetContactExporterView()
        If view Is Nothing Then Return 0
        Dim filter = STR_BaseFilter
        Dim viewFilter = GetActiveFilterString(view.XML)
        If viewFilter.IsNotEmptyOrWhiteSpace Then filter = "({0}) And ({1})".FormatWith(filter, viewFilter)

        Dim folder = Common.OutlookInstance.Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderContacts)
        Dim existing As New Dictionary(Of String, Outlook.ContactItem)
        For Each item In folder.Items
            Dim olContact = TryCast(item, Outlook.ContactItem)
            Dim prop = olContact?.UserProperties.Find(STR_OIContactID)
            If prop IsNot Nothing AndAlso prop.Value IsNot Nothing Then existing(CStr(prop.Value)) = olContact
        Next

        Dim count = 0
        Using uow = UnitOfWorkExtensions.CreateUnitOfWork()
            For Each contact In XPOExtension.GetContacts(uow, filter)
                Dim olContact As Outlook.ContactItem = Nothing
                If Not existing.TryGetValue(contact.OIContactID, olContact) Then
                    olContact = CType(folder.Items.Add(Outlook.OlItemType.olContactItem), Outlook.ContactItem)
                    olContact.UserProperties.Add(STR_OIContactID, Outlook.OlUserPropertyType.olText).Value = contact.OIContactID
                End If
                With olContact
                    .FileAs = contact.FileAs
                    .FirstName = contact.FirstName
                    .LastName = contact.LastName
                    .CompanyName = contact.CompanyName
                    .Email1Address = contact.Email1Address
                    .BusinessTelephoneNumber = contact.BusinessTelephoneNumber
                    .MobileTelephoneNumber = contact.MobileTelephoneNumber
                    .Save()
                End With
                count += 1
            Next
        End Using
        Return count
    End Function

    ''' <summary>
    ''' The grid filter saved in a view's layout (its ActiveFilterString property); empty when the
    ''' layout has none.
    ''' </summary>
    Friend Shared Function GetActiveFilterString(layoutXml As String) As String
        If layoutXml.IsEmptyOrWhiteSpace Then Return ""
        Dim filterElement = XDocument.Parse(layoutXml).Descendants().FirstOrDefault(Function(x) CStr(x.Attribute("name")) = "ActiveFilterString")
        Return If(filterElement?.Value, "")
    End Function

End Class
