' Manages import profiles on the main form. Each profile maps Outlook contact and task properties
' to field names read from a sample form email, and also holds folder, subject and automation
' options. Selecting the import tab rebuilds the property lists, then loads profiles from the
' settings file or prompts for a first one, and fills the folder combos. LoadProfile pushes the
' selected profile into the controls, and SaveProfile writes control values back into
' currentProfile and saves the whole settings object. The property lists, importConfig and
' currentProfile are shared by all these methods. The New, Copy and Delete buttons first offer to
' save the current profile through AskSaveProfile.
Imports System.IO
Imports System.Runtime.InteropServices
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports Elledex.Core
Imports Elledex.Core.Configuration
Imports Elledex.Core.Configuration.Config.OutlookConfig
Imports Elledex.Core.ElledexImportSettings
Imports Elledex.Core.Items
Imports Outlook = Microsoft.Office.Interop.Outlook

Partial Public Class MainForm
    Inherits XtraForm

    ''' <summary>
    ''' Writable contact properties offered for mapping. SetItemProperties recognises this list by
    ''' reference, so it must stay a separate instance from taskProps.
    ''' </summary>
    Private contactProps As New List(Of Profile.Mapping)
    ''' <summary>
    ''' Task counterpart. Any list passed to SetItemProperties that is not contactProps receives the
    ''' task mapping.
    ''' </summary>
    Private taskProps As New List(Of Profile.Mapping)
    ''' <summary>
    ''' The whole loaded settings file. It is replaced on each LoadProfiles and saved as a unit, so
    ''' saving one profile writes every profile it holds.
    ''' </summary>
    Private importConfig As New ElledexImportSettings
    Private tmpFocusedRowHandle As Integer = -2
    Private WithEvents settings As New Settings

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Loads each tab's data when the tab is selected. Master data is loaded only once, while
    ''' Common.MDB is still null, from the path in txtStammdaten.
    ''' </summary>
    Private Sub TabCtrl_Selected(sender As Object, e As TabControlEventArgs) Handles TabCtrl.Selected
        Try
            If e.TabPage Is pElledexImport Then
                ReadOLItemProperties()
                If Common.MDB.IsNull Then Common.MDB = MasterData.LoadMasterData(txtStammdaten.Text)
            ElseIf e.TabPage Is pPhone Then
                LoadElledexPhoneConfig()
            ElseIf e.TabPage Is pSharepoint Then
                LoadSharepointConfig()
            End If
        Catch ex As Exception
            Common.ShowError(ex, True, "")
        End Try
    End Sub

    Private Sub cmdRefreshOLProperties_Click(sender As Object, e As EventArgs) Handles cmdRefreshOLProperties.Click
        ReadOLItemProperties()
    End Sub

    ''' <summary>
    ''' The property lists are filled before LoadProfiles runs, because LoadProfile merges the
    ''' profile's stored mappings into those lists.
    ''' </summary>
    Private Sub ReadOLItemProperties()
        Try
            cboSubjectImport.Properties.Items.Clear()


            Dim lst = ElledexImportSettings.GetTaskSubjectSettingsToArray
            cboSubjectImport.Properties.Items.AddRange(lst)
            ' Default selection only. LoadProfile later overrides it with the profile's stored
            ' index.
            cboSubjectImport.SelectedIndex = 0

            SetContactItemProps()
            SetTaskItemProps()


            ' Without a settings file, the user is prompted for a new profile name instead of
            ' loading profiles.
            If File.Exists(pathElledexImport) Then LoadProfiles() Else NewProfile(False)
            SetOLFolderNamesToCbo()
        Catch ex As Exception
            Common.ShowError(ex, True, "")
        End Try
    End Sub

    Private Sub SetContactItemProps()
        SetItemProperties(contactProps)
    End Sub

    Private Sub SetTaskItemProps()
        SetItemProperties(taskProps)
    End Sub

    ''' <summary>
    ''' Fills props with every writable Outlook property that has a name, then adds one
    ''' "UP"-prefixed entry per lstUP item. For example, a list item "Region" becomes "UPRegion".
    ''' Clearing first keeps repeated calls from duplicating entries.
    ''' </summary>
    Friend Sub SetItemProperties(props As ICollection(Of Profile.Mapping))
        Try
            Dim lstMapping As ICollection(Of MappingItem)
            If props Is contactProps Then
                lstMapping = ItemPropList.GetContactMapping
            Else
                lstMapping = ItemPropList.GetTaskMapping
            End If

            props.Clear()
            For Each mi As MappingItem In From x In lstMapping Where x.OlPropertyIsReadOnly = False And x.OlPropertyName.IsNotEmpty
                props.Add(New Profile.Mapping With {.ItemProperty = mi.OlPropertyName})
            Next
            For Each lvi As ListViewItem In lstUP.Items
                props.Add(New Profile.Mapping With {.ItemProperty = "UP" & lvi.Text})
            Next
        Catch ex As Exception
            Common.ShowError(ex, True, "")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the configuration file and populates the profiles in the combo box.
    ''' </summary>
    Public Sub LoadProfiles()
        Try
            ' Reloading replaces importConfig, so edits made to the previous profile objects and
            ' not yet saved are dropped.
            importConfig = ElledexImportSettings.Load(pathElledexImport)
            ' The combo is filled only when empty. Names added by NewProfile stay, and a reload
            ' does not add them twice.
            If cboProfile.Properties.Items.Count = 0 Then
                For Each p In importConfig.Profiles
                    cboProfile.Properties.Items.Add(p.ProfileName)
                Next
            End If
            If importConfig.Profiles.Count = 0 Then
                NewProfile(False)
                Exit Sub
            End If
            ' When nothing is selected, the first profile is shown.
            If cboProfile.EditValue = "" Then
                cboProfile.SelectedIndex = 0
            End If
            LoadProfile(CStr(cboProfile.EditValue))
        Catch ex As Exception
            ex.Show("")
        End Try
    End Sub


    ''' <summary>
    ''' Loads the settings of a specific profile into the application.
    ''' </summary>
    ''' <param name="profileName">The name of the profile to be loaded.</param>
    Public Sub LoadProfile(profileName As String)
        ' Picks the profile whose name equals the combo's current value. If no name matches,
        ' currentProfile keeps its previous object.
        Try
            For Each p In importConfig.Profiles
                If p.ProfileName = cboProfile.EditValue Then currentProfile = p : Exit For
            Next

            cboSeperator.EditValue = currentProfile.Seperator

            ' CopyList adds only mappings whose ItemProperty is not yet listed. The lists
            ' therefore hold the union of Outlook properties and the profile's mappings, and they
            ' grow across profile switches.
            CopyList(contactProps, currentProfile.ContactMappings)
            CopyList(taskProps, currentProfile.TaskMappings)

            ' Called with Nothing arguments to refresh the dependent page as if it had just been
            ' selected.
            TabCtrlElledexImort_SelectedPageChanged(Nothing, Nothing)
            Try
                ' An empty path is filled from the configured address folder and stored in the
                ' profile rather than selected in the combo. Errors are swallowed so the rest of
                ' the profile still loads.
                If currentProfile.ContactFolderPath = "" Then
                    currentProfile.ContactFolderPath = Common.OIConfig.Outlook.Adresse.FolderPath
                Else
                    cboOLFolderContact.SelectedItem = currentProfile.ContactFolderPath
                End If
            Catch ex As Exception

            End Try

            Try
                If currentProfile.TaskFolderPath = "" Then
                    currentProfile.TaskFolderPath = Common.OIConfig.Outlook.Vorgang.FolderPath
                Else
                    cboOLFolderTask.SelectedItem = currentProfile.TaskFolderPath
                End If
            Catch ex As Exception

            End Try

            Try
                ' The enum value is used as an index into cboSubjectImport, whose order comes from
                ' GetTaskSubjectSettingsToArray. An out-of-range index is ignored and the previous
                ' selection stays.
                cboSubjectImport.SelectedIndex = currentProfile.TaskSubjectSettings
            Catch ex As Exception

            End Try

            chkCreateContact.Checked = currentProfile.CreateConatct
            chkCreateTask.Checked = currentProfile.CreateTask
            chkAddFormMailToTask.Checked = currentProfile.AddFormMailToTask
            chkCreateTaskSeminar.Checked = currentProfile.CreateTaskSeminar
            txtSubjectFormMail.Text = currentProfile.SubjectFormMail

            RepositoryItemComboBox1.Items.Clear()
            RepositoryItemComboBox1.Items.AddRange(currentProfile.Fields)
            RadioGroupAskRefreshContact.EditValue = currentProfile.AskRefreshContact
            txtElledexImportSubjectSeminar.Text = currentProfile.SubjectSeminar

            txtDeletedItemsFolderPath.Text = currentProfile.DeletedItemsFolderPath

            ' RunAutomaticUser is a semicolon-separated list. For example, "A;;B" gives ["A","B"],
            ' because empty entries are dropped, and Nothing becomes an empty array.
            Dim arr = currentProfile.RunAutomaticUser.IfEmpty("").Split(New String() {";"}, StringSplitOptions.RemoveEmptyEntries)

            ' Events are locked while the items are rebuilt, so checking users here is not handled
            ' as a user edit.
            RunAutomaticUserCheckedComboBoxEdit.Properties.LockEvents()

            RunAutomaticUserCheckedComboBoxEdit.Properties.Items.Clear()
            ' Users are sorted by name, and each is checked when its name exactly matches a saved
            ' entry. Saved names that are not among the users do not appear.
            For Each u In Common.GetCurrentMDB("").Users.OrderBy(Function(x) x.Name)
                Dim c = arr.Any(Function(x) u.Name = x)
                RunAutomaticUserCheckedComboBoxEdit.Properties.Items.Add(u.Name, c)
            Next

            ' The tooltip repeats the checked users' text, which helps when the edit is too narrow
            ' to show it all.
            RunAutomaticUserCheckedComboBoxEdit.ToolTip = RunAutomaticUserCheckedComboBoxEdit.Text
            RunAutomaticUserCheckedComboBoxEdit.Properties.UnLockEvents()

        Catch ex As Exception
            Common.ShowError(ex, True, "")
        End Try
    End Sub

    ''' <summary>
    ''' The name prompt is prefilled with "Kopie von &lt;name&gt;" when copying. An empty result
    ''' adds nothing, and an exact duplicate name is rejected with a message.
    ''' </summary>
    Public Sub NewProfile(copy As Boolean)
        Try
            Dim s As String
            If copy Then
                s = Inputbox.Prompt("Bitte geben Sie hier einen neuen Profilnamen ein:", "ElledexImport", "Kopie von " & currentProfile.ProfileName, Me, False)
            Else
                s = Inputbox.Prompt("Bitte geben Sie hier einen neuen Profilnamen ein:", "ElledexImport", "", Me, False)
            End If
            If s <> "" Then
                For Each p In importConfig.Profiles
                    If p.ProfileName = s Then
                        MsgBox("Dieser Profilname wird schon verwendet. Bitte geben Sie einen neuen Namen ein.", vbInformation)
                        Exit Sub
                    End If
                Next
                If copy Then
                    ' A copy keeps all settings of the current profile under the new name. A fresh
                    ' profile starts with ":" as its separator.
                    currentProfile = currentProfile.Clone
                    currentProfile.ProfileName = s
                Else
                    currentProfile = Nothing
                    currentProfile = New Profile With {.ProfileName = s, .Seperator = ":"}
                End If


                importConfig.Profiles.Add(currentProfile)
                flagDontAskSaveProfile = True
                cboProfile.Properties.Items.Add(s)
                cboProfile.SelectedItem = s
                LoadProfile(s)
            End If
            ' Also reached when the prompt is cancelled. With no profile at all, the user is sent
            ' back to the first tab.
            If importConfig.Profiles.Count = 0 Then
                MsgBox("Es sind noch keine Profile vorhanden. Bitte legen Sie mindestens ein Profil an!", vbInformation)
                TabCtrl.SelectedIndex = 0
            End If
        Catch ex As Exception
            Common.ShowError(ex, True, "")
        End Try
    End Sub

    ''' <summary>
    ''' For each source mapping, adds a new mapping carrying only ItemProperty, unless dest already
    ''' contains that ItemProperty. Other fields of the source mapping are not copied, and
    ''' duplicates within source are added once.
    ''' </summary>
    Private Shared Sub CopyList(source As ICollection(Of ElledexImportSettings.Profile.Mapping), dest As ICollection(Of Profile.Mapping))
        Try
            For Each pm As ElledexImportSettings.Profile.Mapping In source
                Dim f As Boolean = False
                For Each destMapping In dest
                    If destMapping.ItemProperty = pm.ItemProperty Then f = True
                Next
                If Not f Then
                    Dim m As New Profile.Mapping With {
                        .ItemProperty = pm.ItemProperty}
                    dest.Add(m)
                End If
            Next
        Catch ex As Exception
            Common.ShowError(ex, True, "")
        End Try
    End Sub

    Public Sub SaveProfile()
        Try
            ' The selected index is converted straight to the enum, which relies on the combo
            ' order matching the enum values, as in LoadProfile.
            Dim subjectSettings As eTaskSubjectSettings = cboSubjectImport.SelectedIndex

            With currentProfile

                ' Only these values are read back from the controls. Fields, the mapping lists and
                ' the folder paths are changed on currentProfile directly elsewhere.
                If currentProfile IsNot Nothing Then
                    .CreateConatct = chkCreateContact.Checked
                    .CreateTask = chkCreateTask.Checked
                    .AddFormMailToTask = chkAddFormMailToTask.Checked
                    .CreateTaskSeminar = chkCreateTaskSeminar.Checked
                    .TaskSubjectSettings = subjectSettings
                    .SubjectSeminar = txtElledexImportSubjectSeminar.Text
                    currentProfile.DeletedItemsFolderPath = txtDeletedItemsFolderPath.Text
                    ' Saves the full settings to the main path, then a copy to the local import
                    ' path. A failure of the second save is ignored, so the first save still
                    ' counts.
                    importConfig.Save(pathElledexImport)
                    Try
                        importConfig.Save(Importer.GetLocalImportFilePath())
                    Catch ex As Exception
                        ' Hier wird am neuen Ort speichern versucht. Wird erstmal ignoriert!!
                    End Try
                End If
            End With
        Catch ex As Exception
            Common.ShowError(ex, True, "")
        End Try
    End Sub

    Public Sub DeleteProfile()
        Try
            ' Only a Yes result deletes the profile. Every other result leaves it untouched.
            Select Case MsgBox($"Möchten Sie das aktuelle Profil '{currentProfile.ProfileName}' wirklich löschen?", vbOKCancel + vbAbortRetryIgnore + vbQuestion + vbDefaultButton2, "ElledexImort")
                Case MsgBoxResult.Cancel
                    Exit Sub
                Case MsgBoxResult.Yes
                    ' The profile is removed before SaveProfile, so the saved file no longer
                    ' contains it, even though SaveProfile still writes control values into the
                    ' removed object.
                    importConfig.Profiles.Remove(currentProfile)
                    SaveProfile()
                    flagDontAskSaveProfile = True
                    cboProfile.Properties.Items.Remove(currentProfile.ProfileName)
                    ' A nonzero count is treated as True.
                    If importConfig.Profiles.Count Then
                        flagDontAskSaveProfile = True
                        cboProfile.SelectedIndex = 0
                        LoadProfile(CStr(cboProfile.EditValue))
                    Else
                        ' Deleting the last profile forces creation of a new one.
                        NewProfile(False)
                    End If
            End Select
        Catch ex As Exception
            Common.ShowError(ex, True, "")
        End Try
    End Sub


    ''' <summary>
    ''' Brings Outlook forward on a mail folder and waits for the user through a message box. It
    ''' then reads the subject and body of the first selected item. Each body line containing the
    ''' separator yields a field name from the text before it. For example, with ":" the line
    ''' "Street: Main" gives "Street".
    ''' </summary>
    Public Sub ReadFormMail()
        Dim explOinf As Outlook.Explorer = Nothing, expsOlInf As Outlook.Explorers = Nothing, nsOinf As Outlook.NameSpace = Nothing
        Dim mailItem As Object, selectedObjects As Outlook.Selection = Nothing

        Try
            nsOinf = Common.OutlookInstance.Session
            expsOlInf = Common.OutlookInstance.Explorers

            ' A nonzero count reuses the active explorer, which is switched to the Inbox when its
            ' folder's default item type is not mail (olMailItem is 0). Otherwise a new explorer
            ' is opened on the Inbox.
            If expsOlInf.Count Then
                explOinf = Common.OutlookInstance.ActiveExplorer()
                If explOinf.CurrentFolder.DefaultItemType Then explOinf.CurrentFolder = nsOinf.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderInbox)
            Else
                explOinf = expsOlInf.Add(nsOinf.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderInbox), Outlook.OlFolderDisplayMode.olFolderDisplayNormal)
            End If

            explOinf.Activate()
            ' The form is reactivated so the message box appears in front. The selection is read
            ' only after the user clicks OK.
            MyBase.Activate()
            MsgBox("Markieren Sie im Outlook die entsprechende Formular-E-Mail und klicken Sie dann OK!", vbInformation)

            selectedObjects = explOinf.Selection

            If selectedObjects.Count = 0 Then
                MsgBox("Sie haben noch keine E-Mail ausgewählt!", vbInformation)
                Exit Sub
            End If

            If selectedObjects.Count = 0 Then
                MsgBox("Sie haben kein Element ausgewählt!", vbInformation)
                Exit Sub
            Else
                ' Outlook collections are 1-based, and only the first selected item is used. The
                ' item is late-bound, so Subject and Body are resolved at runtime, and a failure
                ' is caught by the inner handler.
                mailItem = selectedObjects(1)
                If mailItem Is Nothing Then
                    MsgBox("Sie haben kein Element ausgewählt!", vbInformation)
                    Exit Sub
                End If
            End If

            Try
                txtSubjectFormMail.Text = mailItem.Subject

                Dim sep As String = currentProfile.Seperator
                Dim arr As String() = mailItem.Body.Split(vbCrLf)
                ' The field list is rebuilt starting with an empty entry, so a mapping can stay
                ' blank. Three sender pseudo-fields are appended at the end.
                currentProfile.Fields.Clear()
                currentProfile.Fields.Add("")
                For Each z In arr
                    If z.Contains(sep) Then
                        Dim nameAndValue = z.Split(sep)
                        Dim fieldName = Trim(nameAndValue(0))
                        Dim fieldValue = Trim(nameAndValue(1))
                        Dim neu = ""
                        ' Control characters such as tabs are removed from the name before
                        ' trimming. A name that ends up empty is skipped.
                        For Each c As Char In fieldName
                            If Char.IsControl(c) = False Then neu &= c
                        Next
                        fieldName = Trim(neu)
                        If fieldName <> "" Then currentProfile.Fields.Add(fieldName)
                    End If
                Next
                currentProfile.Fields.Add("Absender-Email-Adresse")
                currentProfile.Fields.Add("Absender-Email-Body")
                currentProfile.Fields.Add("Absender-Email-Subject")

                With RepositoryItemComboBox1
                    .Items.Clear()
                    .Items.AddRange(currentProfile.Fields)
                    ' The dropdown shows as many rows as there are items, up to 25. For example,
                    ' 10 items give 10 rows and 40 items give 25.
                    If .Items.Count < 26 Then
                        .DropDownRows = .Items.Count
                    Else
                        .DropDownRows = 25
                    End If
                End With

            Catch ex As Exception
                Common.ShowError(ex, True, "")
            End Try

        Catch ex As Exception
            Common.ShowError(ex, True, "")
        Finally
            ' The Finally block runs on every path, including the early Exit Sub returns, so all
            ' acquired COM references are released.
            OutlookExtension.ReleaseComObject(mailItem)
            OutlookExtension.ReleaseComObject(selectedObjects)
            OutlookExtension.ReleaseComObject(explOinf)
            OutlookExtension.ReleaseComObject(expsOlInf)
            OutlookExtension.ReleaseComObject(nsOinf)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only on Cancel, after reloading the profiles from the file so the controls show
    ''' the saved state again. Yes saves and No discards, and both return False so the caller
    ''' continues. A null profile returns False without asking.
    ''' </summary>
    Private Function AskSaveProfile() As Boolean
        If currentProfile.IsNull Then Return False
        Select Case MsgBox($"Möchten Sie das aktuelle Profil '{currentProfile.ProfileName}' speichern?", vbYesNoCancel + vbQuestion, "ElledexImort")
            Case MsgBoxResult.Cancel
                LoadProfiles()
                Return True
            Case MsgBoxResult.Yes
                SaveProfile()
        End Select
        Return False
    End Function


    ''' <summary>
    ''' Sets the folder names in the ComboBoxEdit (cboOLFolderContact and cboOLFolderTask) to the corresponding folder paths from the configuration.
    ''' </summary>
    Public Sub SetOLFolderNamesToCbo()
        Try
            ' The configured address folder comes first, then each additional one. Entries that
            ' fail are skipped, and the first entry is selected.
            With cboOLFolderContact
                .Properties.Items.Clear()

                .Properties.Items.Add(Common.OIConfig.Outlook.Adresse.FolderPath)
                For Each c As OLFolderConfig In Common.OIConfig.Outlook.AdresseArray
                    Try
                        .Properties.Items.Add(c.FolderPath)
                    Catch
                    End Try
                Next
                .SelectedIndex = 0
            End With

            With cboOLFolderTask
                .Properties.Items.Clear()
                .Properties.Items.Add(Common.OIConfig.Outlook.Vorgang.FolderPath)
                For Each c As OLFolderConfig In Common.OIConfig.Outlook.VorgangArray
                    Try
                        .Properties.Items.Add(c.FolderPath)
                    Catch ex As Exception
                    End Try
                Next
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            Common.ShowError(ex, True, "")
        End Try
    End Sub

    Private Sub cmdNewProfile_Click(sender As Object, e As EventArgs) Handles cmdNewProfile.Click
        ' True from AskSaveProfile means the user cancelled.
        If AskSaveProfile() = True Then Exit Sub
        NewProfile(False)
    End Sub

    Private Sub cmdCopyProfile_Click(sender As Object, e As EventArgs) Handles cmdCopyProfile.Click
        Try
            ' Exceptions from the save prompt or the copy are swallowed here.
            If AskSaveProfile() Then Exit Sub
            NewProfile(True)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdSaveSpeichern_Click(sender As Object, e As EventArgs) Handles cmdSaveSpeichern.Click
        SaveProfile()
    End Sub

    Private Sub cmdDeleteProfile_Click(sender As Object, e As EventArgs) Handles cmdDeleteProfile.Click
        ' When the combo shows a different profile than currentProfile, the user is first offered
        ' a save, and then the shown profile is loaded. DeleteProfile then targets the profile
        ' visible in the combo.
        If Not currentProfile.ProfileName = cboProfile.EditValue Then
            If AskSaveProfile() Then Exit Sub
            LoadProfile(CStr(cboProfile.EditValue))
        End If
        DeleteProfile()
    End Sub

    Private Sub cmdReadFormMail_Click(sender As Object, e As EventArgs) Handles cmdReadFormMail.Click
        ReadFormMail()
    End Sub

End Class
