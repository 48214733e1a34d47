' Event handlers for the import-settings tab copy each edited control value into the shared
' currentProfile, switch the mapping grid between the profile's contact and task mappings, and
' refill a combo box editor with lookup names from Common.MDB for the focused mapping row. Grid
' focus and selection changes drive SetTblToCbo, while the profile combo uses the
' flagDontAskSaveProfile one-shot flag to decide whether to prompt and reload. Dispose releases
' the designer components and the two owned child forms.
Imports DevExpress.XtraLayout
Imports Elledex.Core
Imports Elledex.Core.Items
Imports Elledex.Core.PDFSharp
Imports Elledex.Forms.Interface
Imports PGK.Extensions
Imports Redemption
Imports DevExpress.XtraEditors
Imports Elledex.API.MSGraph
Imports Common = Elledex.Core.Common

Partial Public Class MainForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Any exception, such as one raised while no profile is loaded, is discarded without a
    ''' message.
    ''' </summary>
    Private Sub cboSeperator_TextChanged(sender As Object, e As EventArgs) Handles cboSeperator.TextChanged
        Try
            currentProfile.Seperator = cboSeperator.EditValue
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SetTblToCbo()
        Try
            ' The focused row handle is stored in tmpFocusedRowHandle before the lookup list is
            ' rebuilt.
            tmpFocusedRowHandle = GridView1.FocusedRowHandle
            Dim row As ElledexImportSettings.Profile.Mapping
            row = GridView1.GetRow(GridView1.FocusedRowHandle)
            If row Is Nothing Then
                Return
            End If
            Dim s As String = row.ItemProperty
            ' The mapping's property name is turned into the name of a list on Common.MDB; for
            ' example "AdrIndex1" becomes "Index1" and "AdrFeld3" becomes "AdrField3". The Index
            ' test runs first, so a name matching both rules only gets the "Adr" removal.
            If s.Contains("Index") And Not s.Contains("IndexBez") Then
                s = s.Replace("Adr", "")
            ElseIf s.Contains("AdrFeld") And Not s.Contains("AdrFeldBez") Then
                s = s.Replace("AdrFeld", "AdrField")
            ElseIf s = "VorgangZustaendig" Or s = "AdrZustaendig" Then
                s = "Users"
            ElseIf s.Contains("Taetigkeiten") Then
                s = "Workings"
            ElseIf s.Contains("Subject") Then
                s = "Subjects"
            Else
                ' Properties with no matching list leave the editor with no items at all.
                RepositoryItemComboBox2.Items.Clear()
                Exit Sub
            End If
            With RepositoryItemComboBox2
                .Items.Clear()
                ' The list property named by s is read by name from Common.MDB, and each entry's
                ' Name is late bound; entries that are Nothing or lack a non-empty string Name are
                ' skipped.
                For Each value In ObjectExtensions.GetPropertyValue(Common.MDB, s)
                    If value IsNot Nothing AndAlso StringExtensions.IsNotEmpty(TryCast(value.Name, String)) Then
                        .Items.Add(value.Name)
                    End If
                Next
                ' The drop-down shows every item up to 25 rows; 10 items give 10 rows, while 30
                ' items give 25 rows with scrolling.
                If .Items.Count < 26 Then
                    .DropDownRows = .Items.Count
                Else
                    .DropDownRows = 25
                End If
            End With
        Catch ex As Exception
            Common.ShowError(ex, True, "")
        End Try
    End Sub

    Private Sub txtSubjectFormMail_TextChanged(sender As Object, e As EventArgs) _
        Handles txtSubjectFormMail.TextChanged
        Try
            currentProfile.SubjectFormMail = txtSubjectFormMail.Text
        Catch ex As Exception
            Common.ShowError(ex, True, "")
        End Try
    End Sub

    Private Sub TabCtrlElledexImort_SelectedPageChanged(sender As Object, e As DevExpress.XtraTab.TabPageChangedEventArgs _
                                  ) Handles TabCtrlElledexImort.SelectedPageChanged
        ' Before a profile is loaded, the grid keeps its current data source.
        If currentProfile Is Nothing Then
            Exit Sub
        End If
        If TabCtrlElledexImort.SelectedTabPage Is pElledexImportContact Then
            GridControl1.DataSource = currentProfile.ContactMappings
        Else
            GridControl1.DataSource = currentProfile.TaskMappings
        End If
    End Sub

    Private Sub cboOLFolderContact_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboOLFolderContact.SelectedIndexChanged
        Try
            If currentProfile Is Nothing Then
                Exit Sub
            End If
            currentProfile.ContactFolderPath = cboOLFolderContact.EditValue
        Catch ex As Exception
            Common.ShowError(ex, True, "")
        End Try
    End Sub

    Private Sub cboOLFolderTask_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboOLFolderTask.SelectedIndexChanged
        Try
            If currentProfile Is Nothing Then
                Exit Sub
            End If
            currentProfile.TaskFolderPath = cboOLFolderTask.EditValue
        Catch ex As Exception
            Common.ShowError(ex, True, "")
        End Try
    End Sub

    Private Sub GridView1_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs) Handles GridView1.SelectionChanged
        ' Each selection change in the mapping grid rebuilds the lookup list for the newly focused
        ' row.
        SetTblToCbo()
    End Sub

    Private Sub RadioGroupAskRefreshContact_SelectedIndexChanged(sender As Object, e As EventArgs) Handles _
        RadioGroupAskRefreshContact.SelectedIndexChanged
        Try
            currentProfile.AskRefreshContact = RadioGroupAskRefreshContact.EditValue
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub cboProfile_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboProfile.SelectedValueChanged
        Try
            ' The flag suppresses exactly one change event, so a selection changed by code skips
            ' both the save prompt and the reload, and the flag is cleared.
            If flagDontAskSaveProfile Then
                flagDontAskSaveProfile = False
                Exit Sub
            End If
            ' When AskSaveProfile returns True, the profile list is not reloaded.
            If AskSaveProfile() Then Exit Sub
            LoadProfiles()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdDeletedItemsFolderPath_Click(sender As Object, e As EventArgs) Handles _
        cmdDeletedItemsFolderPath.Click
        Try
            ' PickFolder returns Nothing when no folder is chosen, leaving the text box unchanged.
            Dim fld = Common.RDOSession.PickFolder()
            ' Each pair of backslashes is removed, so "\\Mailbox\Deleted Items" becomes
            ' "Mailbox\Deleted Items".
            If Not fld Is Nothing Then txtDeletedItemsFolderPath.Text = fld.GetFolderPath().Replace("\\", "")
        Catch ex As Exception
            Common.ShowError(ex, True, "")
        End Try
    End Sub

    Private Sub RunAutomaticUserCheckedComboBoxEdit_EditValueChanged(sender As Object, e As EventArgs) Handles _
        RunAutomaticUserCheckedComboBoxEdit.EditValueChanged
        Try
            If currentProfile.IsNotNull Then
                ' The checked items are stored with ";" alone as the separator, so "A; B" is saved
                ' as "A;B", while the tooltip keeps the displayed text.
                currentProfile.RunAutomaticUser = RunAutomaticUserCheckedComboBoxEdit.Text.Replace("; ", ";")
                RunAutomaticUserCheckedComboBoxEdit.ToolTip = RunAutomaticUserCheckedComboBoxEdit.Text
            End If
        Catch ex As Exception

        End Try
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        ' Owned resources are released only on explicit disposal, and each child form is set to
        ' Nothing so a second call skips it.
        If disposing Then
            If (components IsNot Nothing) Then
                components.Dispose()
            End If
            If Not frmOlFolders Is Nothing Then
                frmOlFolders.Dispose()
                frmOlFolders = Nothing
            End If
            If Not mdbForm Is Nothing Then
                mdbForm.Dispose()
                mdbForm = Nothing
            End If
        End If
        ' The base form is disposed whether or not disposing is True.
        MyBase.Dispose(disposing)
    End Sub

End Class
