Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo
Imports Elledex.Core
Imports Elledex.Core.Items

''' <summary>
''' Asked by the automatic mail import (Importer.StartAutoImportInAllFolderInbox) for each contact that
''' the import would create: when contacts with the same e-mail address, or the same company and last
''' name, exist already, the user takes one of them instead ("Vorhandenen verwenden"), keeps the new
''' contact ("Neu anlegen") or skips it ("Überspringen"). With the profile's AskRefresh the user also
''' says whether the contact taken keeps its values or gets the imported ones.
''' </summary>
Public Class DuplicateCheckForm

    Private Sub New(item As Importer.DuplicateCheckerItem, candidates As List(Of XPOContact))
        InitializeComponent()
        LabelNewContact.Text = "Neuer Kontakt: " & String.Join(", ", {item.Contact.FileAs, item.Contact.CompanyName, item.Contact.Email1Address}.Where(Function(x) x.IsNotEmptyOrWhiteSpace))
        For Each candidate In candidates
            ListViewContacts.Items.Add(New ListViewItem({candidate.FileAs, candidate.CompanyName, candidate.Email1Address}))
        Next
        ListViewContacts.Items(0).Selected = True
        TextBoxMailBody.Text = item.MailBody
    End Sub

    Public Shared Sub CheckForImport(item As Importer.DuplicateCheckerItem, owner As Form)
        Try
            If item Is Nothing OrElse item.Contact Is Nothing Then Return
            Using uow = UnitOfWorkExtensions.CreateUnitOfWork()
                Dim candidates = FindDuplicates(uow, item.Contact)
                If candidates.Count = 0 Then Return
                Using frm As New DuplicateCheckForm(item, candidates)
                    Select Case frm.ShowDialog(owner)
                        Case DialogResult.OK
                            If frm.ListViewContacts.SelectedIndices.Count = 0 Then Return
                            Dim existing = XPOExtension.TryGetContactItem(candidates(frm.ListViewContacts.SelectedIndices(0)))
                            If existing Is Nothing Then Return
                            If item.AskRefresh Then
                                existing.DoNotRefreshFromImport = ControlExtension.ShowMsgBox("Soll der vorhandene Kontakt die importierten Werte erhalten?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No
                            End If
                            item.Contact = existing
                        Case DialogResult.Ignore
                            item.Contact = Nothing
                    End Select
                End Using
            End Using
        Catch ex As Exception
            ex.Show("")
        End Try
    End Sub

    ''' <summary>
    ''' Stored contacts with the contact's e-mail address, or with its company and last name, each once.
    ''' </summary>
    Friend Shared Function FindDuplicates(session As Session, contact As ContactItem) As List(Of XPOContact)
        Dim found As New List(Of XPOContact)
        If contact.Email1Address.IsNotEmptyOrWhiteSpace Then
            found.AddRange(XPOExtension.GetContactsByEmailAddress(session, contact.Email1Address))
        End If
        If contact.CompanyName.IsNotEmptyOrWhiteSpace AndAlso contact.LastName.IsNotEmptyOrWhiteSpace Then
            Using sameName As New XPCollection(Of XPOContact)(session, CriteriaOperator.Parse("[CompanyName] = ? And [LastName] = ?", contact.CompanyName, contact.LastName))
                found.AddRange(sameName.ToList())
            End Using
        End If
        Return found.GroupBy(Function(x) x.Oid).Select(Function(g) g.First()).ToList()
    End Function

End Class
