' 017's tests (017's AssemblyInfo.vb lets Elledex.VbTests reach StartWizardForm.CreateConfig and MainForm's
' controls, which are Friend).
Imports System.IO
Imports AlroNex
Imports Elledex.Core
Imports Elledex.Core.Configuration
Imports Microsoft.Win32
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports Xunit

<Collection("XpoDefault")>
Public Class AlroNexTests

    Private Shared Function NewFolder() As String
        Return Path.Combine(Path.GetTempPath(), "alronex-" & Guid.NewGuid().ToString("N"))
    End Function

    ' Job: the install wizard (-i) writes OIConfigPath and a fresh configuration with master data.
    <Fact>
    Public Sub Wizard_WritesConfigPathAndFreshConfig()
        Dim folder = NewFolder()
        WithConfigPath(
            Sub()
                Dim configPath = StartWizardForm.CreateConfig(folder)
                Assert.Equal(configPath, Initializations.GetOIConfigPathFromRegisty())
                Assert.True(File.Exists(Path.Combine(folder, StartWizardForm.C_MASTERDATA_FILE_NAME)))
                Dim cfg = Config.Load(configPath)
                Assert.Equal(6, cfg.Documents.Index.Count)
                ' An existing configuration is kept: a second run does not overwrite it.
                cfg.SupportMailAdresse = "support@example.org"
                cfg.Save(configPath)
                StartWizardForm.CreateConfig(folder)
                Assert.Equal("support@example.org", Config.Load(configPath).SupportMailAdresse)
            End Sub)
    End Sub

    ' Job: MainForm loads the configuration the registry names (as the wizard left it); a setting changed
    ' there (a member of a part of the config, bound by BindConfigMembers) is saved by "Datei > Speichern"
    ' and read back by 009. A save that finds a required field empty shows a message box (the run then waits).
    <Fact>
    Public Sub MainForm_ChangedSettingIsSavedAndReadBack()
        WithConfigPath(
            Sub()
                Dim configPath = StartWizardForm.CreateConfig(NewFolder())
                Using frm As New MainForm()
                    frm.Show()
                    System.Windows.Forms.Application.DoEvents()
                    frm.TabCtrl.SelectedTab = frm.pVorgang ' the user opens the tab that holds the box
                    System.Windows.Forms.Application.DoEvents()
                    frm.chkLinux.Checked = True
                    ' the user ticks the file-name part "Datum" in its list
                    frm.CheckedListBoxControlFileParts.SetItemChecked(frm.CheckedListBoxControlFileParts.Items.FindIndex(Function(i) i.Description = "Datum"), True)
                    frm.txtVorwahl.Text = "49"
                    frm.txtEMailSupport.Text = "support@example.org"
                    FillEmptyBoxes(frm.Controls, Path.GetDirectoryName(configPath)) ' the fields "Speichern" requires
                    frm.SpeichernToolStripMenuItem.PerformClick()
                End Using
                Dim loaded = Config.Load(configPath)
                Assert.Equal("support@example.org", loaded.SupportMailAdresse)
                Assert.True(loaded.Documents.Linux)
                Assert.True(loaded.Documents.DocNameConfigValues.Datum > 0)
            End Sub)
    End Sub

    ' Job: exit (frmMain_FormClosing, joined to FormClosing) asks whether to save; "Yes" writes the change.
    <Fact>
    Public Sub Closing_AsksAndSavesOnYes()
        WithOwnConfigAndStore(
            Sub(configPath)
                Using frm As New MainForm()
                    frm.Show()
                    System.Windows.Forms.Application.DoEvents()
                    frm.TabCtrl.SelectedTab = frm.pVorgang
                    System.Windows.Forms.Application.DoEvents()
                    frm.chkLinux.Checked = True
                    frm.txtVorwahl.Text = "49"
                    frm.txtEMailSupport.Text = "support@example.org"
                    FillEmptyBoxes(frm.Controls, Path.GetDirectoryName(configPath))
                    Dim asked As String = Nothing
                    Dim reply = "Cancel"
                    Using answer As New System.Windows.Forms.Timer With {.Interval = 200}
                        AddHandler answer.Tick, Sub()
                                                    For Each box In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form)().Where(Function(f) f IsNot frm).ToList()
                                                        asked = box.Text
                                                        box.Controls.OfType(Of System.Windows.Forms.Button)().First(Function(b) b.Text.Replace("&", "") = reply).PerformClick()
                                                    Next
                                                End Sub
                        answer.Start()
                        ' "Cancel" keeps the window open and the configuration locked.
                        frm.Close()
                        Assert.True(frm.Visible)
                        Assert.NotNull(FileLock.GetLock(FileLock.LockTyp.Config))
                        reply = "Yes"
                        frm.Close()
                    End Using
                    Assert.NotNull(asked)
                End Using
                Assert.True(Config.Load(configPath).Documents.Linux)
            End Sub)
    End Sub

    Private Shared Sub FillEmptyBoxes(controls As System.Windows.Forms.Control.ControlCollection, text As String)
        For Each c As System.Windows.Forms.Control In controls
            If TypeOf c Is System.Windows.Forms.TextBox AndAlso c.Name <> "" AndAlso c.Enabled AndAlso c.Text.Trim() = "" Then c.Text = text
            FillEmptyBoxes(c.Controls, text)
        Next
    End Sub

    ' Job: "Adresse" (cmdAdresse) picks the address folder in Outlook's folder picker (the stand-in answers with
    ' the folder MAILSTORE_PICKFOLDER names); the configuration and the box then name that folder of the store.
    <Fact>
    Public Sub AddressFolderButton_SetsPickedFolder()
        WithOwnConfigAndStore(
            Sub(configPath)
                Environment.SetEnvironmentVariable("MAILSTORE_PICKFOLDER", "\\Elledex\Kontakte")
                Using frm As New MainForm()
                    frm.Show()
                    System.Windows.Forms.Application.DoEvents()
                    frm.TabCtrl.SelectedTab = frm.pPath ' the user opens the tab that holds the button
                    System.Windows.Forms.Application.DoEvents()
                    frm.cmdAdresse.PerformClick()
                    Assert.Equal("Elledex\Kontakte", Elledex.Core.Common.OIConfig.Outlook.Adresse.FolderPath)
                    Assert.Equal("Elledex\Kontakte", frm.txtAdresse.Text)
                    Assert.Equal(MailStore.Store.FindFolderByPath("Kontakte").EntryID, Elledex.Core.Common.OIConfig.Outlook.Adresse.EntryID)
                End Using
            End Sub)
    End Sub

    ' Job: "Vorgangszuständigkeit eines Users ändern" moves the activities of the configured task folder from
    ' one user to another; another user's activity stays.
    <Fact>
    Public Sub ChangeActivityOwner_MovesOnlyThatUsersActivities()
        WithOwnConfigAndStore(
            Sub(configPath)
                Elledex.Core.Common.StartOutlook()
                Dim folder = Elledex.Core.Common.OutlookInstance.Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderTasks)
                Elledex.Core.Common.OIConfig = Config.Load(configPath)
                Elledex.Core.Common.OIConfig.Outlook.Vorgang.EntryID = folder.EntryID
                For Each owner In {"Anna", "Bernd"}
                    Dim task As Outlook.TaskItem = folder.Items.Add()
                    task.UserProperties.Add("VorgangZustaendig", Outlook.OlUserPropertyType.olText).Value = owner
                    task.Save()
                Next
                Assert.Equal(1, frmChangeOIUser.ChangeUser("Anna", "Carla"))
                Dim owners = folder.Items.Cast(Of Outlook.TaskItem)().Select(Function(t) CStr(t.UserProperties.Find("VorgangZustaendig").Value)).OrderBy(Function(o) o)
                Assert.Equal({"Bernd", "Carla"}, owners)
            End Sub)
    End Sub

    ' Job: the Sharepoint tab saves the Microsoft Graph settings to API\DeviceCode\DeviceCode.xml beside the
    ' configuration (the API kind's configuration file). The tab is there with the licence's API module only: the test starts
    ' behind that check, with the API type it would set.
    <Fact>
    Public Sub SharepointSettings_SavedForMSGraph()
        Dim oldApi = APIOI.APITyp
        WithOwnConfigAndStore(
            Sub(configPath)
                Try
                    APIOI.APITyp = APIOI.Typ.DeviceCode
                    Using frm As New MainForm()
                        frm.Show()
                        System.Windows.Forms.Application.DoEvents()
                        frm.TabCtrl.SelectedTab = frm.pSharepoint
                        System.Windows.Forms.Application.DoEvents()
                        frm.TextBoxSharepointClientID.Text = "client-1"
                        frm.txtVorwahl.Text = "49"
                        frm.txtEMailSupport.Text = "support@example.org"
                        FillEmptyBoxes(frm.Controls, Path.GetDirectoryName(configPath))
                        frm.SpeichernToolStripMenuItem.PerformClick()
                    End Using
                    Dim saved As New Elledex.API.MSGraph.ConfigMSGraph()
                    Global.Elledex.Common.Extensions.Extensions.LoadFromFile(saved, Path.Combine(Path.GetDirectoryName(configPath), "API", "DeviceCode", "DeviceCode.xml"))
                    Assert.Equal("client-1", saved.ClientId)
                Finally
                    APIOI.APITyp = oldApi
                End Try
            End Sub)
    End Sub

    ' A fresh configuration (named in the registry) and a mail store of the test's own; both put back after.
    Private Shared Sub WithOwnConfigAndStore(body As Action(Of String))
        WithConfigPath(
            Sub()
                Dim oldStore = Environment.GetEnvironmentVariable("MAILSTORE_PATH")
                Try
                    Environment.SetEnvironmentVariable("MAILSTORE_PATH", NewFolder())
                    body(StartWizardForm.CreateConfig(NewFolder()))
                Finally
                    Environment.SetEnvironmentVariable("MAILSTORE_PATH", oldStore)
                    Environment.SetEnvironmentVariable("MAILSTORE_PICKFOLDER", Nothing)
                End Try
            End Sub)
    End Sub

    ' Job: "Formular-E-Mail einlesen" reads the subject of the mail the user selects in Outlook's explorer, which stays
    ' usable while 017's message box waits; a second try brings the same explorer forward.
    <Fact>
    Public Sub FormMail_ReadFromTheMailSelectedInOutlook()
        WithOwnConfigAndStore(
            Sub(configPath)
                Dim inbox = New Outlook.Application().Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderInbox)
                Dim mail = DirectCast(inbox.Items.Add(Outlook.OlItemType.olMailItem), Outlook.MailItem)
                mail.Subject = "Kontaktformular"
                mail.Body = "Name: Erika Muster" & vbCrLf & "Ort: Berlin"
                mail.Save()
                Using frm As New MainForm()
                    frm.Show()
                    Dim explorers As New List(Of System.Windows.Forms.Form)
                    Dim ticks = 0
                    Using answer As New System.Windows.Forms.Timer With {.Interval = 200}
                        AddHandler answer.Tick,
                            Sub()
                                Dim open = System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form)().ToList()
                                Dim explorer = open.LastOrDefault(Function(f) f.Text.StartsWith("Outlook - "))
                                Dim box = open.FirstOrDefault(Function(f) f IsNot frm AndAlso Not f.Text.StartsWith("Outlook - ") AndAlso f.Visible)
                                If box Is Nothing Then Return
                                Dim input = box.Controls.OfType(Of System.Windows.Forms.TextBox)().FirstOrDefault()
                                If input IsNot Nothing Then
                                    input.Text = "Web" ' the new profile's name
                                ElseIf explorer IsNot Nothing Then
                                    ticks += 1
                                    ' a window the box disabled, or one on a thread the box's loop doesn't pump, takes no clicks
                                    Dim usable = explorer.Enabled AndAlso Not explorer.InvokeRequired
                                    If Not usable AndAlso ticks < 25 Then Return
                                    If usable Then
                                        explorer.Controls.OfType(Of System.Windows.Forms.ListBox)().Single().SetSelected(0, True)
                                        explorers.Add(explorer)
                                    End If
                                End If
                                box.Controls.OfType(Of System.Windows.Forms.Button)().First(Function(b) b.Text.Replace("&", "") = "OK").PerformClick()
                            End Sub
                        answer.Start()
                        frm.NewProfile(False)
                        frm.ReadFormMail()
                        frm.ReadFormMail()
                    End Using
                    Assert.Equal("Kontaktformular", frm.txtSubjectFormMail.Text)
                    Assert.Contains("Ort", frm.RepositoryItemComboBox1.Items.Cast(Of String)()) ' the second field: the body's CRLF kept by the store
                    Assert.Equal(2, explorers.Count)
                    Assert.Same(explorers(0), explorers(1))
                    Assert.True(ticks < 25)
                End Using
            End Sub)
    End Sub

    ' Job: an import profile is saved to ElledexImport.xml and loaded again with its mappings.
    <Fact>
    Public Sub ImportProfile_SavedAndLoaded()
        Dim folder = NewFolder()
        Directory.CreateDirectory(folder)
        Dim file = Path.Combine(folder, "ElledexImport.xml")
        Dim settings As New ElledexImportSettings()
        Dim profile As New ElledexImportSettings.Profile() With {.ProfileName = "Web", .Seperator = ":"}
        profile.ContactMappings.Add(New ElledexImportSettings.Profile.Mapping() With {.ItemProperty = "LastName", .FieldName = "Name"})
        settings.Profiles.Add(profile)
        settings.Save(file)
        Dim loaded = ElledexImportSettings.Load(file)
        Assert.Equal("Web", loaded.Profiles.Single().ProfileName)
        Assert.Equal("Name", loaded.Profiles.Single().ContactMappings.Single().FieldName)
    End Sub

End Class
