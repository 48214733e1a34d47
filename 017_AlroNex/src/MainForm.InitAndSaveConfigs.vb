' Sets up and tears down the configuration editor form: Init reads the configuration path from the
' registry, running a setup wizard if the path is empty, and in online mode maps a web path to a
' local copy. It then loads the configuration, settings and master data, checks the current user
' and the config lock, and fills the editor controls from the loaded configuration. Later edits go
' back into OIConfig and its side configurations through the Save helpers, and the closing handler
' decides whether to save and releases the lock. The phone and Sharepoint side configurations
' share the same online-mode path rewrite, and the Outlook folder helpers turn a picked folder
' into an OLFolderConfig entry.
Imports System.IO
Imports DevExpress.XtraEditors.Controls
Imports Elledex.API.MSGraph
Imports Elledex.Core
Imports Elledex.Core.Configuration
Imports Elledex.Core.Configuration.Config
Imports Elledex.Core.Documents
Imports Elledex.Core.Items
Imports Elledex.Forms
Imports Microsoft.Office.Interop
Imports PGK.Extensions
Imports Redemption

Partial Public Class MainForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Each failure path shows a message and calls Application.Exit, which raises FormClosing;
    ''' isFormOpen decides whether that close asks to save and unlocks.
    ''' </summary>
    Private Sub Init()

        Try
            Dim configPath As String
            ' The in-memory store is set up before anything else runs, before the registry is even
            ' read.
            Indexer.InitInMemoryDataStore()
            configPath = Initializations.GetOIConfigPathFromRegisty

            ' With no registry entry, the wizard runs first and the registry is read again, so the
            ' wizard has to write the path there for startup to continue.
            If configPath.IsEmptyOrWhiteSpace Then
                Using setupForm As New StartWizardForm()
                    setupForm.ShowDialog()
                End Using

                configPath = Initializations.GetOIConfigPathFromRegisty
                If configPath.IsEmptyOrWhiteSpace Then
                    ShowMsgBox(Me, "Es konnte kein Pfad für die Konfiguration gefunden werden. Bitte überprüfen Sie in der Registry unter HKEY_CURRENT_USER\Software\Outlook Elledex\OIConfigPath den Pfad der Datei Outlook Elledex Config.xml", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Application.Exit()
                    Exit Sub
                End If
            End If
            ' Keeps the path as configured (possibly a web address) before configPath below is
            ' switched to the local copy.
            oiConfigPath = configPath
            If configPath.StartsWith("http") Then
                isSPOOnlineModus = True
                ' Blocks the UI thread until the fetch completes, because the next line builds the
                ' path from spoLocalConfigFolder.
                Task.Run(AddressOf GetLocalConfigFolder).Wait()
                ' The index comes from the slash-normalised copy but is applied to the original
                ' string, which has the same length, so the separator found there is kept; a path
                ' ending in /Config.xml appends /Config.xml to the local folder.
                configPath = spoLocalConfigFolder & configPath.Substring(configPath.Replace("/", "\").LastIndexOf("\"))
                ' Form design editing is turned off in online mode.
                FormulareEntwerfenToolStripMenuItem.Text = FormulareEntwerfenToolStripMenuItem.Text & " - Keine Unterstützung im Onlinemodus"
                FormulareEntwerfenToolStripMenuItem.Enabled = False
            End If

            If IO.File.Exists(configPath) Then
                OIConfig = Config.Load(configPath)
                ' The shared folders (form designs, reports, views) beside it, as the master data form lists them.
                Elledex.Core.Common.SetPublicPathMembers()
                ' The user (the profile's), the folder pickers and the form mail reader work on the running Outlook (started if none runs).
                Elledex.Core.Common.StartOutlook()
            Else
                ShowMsgBox($"Die Konfiguration konnte nicht gefunden werden. Bitte überprüfen Sie den Pfad: {vbNewLine + vbNewLine + configPath}")
                Application.Exit()
                Exit Sub
            End If

            ' Opening the file for write access and closing it at once checks write permission; a
            ' denied open throws UnauthorizedAccessException, which the outer handler reports
            ' before exiting.
            Dim fi As New System.IO.FileInfo(configPath)
            If fi.Exists Then
                Using stream = New FileStream(configPath, FileMode.Open, FileAccess.Write)
                End Using
            Else
                Exit Sub
            End If


            ' The index text boxes tested below get their content during this load, so the check
            ' boxes must be set after it.
            settings.Load(Me, isSPOOnlineModus, spoLocalConfigFolder)
            ' Puts ElledexImport.xml beside the configuration file, e.g. C:\OI\Config.xml gives
            ' C:\OI\ElledexImport.xml.
            pathElledexImport = IO.Path.Combine(IO.Path.GetDirectoryName(OIConfig.ConfigPath), "ElledexImport.xml")
            ' In online mode the import file sits in the local config folder rather than beside
            ' the online configuration path.
            If isSPOOnlineModus Then
                pathElledexImport = System.IO.Path.Combine(spoLocalConfigFolder, "ElledexImport.xml")
            End If
            ' Each index check box is ticked exactly when its text box has text, so an empty index
            ' name starts unchecked.
            If txtIndex1.Text = "" Then
                chkIndex1.Checked = False
            Else
                chkIndex1.Checked = True
            End If
            If txtIndex2.Text = "" Then
                chkIndex2.Checked = False
            Else
                chkIndex2.Checked = True
            End If
            If txtIndex3.Text = "" Then
                chkIndex3.Checked = False
            Else
                chkIndex3.Checked = True
            End If
            If txtIndex4.Text = "" Then
                chkIndex4.Checked = False
            Else
                chkIndex4.Checked = True
            End If
            If txtIndex5.Text = "" Then
                chkIndex5.Checked = False
            Else
                chkIndex5.Checked = True
            End If
            If txtIndex6.Text = "" Then
                chkIndex6.Checked = False
            Else
                chkIndex6.Checked = True
            End If
            cboTyp.SelectedIndex = 0

            lblUPBeschreibung.Text = "Hier haben Sie die Möglichkeit weitere Felder für Benutzerdaten in der Adresse und im Vorgang anzulegen. Tragen Sie den Namen der Variablen ein, wählen Sie den entsprechenden Typ aus und fügen Sie die Variable der Liste hinzu. Beachten Sie, dass Sie keine Sonder- oder Leerzeichen im Namen verwenden dürfen!"

            ' Set before the checks below so that only a completed start asks to save on close;
            ' every abort below sets it back to False before exiting.
            isFormOpen = True
            LoadMDB()

            ' Any answer other than Yes, for example when the lock is held elsewhere, ends the
            ' program before the form is filled.
            If Not FileLock.CheckLockAndAskUser(FileLock.LockTyp.Config, Nothing) = FileLock.LockResult.Yes Then
                isFormOpen = False
                Application.Exit()
                Exit Sub
            End If

            Try
                If MDB.IsNotNull Then
                    Dim user As MasterData.User = MDB.GetUserFromName(Benutzer)
                    ' The not-in-master-data, inactive and dummy checks reject the user only when
                    ' the master data has users; an empty user list admits anyone.
                    If user.IsNotInMDB Then
                        If MDB.Users.Count > 0 Then
                            ShowMsgBox(Me, "Der aktuelle Benutzer ist nicht in den Stammdaten.", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                            isFormOpen = False
                            Application.Exit()
                            Exit Sub
                        End If
                    End If
                    ' Non-admins are rejected only when at least one admin exists, so master data
                    ' without admins lets every user edit.
                    If Not user.AdminModus AndAlso MDB.GetAdminUserCount > 0 Then
                        ShowMsgBox(Me, "Sie haben keine Berechtigung die Konfiguration zu bearbeiten!", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        isFormOpen = False
                        Application.Exit()
                        Exit Sub
                    End If
                    If user.Inactiv Then
                        If MDB.Users.Count > 0 Then
                            ShowMsgBox(Me, "Der aktuelle Benutzer wurde deaktiviert.", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                            isFormOpen = False
                            Application.Exit()
                            Exit Sub
                        End If
                    End If
                    If user.DummyUser Then
                        If MDB.Users.Count > 0 Then
                            ShowMsgBox(Me, "Der aktuelle Benutzer kann nicht zum Starten genutzt werden!", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                            isFormOpen = False
                            Application.Exit()
                            Exit Sub
                        End If
                    End If
                Else
                    ShowMsgBox(Me, "Es ist ein Fehler beim Laden der Stammdaten aufgetreten. Führen Sie den Installationsassistenten erneut aus oder wenden sich an Ihren Administrator!", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    isFormOpen = False
                    Application.Exit()
                    Exit Sub
                End If
            Catch ex As Exception
                ' The exception is saved before the generic master data message, so the cause is
                ' kept even though the user sees no details.
                ex.Save
                ShowMsgBox(Me, "Es ist ein Fehler beim Laden der Stammdaten aufgetreten. Führen Sie den Installationsassistenten erneut aus oder wenden sich an Ihren Administrator!", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                isFormOpen = False
                Application.Exit()
                Exit Sub
            End Try

            ' Parts come sorted by their stored position; SaveFileNameParts later reads positions
            ' back from this same list order.
            Dim fileNameParts As ICollection(Of FileNameOptions.FileNamePart) = New FileNameOptions(OIConfig.Documents.DocNameConfigValues).GetFileNamePartsSorted()
            For Each dokPart In fileNameParts
                ' A stored position that IsBetween accepts for 1 and 15 shows the part as used in
                ' the file name; any other position shows it unchecked.
                If dokPart.Position.IsBetween(1, 15) Then
                    CheckedListBoxControlFileParts.Items.Add(dokPart, dokPart.Caption, CheckState.Checked, True)
                Else
                    CheckedListBoxControlFileParts.Items.Add(dokPart, dokPart.Caption, CheckState.Unchecked, True)
                End If
            Next
            For Each idxTXT In OIConfig.Documents.Index
                ' An index is part of the mail subject when its position is above zero.
                If idxTXT.MailSubjectIndexPosition > 0 Then
                    CheckedListBoxControlMailSubjectIndex.Items.Add(idxTXT, "Index" & idxTXT.Index.ToString, CheckState.Checked, True)
                Else
                    CheckedListBoxControlMailSubjectIndex.Items.Add(idxTXT, "Index" & idxTXT.Index.ToString, CheckState.Unchecked, True)
                End If
            Next
            APIOI.InitAPI(True)
            ' The Sharepoint tab is only kept for the DeviceCode API; other API types get their
            ' own configuration menu entry instead, but only when a function mode key is set.
            If APIOI.APITyp <> APIOI.Typ.DeviceCode Then
                TabCtrl.TabPages.Remove(pSharepoint)
                If APIOI.FunctionModeKey.IsNotEmptyOrWhiteSpace Then
                    ' The caption is the API type name plus "-Konfiguration", with any occurrence
                    ' of the DeviceCode name replaced by Sharepoint.
                    Dim sharepointConfigItem = New ToolStripMenuItem() With {.Text = $"{APIOI.APITyp.ToString.Replace(APIOI.Typ.DeviceCode.ToString, "Sharepoint")}-Konfiguration"}
                    ToolsToolStripMenuItem.DropDownItems.Add(sharepointConfigItem)

                    AddHandler sharepointConfigItem.Click, AddressOf APIOI.OpenConfig
                End If
            End If

            ' The auto-script controls stay hidden unless the licence name matches MUSTERMANN or
            ' the licence is flagged as internal.
            If OIConfig.LizenzName.ContainsEquivalenceTo("MUSTERMANN") OrElse OIConfig.IsLizenzFSIntern Then
                LabelAutoScript1.Visible = True
                LabelAutoScript2.Visible = True
                NumericUpDownSkriptIntervall.Visible = True
                TextBoxSkriptFileName.Visible = True
            End If

            ' The lock is taken only after every check has passed; the closing handler releases
            ' it.
            FileLock.LockAsync(FileLock.LockTyp.Config)
        Catch ex As UnauthorizedAccessException
            ShowMsgBox(Me, "Die Outlook AlroNex.xml konnte nicht geöffnet werden. Sie keine haben Berechtigung die Datei zu ändern!", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Application.Exit()
            Exit Sub
        Catch ex As Exception
            ex.ShowError(True)
        End Try

        ' Runs after the Try block, including when the general handler has only shown an error and
        ' not exited.
        gpTerminImport.Visible = OIConfig.EnableTimeImport
    End Sub
    ''' <summary>
    ''' Yes closes only if SaveAll reports success, Cancel keeps the form open, and No closes
    ''' without saving.
    ''' </summary>
    Private Sub frmMain_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If isFormOpen Then
            Try
                Select Case ShowMsgBox(Me, $"Möchten Sie die Konfiguration speichern?{vbNewLine & vbNewLine}Starten Sie Outlook zur Übernahme der neuen Einstellungen neu!", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Case DialogResult.Yes
                        e.Cancel = Not SaveAll()
                    Case DialogResult.Cancel
                        e.Cancel = True
                    Case DialogResult.No
                End Select
            Catch ex As Exception
                ex.Show()
            End Try
            ' The lock is released only when the close goes ahead, so a cancelled or failed save
            ' keeps it held.
            If Not e.Cancel Then FileLock.Unlock(FileLock.LockTyp.Config)

        End If

    End Sub

    ''' <summary>
    ''' Checked parts get consecutive positions in list order starting at 1 and unchecked parts get
    ''' 0; for Firma checked, Datum unchecked and Index1 checked this gives Firma 1, Datum 0, Index1
    ''' 2.
    ''' </summary>
    Private Sub SaveFileNameParts()
        Try
            ' Holds the next free position and advances only when a checked part takes it.
            Dim price As Integer = 1
            For Each item As CheckedListBoxItem In CheckedListBoxControlFileParts.Items
                Dim part As FileNameOptions.FileNamePart = item.Value
                ' Rows with no FileNamePart value are skipped and do not use up a position.
                If part.IsNotNull Then
                    Dim pos As Integer = 0
                    If item.CheckState = CheckState.Checked Then
                        pos = price
                        price += 1
                    End If
                    With OIConfig.Documents.DocNameConfigValues
                        ' A part name with no matching case leaves the configuration unchanged for
                        ' that part.
                        Select Case part.Name
                            Case FileNameOptions.NameParts.Firma
                                .Firma = pos
                            Case FileNameOptions.NameParts.Datum
                                .Datum = pos
                            Case FileNameOptions.NameParts.Index1
                                .Index1 = pos
                            Case FileNameOptions.NameParts.Index2
                                .Index2 = pos
                            Case FileNameOptions.NameParts.Index3
                                .Index3 = pos
                            Case FileNameOptions.NameParts.Index4
                                .Index4 = pos
                            Case FileNameOptions.NameParts.Index5
                                .Index5 = pos
                            Case FileNameOptions.NameParts.Index6
                                .Index6 = pos
                            Case FileNameOptions.NameParts.Nachname
                                .Lastname = pos
                            Case FileNameOptions.NameParts.Subject
                                .Subject = pos
                            Case FileNameOptions.NameParts.Vorlage
                                .Vorlage = pos
                            Case FileNameOptions.NameParts.SubjectDocument
                                .SubjectDocument = pos
                            Case FileNameOptions.NameParts.OITaskID
                                .OITaskID = pos
                            Case FileNameOptions.NameParts.EntryDate
                                .EntryDate = pos
                        End Select
                    End With
                End If
            Next
        Catch ex As Exception
            ex.ShowError(True)
        End Try

    End Sub
    Private Sub Init_Labels()
        Text = C_TITLE
    End Sub
    ''' <summary>
    ''' The phone configuration is built only on the first call; later calls rebind the object
    ''' already in memory, so unsaved edits persist while the form is open.
    ''' </summary>
    Private Sub LoadElledexPhoneConfig()
        Try
            Dim path = Initializations.GetPhoneConfigPathFromRegisty()
            If isSPOOnlineModus Then
                ' Same online-mode rewrite as in Init: the file name from the registry path is
                ' appended to the local config folder, keeping its leading separator.
                path = spoLocalConfigFolder & path.Substring(path.Replace("/", "\").LastIndexOf("\"))
            End If
            If phoneConfig.IsNull Then
                ' Defaults carry the licence name and "-" as code; they stay in use when no file
                ' exists at the path.
                phoneConfig = New Elledex.Core.ElledexPhone.Config()
                phoneConfig.LizenzName = OIConfig.LizenzName
                phoneConfig.LizenzCodeV7 = "-"
                If IO.File.Exists(path) Then
                    phoneConfig = Elledex.Core.ElledexPhone.Config.Load(path)
                End If
            End If
            ElledexPhoneConfigBindingSource.DataSource = phoneConfig
            ' The index type text is refreshed after rebinding so that it matches the bound
            ' configuration.
            SetIPContactIndexTypTXT()
        Catch ex As Exception
            ex.Show()
            ' On failure the editor returns to the first tab.
            TabCtrl.SelectedIndex = 0
        End Try

    End Sub

    Private Sub SaveElledexPhoneConfig()

        Try
            Dim path = Initializations.GetPhoneConfigPathFromRegisty()
            If isSPOOnlineModus Then
                path = spoLocalConfigFolder & path.Substring(path.Replace("/", "\").LastIndexOf("\"))
            End If
            ' Saving needs a non-blank licence name and code; the "-" default code from loading
            ' passes this check, so a new configuration can still be written.
            If phoneConfig.IsNotNull AndAlso phoneConfig.LizenzName.IsNotEmptyOrWhiteSpace AndAlso phoneConfig.LizenzCodeV7.IsNotEmptyOrWhiteSpace Then
                phoneConfig.Save(path)
            End If
        Catch ex As Exception
            ex.Show($"Die Elledex Phone Konfiguration konnte nicht gespeichert werden.{vbNewLine & vbNewLine}Bitte überprüfen Sie Ihre Berechtigungen oder wenden sich an Ihren Administrator!")
        End Try

    End Sub
    Private Sub LoadSharepointConfig()

        Try
            ' Loads only for the DeviceCode API and only once; later calls leave the binding
            ' unchanged.
            If APIOI.APITyp = APIOI.Typ.DeviceCode AndAlso configSharePoint.IsNull Then
                Dim path As String = APIOI.APIConfigPathGlobal
                configSharePoint = New ConfigMSGraph()
                If isSPOOnlineModus Then
                    ' Online mode reads the file name from the global path and looks for it in
                    ' API\MSGraph under the local config folder.
                    path = spoLocalConfigFolder & "\API\MSGraph\" & path.Substring(path.Replace("/", "\").LastIndexOf("\"))
                End If
                ' With no file, an empty ConfigMSGraph is still bound so that the tab can fill it.
                If IO.File.Exists(path) Then
                    Global.Elledex.Common.Extensions.Extensions.LoadFromFile(configSharePoint, path)
                End If
                SharepointConfigBindingSource.DataSource = configSharePoint

            End If
        Catch ex As Exception
            ex.Show()
            TabCtrl.SelectedIndex = 0
        End Try

    End Sub

    Private Sub SaveSharepointConfig()
        Try
            Dim path = APIOI.APIConfigPathGlobal
            ' Nothing is written unless a client ID has been entered.
            If APIOI.APITyp = APIOI.Typ.DeviceCode AndAlso configSharePoint.IsNotNull AndAlso configSharePoint.ClientId.IsNotEmptyOrWhiteSpace Then
                If isSPOOnlineModus Then
                    path = spoLocalConfigFolder & "\API\MSGraph\" & path.Substring(path.Replace("/", "\").LastIndexOf("\"))
                End If
                ' The folder is created first because the API\MSGraph subfolder may not exist yet
                ' in the local config folder.
                IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
                Global.Elledex.Common.Extensions.Extensions.SaveToFile(configSharePoint, path)
            End If
        Catch ex As Exception
            ex.Show($"Die Sharepoint-Konfiguration konnte nicht gespeichert werden.{vbNewLine & vbNewLine}Bitte überprüfen Sie Ihre Berechtigungen oder wenden sich an Ihren Administrator!")
        End Try

    End Sub

    ''' <summary>
    ''' Fills the given folderConfig in place from the folder the user picks in the running Outlook
    ''' session.
    ''' </summary>
    Private Sub AddOLFolder(folderConfig As Config.OutlookConfig.OLFolderConfig)
        Dim rdoSession As RDOSession = Nothing
        Try

            Dim folder As Outlook.MAPIFolder = OutlookInstance.Session.PickFolder

            ' PickFolder gives Nothing when the dialog is cancelled, and the session is then never
            ' created.
            If folder.IsNull Then Exit Sub
            rdoSession = CreateRDOSession(True)
            ' Passing folderConfig updates the existing entry, which skips the duplicate check in
            ' GetOLFolderFromRDOFolder.
            GetOLFolderFromRDOFolder(rdoSession.GetRDOObjectFromOutlookObject(folder), folderConfig)

            ConfigBindingSource.ResetBindings(False)

        Catch ex As Exception
            ex.Show
        Finally
            ' Runs on every exit, including the cancel path and errors.
            ReleaseCom(rdoSession)
        End Try

    End Sub

    ''' <summary>
    ''' Without a folderConfig argument, a new entry is created, or Nothing is returned if any
    ''' configured folder already has the same path; with one, that entry is overwritten whatever
    ''' its path.
    ''' </summary>
    Private Function GetOLFolderFromRDOFolder(folder As RDOFolder2, Optional folderConfig As Config.OutlookConfig.OLFolderConfig = Nothing) As Config.OutlookConfig.OLFolderConfig
        Try

            If folder.IsNull Then
                Return Nothing
            ElseIf folderConfig.IsNull AndAlso OIConfig.Outlook.GetAllFolders.Any(Function(fc) fc.FolderPath = folder.FolderPath.Replace("\\", "")) Then
                Return Nothing
            Else
                If folderConfig.IsNull Then folderConfig = New Config.OutlookConfig.OLFolderConfig
                With folderConfig
                    .EntryID = folder.EntryID
                    ' For example, \\Mailbox\Inbox is stored as Mailbox\Inbox.
                    .FolderPath = folder.FolderPath.Replace("\\", "")
                    .StoreID = folder.StoreID
                    ' The document path is taken from the current text of txtDokumente, not from
                    ' the folder.
                    .DocPath = txtDokumente.Text
                    .FolderType = folder.DefaultItemType
                    .StoreKind = folder.Store.StoreKind
                End With
            End If

        Catch ex As Exception
            ' After an error the entry is still returned, possibly only partly filled.
            ex.Show
        End Try
        Return folderConfig
    End Function


    ''' <summary>
    ''' The bindings and folder combo boxes are refreshed even when nothing was added because the
    ''' folder was a duplicate.
    ''' </summary>
    Private Sub AddOlFolderToConfig(folders As ICollection(Of Config.OutlookConfig.OLFolderConfig), folder As RDOFolder2)
        Try

            Dim configFolder = GetOLFolderFromRDOFolder(folder)
            If configFolder.IsNotNull Then folders.Add(configFolder)
            ConfigBindingSource.ResetBindings(False)
            VorgangArrayBindingSource.ResetBindings(False)
            SetOLFolderNamesToCbo()
        Catch ex As Exception
            ex.Show()
        End Try
    End Sub
    ''' <summary>
    ''' Removes only the first entry whose path equals the given one.
    ''' </summary>
    Private Sub CheckFolder(path As String, ByRef folders As List(Of Config.OutlookConfig.OLFolderConfig))
        For Each vfolder In folders
            If vfolder.FolderPath = path Then
                ' Leaving the loop right after Remove is required, since the For Each enumerator
                ' would throw on the next step after the list changes.
                folders.Remove(vfolder)
                Exit Sub
            End If
        Next
    End Sub
    Private Sub cmdAdresse_Click(sender As Object, e As EventArgs) Handles cmdAdresse.Click
        AddOLFolder(OIConfig.Outlook.Adresse)
        ' After the pick, the AdresseArray entry whose path equals txtAdresse.Text is dropped.
        CheckFolder(txtAdresse.Text, OIConfig.Outlook.AdresseArray)
    End Sub
End Class
