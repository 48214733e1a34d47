' Loads the master data file and keeps the option pages of the main form in step with the shared
' configuration. LoadMDB reads an XML master data file through a temporary copy, stores the result
' in Common.MDB and binds its workings to the time standard combo box. The Init routines turn
' values from Common.OIConfig into control captions or items, and matching change handlers turn
' the captions back into values. Several handlers write only while isFormOpen is set. The phone
' page writes picked Outlook and file system folders into the bound phone config and then resets
' the binding source so the editors show them.
Imports Elledex
Imports Elledex.Core
Imports Redemption

Partial Public Class MainForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Variablen"
#End Region

    ''' <summary>
    ''' Does nothing unless the form is open and the path ends in ".xml" in any letter case. Other
    ''' extensions return silently, and a missing file changes nothing. The loader reads a temporary
    ''' copy, and Finally deletes that copy whether or not loading succeeds.
    ''' </summary>
    Sub LoadMDB()
        If isFormOpen Then
            Dim tmpMDBcopy As String = ""
            Try
                Dim MDBtoLoad As String = txtStammdaten.Text
                If isSPOOnlineModus Then
                    ' In SharePoint online mode only the file name is kept and joined to the local
                    ' config folder. Both "/" and "\" count as separators. "Cfg/md.xml" keeps
                    ' "\md.xml", separator included, so no extra one is added. Replace does not
                    ' change the length, so the index also fits the original string. A name with
                    ' no separator makes Substring throw, and the Catch reports it.
                    MDBtoLoad = spoLocalConfigFolder & MDBtoLoad.Substring(MDBtoLoad.Replace("/", "\").LastIndexOf("\"))
                End If

                If Not IO.Path.GetExtension(MDBtoLoad).ToLower = ".xml" Then
                    Exit Sub
                End If

                If IO.File.Exists(MDBtoLoad) Then
                    ' Builds a temp name whose extension is swapped for a counter plus ".xml", so
                    ' "tmpA1.tmp" becomes "tmpA11.xml". The loop asks for new temp names with a
                    ' rising counter until the resulting name does not yet exist.
                    Dim i As Integer = 1
                    Do
                        tmpMDBcopy = My.Computer.FileSystem.GetTempFileName
                        tmpMDBcopy = $"{tmpMDBcopy.Substring(0, tmpMDBcopy.LastIndexOf("."))}{i}.xml"
                        i += 1
                    Loop While IO.File.Exists(tmpMDBcopy)

                    IO.File.Copy(MDBtoLoad, tmpMDBcopy)
                    ' File.Copy keeps the source's attributes, so a read-only flag is cleared
                    ' here. Without this, File.Delete in Finally would fail on a read-only copy.
                    IO.File.SetAttributes(tmpMDBcopy, IO.FileAttributes.Normal)

                    ' Replaces the shared master data for the whole program. The combo box then
                    ' lists its workings by Name, and the configured standard is selected by that
                    ' same name.
                    Common.MDB = Core.Items.MasterData.LoadMasterData(tmpMDBcopy)
                    cboElledexTimeStandard.DataSource = Common.MDB.Workings
                    cboElledexTimeStandard.DisplayMember = "Name"
                    cboElledexTimeStandard.ValueMember = "Name"
                    cboElledexTimeStandard.SelectedItem = Common.OIConfig.ElledexTime.KSStandard
                    cboElledexTimeStandard.SelectedText = Common.OIConfig.ElledexTime.KSStandard
                End If
            Catch ex As Exception
                ex.Show
            Finally
                ' If no copy was made, tmpMDBcopy is still empty and Delete fails. The empty Catch
                ' swallows that and any other delete failure, so cleanup never hides the outcome
                ' of loading.
                Try
                    IO.File.Delete(tmpMDBcopy)
                Catch ex As Exception
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Cancelling the event suppresses the grid's default error dialog for values that cannot be
    ''' shown or parsed.
    ''' </summary>
    Private Sub VorgangArrayDataGridView_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles VorgangArrayDataGridView.DataError
        e.Cancel = True
    End Sub

    Private Sub KontaktToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KontaktToolStripMenuItem.Click
        Elledex.Forms.ContactFormController.ShowFormForCustomize()
    End Sub

    Private Sub VorgangToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VorgangToolStripMenuItem.Click
        Elledex.Forms.ActivityFormController.ShowFormForCustomize()
    End Sub

    Private Sub SpeichernToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SpeichernToolStripMenuItem.Click
        Try
            Me.SaveAll()
        Catch ex As Exception
            ex.Show("")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the check state of each list item straight into its IndexConfig object: 1 if checked,
    ''' 0 otherwise. Items with a null Value are skipped. A Value that does not convert to
    ''' IndexConfig throws, and ShowError reports it.
    ''' </summary>
    Private Sub SaveMailSubjectIndex()
        Try
            For Each CheckedListBoxItem As DevExpress.XtraEditors.Controls.CheckedListBoxItem In Me.CheckedListBoxControlMailSubjectIndex.Items

                Dim index As Core.Configuration.Config.DocumentConfig.IndexConfig = CheckedListBoxItem.Value
                If index.IsNotNull Then
                    If CheckedListBoxItem.CheckState = Windows.Forms.CheckState.Checked Then
                        index.MailSubjectIndexPosition = 1
                    Else
                        index.MailSubjectIndexPosition = 0
                    End If
                End If
            Next

        Catch ex As Exception
            Common.ShowError(ex, True)
        End Try
    End Sub

    Private Sub ReportdateienErsetzenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReportdateienErsetzenToolStripMenuItem.Click
        Call StartWizardForm.CheckOIReports(True)
    End Sub

    ''' <summary>
    ''' A BreakException from the dialog ends it without any message. Every other exception goes to
    ''' Common.ShowError.
    ''' </summary>
    Private Sub VorgangsZuständigkeitEinesUsersÄndernToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VorgangsZuständigkeitEinesUsersÄndernToolStripMenuItem.Click
        Try

            Using frm As New frmChangeOIUser
                frm.ShowDialog(Me)
            End Using
        Catch ex As BreakException
        Catch ex As Exception
            Common.ShowError(ex, True)
        End Try
    End Sub

    Private Sub GlobalesKonfigurationsverzeichnisÖffnenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GlobalesKonfigurationsverzeichnisÖffnenToolStripMenuItem.Click
        Try
            ' Passing a folder path to Process.Start opens it in the shell's file browser.
            Call Process.Start(Common.ConfigFolderPath)
        Catch ex As Exception
            ex.Show
        End Try
    End Sub

    Private Sub SimpleButtonCheckConnection_Click(sender As Object, e As EventArgs) Handles SimpleButtonCheckConnection.Click
        ' A full connection string takes precedence over the server name. If both fields are
        ' empty, no check runs.
        If SQLConnectionStringTextEdit.Text.IsNotEmpty Then
            Call Indexer.CheckSQLConnectionString(SQLConnectionStringTextEdit.Text)
        ElseIf SQLServerNameTextEdit.Text.IsNotEmpty Then
            ' Without a full connection string, a per-user database name is built from the Windows
            ' user name with spaces turned into underscores. User "A B" gives "Elledex_A_B". The
            ' check runs under the current Windows account.
            Call Indexer.CheckSQLConnectionString($"Data Source={SQLServerNameTextEdit.Text};Initial Catalog=Elledex_{System.Environment.UserName.Replace(" ", "_")};Integrated Security=True")
        End If
    End Sub

    Private Sub AufUpdatesPrüfenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AufUpdatesPrüfenToolStripMenuItem.Click
        Common.CheckForUpdates(True)
    End Sub


    ''' <summary>
    ''' One handler serves all three radio buttons. "Deactivate" is not stored: it is the state
    ''' where both flags are false. CheckedChanged fires on the radio being unchecked and on the one
    ''' being checked, so the last event leaves the final state. While isFormOpen is false, nothing
    ''' is written.
    ''' </summary>
    Private Sub raSearch_CheckedChanged(sender As Object, e As EventArgs) Handles raSearchAutoIndexDocFolders.CheckedChanged, raSearchRemote.CheckedChanged, raSearchDeactivate.CheckedChanged
        If isFormOpen Then
            Common.OIConfig.SearchAutoIndexDocFolders = raSearchAutoIndexDocFolders.Checked
            Common.OIConfig.SearchRemote = raSearchRemote.Checked
        End If
    End Sub

    ''' <summary>
    ''' Clearing first lets this run again without duplicate items. Each item's value is the enum
    ''' member itself, so the radio group's edit value maps directly to a RefreshOptions value. A
    ''' member not listed in the Select gets an empty caption.
    ''' </summary>
    Private Sub InitRadioGroupUPRefreshOptions()
        RadioGroupUPRefreshOptions.Properties.Items.Clear()

        For Each refreshOption As Core.Configuration.Config.UserPageOptions.RefreshOptions In [Enum].GetValues(GetType(Core.Configuration.Config.UserPageOptions.RefreshOptions))
            Dim OptionString As String = ""
            Select Case refreshOption
                Case Core.Configuration.Config.UserPageOptions.RefreshOptions.Always
                    OptionString = "Werte immer aus der Adresse aktualisieren"
                Case Core.Configuration.Config.UserPageOptions.RefreshOptions.Ask
                    OptionString = "Werte aus der Adresse auf Nachfrage aktualisieren"
                Case Core.Configuration.Config.UserPageOptions.RefreshOptions.None
                    OptionString = "Werte nie aus Adresse übernehmen"
            End Select
            RadioGroupUPRefreshOptions.Properties.Items.Add(New DevExpress.XtraEditors.Controls.RadioGroupItem(refreshOption, OptionString))
        Next

    End Sub

    ''' <summary>
    ''' The captions set here must match exactly the texts tested in
    ''' CboDecryptedEMailSaveOptions_SelectedIndexChanged, because the value makes its round trip
    ''' through the combo box Text. A value not listed leaves the text unchanged.
    ''' </summary>
    Private Sub InitCboDecryptedEMailSaveOptions()
        Select Case Common.OIConfig.Documents.SaveFormatDecryptedMSG
            Case Core.Configuration.Config.DocumentConfig.SaveFormatDecryptedMessage.Ask
                CboDecryptedEMailSaveOptions.Text = "Nachfragen"

            Case Core.Configuration.Config.DocumentConfig.SaveFormatDecryptedMessage.Encrypted
                CboDecryptedEMailSaveOptions.Text = "Entschlüsselt"

            Case Core.Configuration.Config.DocumentConfig.SaveFormatDecryptedMessage.Decrypted
                CboDecryptedEMailSaveOptions.Text = "Verschlüsselt"
        End Select
    End Sub

    ''' <summary>
    ''' The captions here must equal the ones cbolblPdfConvertDocType_SelectedIndexChanged tests.
    ''' The config value is stored only through that text mapping.
    ''' </summary>
    Private Sub InitCboPdfConvertDocType()
        Select Case Common.OIConfig.Documents.DocPDFConvert
            Case Core.Configuration.Config.DocumentConfig.DocPDFConvertTyp.Devex
                cboPdfConvertDocType.Text = "Standard"

            Case Core.Configuration.Config.DocumentConfig.DocPDFConvertTyp.Office
                cboPdfConvertDocType.Text = "Office"

            Case Core.Configuration.Config.DocumentConfig.DocPDFConvertTyp.PDFCreator
                cboPdfConvertDocType.Text = "PDFCreator"

        End Select
    End Sub

    ''' <summary>
    ''' Shared by both radio buttons. Only the local flag is stored, and roaming is the case where
    ''' it is false.
    ''' </summary>
    Private Sub RadioButtonRoamingFolder_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonRoamingFolder.CheckedChanged, RadioButtonLocalFolder.CheckedChanged
        If isFormOpen Then
            Common.OIConfig.UseLocalFolder = RadioButtonLocalFolder.Checked
        End If
    End Sub

    ''' <summary>
    ''' Text that matches none of the three captions leaves the stored format unchanged.
    ''' </summary>
    Private Sub CboDecryptedEMailSaveOptions_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboDecryptedEMailSaveOptions.SelectedIndexChanged
        Select Case CboDecryptedEMailSaveOptions.Text
            Case "Verschlüsselt"
                Common.OIConfig.Documents.SaveFormatDecryptedMSG = Core.Configuration.Config.DocumentConfig.SaveFormatDecryptedMessage.Decrypted
            Case "Entschlüsselt"
                Common.OIConfig.Documents.SaveFormatDecryptedMSG = Core.Configuration.Config.DocumentConfig.SaveFormatDecryptedMessage.Encrypted
            Case "Nachfragen"
                Common.OIConfig.Documents.SaveFormatDecryptedMSG = Core.Configuration.Config.DocumentConfig.SaveFormatDecryptedMessage.Ask
        End Select
    End Sub

    Private Sub cbolblPdfConvertDocType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPdfConvertDocType.SelectedIndexChanged
        Select Case cboPdfConvertDocType.Text
            Case "Standard"
                Common.OIConfig.Documents.DocPDFConvert = Core.Configuration.Config.DocumentConfig.DocPDFConvertTyp.Devex

            Case "Office"
                Common.OIConfig.Documents.DocPDFConvert = Core.Configuration.Config.DocumentConfig.DocPDFConvertTyp.Office

            Case "PDFCreator"
                Common.OIConfig.Documents.DocPDFConvert = Core.Configuration.Config.DocumentConfig.DocPDFConvertTyp.PDFCreator

        End Select
    End Sub
    Private Sub InitFileImportFolders()
        ' With Nothing, "?." yields Nothing and the If treats it as false, just as it does an
        ' empty array. In both cases the text box keeps its current text.
        If Common.OIConfig.FileImportFolders?.Length > 0 Then
            TextEditFileImportFolders.Text = Common.OIConfig.FileImportFolders.ConcatWith(";")
        End If

    End Sub
    ''' <summary>
    ''' The text is split on ";", so "C:\In;D:\Scan" gives two folders. A trailing ";" adds an empty
    ''' entry, and empty text stores one empty string.
    ''' </summary>
    Private Sub TextEditFileImportFolders_Validated(sender As Object, e As EventArgs) Handles TextEditFileImportFolders.Validated
        If TextEditFileImportFolders.Text.Contains(";") Then
            Common.OIConfig.FileImportFolders = TextEditFileImportFolders.Text.Split(";")
        Else
            Common.OIConfig.FileImportFolders = {TextEditFileImportFolders.Text}
        End If
    End Sub

    Private Sub frmMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Runs when the form is first displayed, on its UI thread.
        Core.SynchronizationContextManager.Initialize
    End Sub

    ''' <summary>
    ''' The Redemption picker returns Nothing on cancel, and then folderConfig is left untouched.
    ''' ByRef lets the caller's config property receive the new folder object, and the binding reset
    ''' makes the editors reread it.
    ''' </summary>
    Private Sub AddOLFolderPhone(ByRef folderConfig As Core.ElledexPhone.OLFolderConfig)
        Try

            Dim pickedFolder As RDOFolder = Common.RDOSession.PickFolder
            If pickedFolder.IsNotNull Then
                folderConfig = GetOLFolderFromRDOFolderPhone(DirectCast(pickedFolder, RDOFolder2))

                Me.ElledexPhoneConfigBindingSource.ResetBindings(True)
            End If
        Catch ex As Exception
            ex.Show()
        End Try
    End Sub
    ''' <summary>
    ''' Copies the entry ID, store ID, default item type and folder path. Every double backslash is
    ''' removed from the path, so "\\Mailbox\Journal" becomes "Mailbox\Journal". If a property read
    ''' fails, the error is shown and the partly filled object is still returned.
    ''' </summary>
    Private Function GetOLFolderFromRDOFolderPhone(folder As RDOFolder2) As Core.ElledexPhone.OLFolderConfig
        If folder.IsNull Then
            Return Nothing
        End If

        Dim olFolder As New Core.ElledexPhone.OLFolderConfig
        Try

            olFolder.EntryID = folder.EntryID
            olFolder.FolderPath = folder.FolderPath.Replace("\\", "")
            olFolder.StoreID = folder.StoreID
            olFolder.FolderType = folder.DefaultItemType
        Catch ex As Exception
            ex.Show("")
        End Try

        Return olFolder
    End Function

    ''' <summary>
    ''' The dialog opens at the current recording folder. A path with a space is refused while
    ''' spaces in document paths are not allowed, and folderPath then keeps its old value.
    ''' </summary>
    Private Sub AddFolderPhone(ByRef folderPath As String)
        With Me.FolderBrowserDialog1
            .SelectedPath = Me.RecordingFolderButtonEdit.Text
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                If Common.OIConfig.Documents.AllowSpaceInDocPath = False AndAlso .SelectedPath.Contains(" ") Then
                    MsgBox("Die Option 'Leerzeichen im Dokumentenpfad zulassen' ist nicht aktiviert. Bitte wählen Sie einen Ordner-Pfad, der keine Leerzeichen enthält.", MsgBoxStyle.Information)
                Else
                    folderPath = .SelectedPath
                    Me.ElledexPhoneConfigBindingSource.ResetBindings(True)
                End If
            End If
        End With
    End Sub

    Private Sub JournalFolderFolderPathButtonEdit_ButtonPressed(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles JournalFolderFolderPathButtonEdit.ButtonPressed
        Try

            With TryCast(Me.ElledexPhoneConfigBindingSource.DataSource, Core.ElledexPhone.Config)
                ' ByRef lets AddOLFolderPhone write the picked folder back into the bound phone
                ' config. If DataSource is not a ElledexPhone.Config, the member access throws
                ' and the Catch below reports it.
                AddOLFolderPhone(.JournalFolder)

                Me.ElledexPhoneConfigBindingSource.ResetBindings(True)
            End With

            ' Called directly so the journal check box is recomputed from the editor's text after
            ' the rebinding.
            Me.JournalFolderFolderPathButtonEdit_TextChanged(Nothing, Nothing)
        Catch ex As Exception
            ex.Show($"Es ist ein Fehler aufgetreten!{vbCrLf}{vbCrLf}Bitte versuchen Sie es erneut oder wenden sich an Ihren Administrator.")
        End Try
    End Sub
    ''' <summary>
    ''' The journal check box is derived from the path: non-blank turns it on and blank turns it
    ''' off. This overrides any manual change on every text change. Errors are ignored.
    ''' </summary>
    Private Sub JournalFolderFolderPathButtonEdit_TextChanged(sender As Object, e As EventArgs) Handles JournalFolderFolderPathButtonEdit.TextChanged
        Try
            If Me.JournalFolderFolderPathButtonEdit.Text.IsEmptyOrWhiteSpace Then
                Me.CheckEditCreateJournal.Checked = False
            Else
                Me.CheckEditCreateJournal.Checked = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub RecordingFolderButtonEdit_ButtonPressed(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles RecordingFolderButtonEdit.ButtonPressed
        Try
            With TryCast(Me.ElledexPhoneConfigBindingSource.DataSource, Core.ElledexPhone.Config)
                ' RecordingFolderPath is a property. VB passes it ByRef by copying the value in
                ' and writing it back after the call, which is how the chosen folder reaches the
                ' config.
                AddFolderPhone(.RecordingFolderPath)
                Me.ElledexPhoneConfigBindingSource.ResetBindings(True)
            End With
        Catch ex As Exception
            ex.Show($"Es ist ein Fehler aufgetreten!{vbCrLf}{vbCrLf}Bitte versuchen Sie es erneut oder wenden sich an Ihren Administrator.")
        End Try
    End Sub

    Private Sub SetIPContactIndexTypTXT()
        ' The captions must match the ones CheckEditIPContactIndexTyp_SelectedIndexChanged tests.
        ' Otherwise a value would not make the round trip.
        Select Case Me.phoneConfig.ContactIndexTyp
            Case Core.ElledexPhone.ContactsIndexTyp.IDOnly
                Me.CheckEditIPContactIndexTyp.Text = "Outlook Elledex"

            Case Core.ElledexPhone.ContactsIndexTyp.IDandPeronsal
                Me.CheckEditIPContactIndexTyp.Text = "Outlook Elledex & Persönliche Kontakte Ordner"

            Case Core.ElledexPhone.ContactsIndexTyp.IDandAll
                Me.CheckEditIPContactIndexTyp.Text = "Outlook Elledex & Alle Kontakte Ordner"
        End Select
    End Sub

    Private Sub CheckEditIPContactIndexTyp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CheckEditIPContactIndexTyp.SelectedIndexChanged
        Select Case Me.CheckEditIPContactIndexTyp.Text
            Case "Outlook Elledex"
                Me.phoneConfig.ContactIndexTyp = Core.ElledexPhone.ContactsIndexTyp.IDOnly

            Case "Outlook Elledex & Persönliche Kontakte Ordner"
                Me.phoneConfig.ContactIndexTyp = Core.ElledexPhone.ContactsIndexTyp.IDandPeronsal

            Case "Outlook Elledex & Alle Kontakte Ordner"
                Me.phoneConfig.ContactIndexTyp = Core.ElledexPhone.ContactsIndexTyp.IDandAll

        End Select
        ' Assigning phoneConfig as DataSource again rebinds every phone editor to the updated
        ' object.
        Me.ElledexPhoneConfigBindingSource.DataSource = Me.phoneConfig
    End Sub

    Private Sub CheckBoxZNInPerFolder_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxZNInPerFolder.CheckedChanged
        ' Checking replaces the appointment folder with a new, empty folder config, turns on the
        ' private calendar and disables the folder picker. Unchecking only re-enables the picker
        ' and keeps both values.
        If Me.CheckBoxZNInPerFolder.Checked Then
            Common.OIConfig.Outlook.TerminZN = New Core.Configuration.Config.OutlookConfig.OLFolderConfig
            Common.OIConfig.ElledexTime.UsePrivateCalender = True

            ' False means only the values are reread, with no change to the list schema, so the
            ' bound editors show the cleared folder.
            Me.ConfigBindingSource.ResetBindings(False)

            Me.cmdTerminZN.Enabled = False
        Else
            Me.cmdTerminZN.Enabled = True
        End If
    End Sub

    Private Sub DataGridViewSharepointConfigs_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewSharepointConfigs.CellValueChanged
        ' Editing the SharePoint root column normalises every configured entry, not just the
        ' edited row. An entry changes only if its suffix is blank and its root is a list or
        ' personal-drive page address with "?id=".
        If e.ColumnIndex = Me.DataGridViewSharepointConfigs.Columns(Me.SharepointRootDataGridViewTextBoxColumn.Name).Index Then
            Common.OIConfig?.SharePointConfigs?.ForEach(
                    Sub(x)
                        Try
                            If x.SharepointSufffix.IsEmptyOrWhiteSpace AndAlso x.SharepointRoot.ToLower.Contains(".aspx?id=") AndAlso x.SharepointRoot.ToLower.ContainsAny("onedrive.aspx", "/allitems.aspx") Then
                                ' The index is found in the lowercased root and applied to the
                                ' original string, which has the same length. The second Substring
                                ' drops the four characters of "?id=", so root
                                ' "R/AllItems.aspx?id=%2fs%2fa" gives idRaw "%2fs%2fa".
                                Dim idRaw As String = x.SharepointRoot.Substring(x.SharepointRoot.ToLower.IndexOf("?id=")).Substring(4)
                                x.SharepointSufffix = $"&parent={idRaw}"
                                ' "%2f" is upper-cased to "%2F". After the suffix is made to end
                                ' in "%2F", the last three characters are cut, so the suffix ends
                                ' without that marker.
                                x.SharepointSufffix = x.SharepointSufffix.Replace("%2f", "%2F").EnsureEndsWith("%2F")
                                x.SharepointSufffix = x.SharepointSufffix.Substring(0, x.SharepointSufffix.Length - 3)

                                If x.SharepointRoot?.EndsWith(".aspx") Then
                                    x.SharepointRoot = $"{x.SharepointRoot}?id={idRaw}"
                                Else
                                    x.SharepointRoot = x.SharepointRoot.Replace("%2f", "%2F").EnsureEndsWith("%2F")
                                End If
                            End If
                        Catch ex As Exception
                            ' A failure on one entry is only recorded through ex.Save, and ForEach
                            ' goes on with the rest.
                            ex.Save
                        End Try
                    End Sub)
        ElseIf e.ColumnIndex = Me.DataGridViewSharepointConfigs.Columns(Me.RootDataGridViewTextBoxColumn.Name).Index Then
            ' Editing the Root column makes every entry's Root end in a backslash.
            Common.OIConfig.SharePointConfigs?.ForEach(Sub(x) x.Root = x.Root.EnsureEndsWith("\"))
        End If


    End Sub

    Private Sub SimpleButtonShowSharepointHelp_Click(sender As Object, e As EventArgs) Handles SimpleButtonShowSharepointHelp.Click
        Try

            ' Opens the help document with its default handler. Failures are ignored.
            Process.Start("https://manuals.example/Zusatzmodul_Sharepoint.pdf")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SimpleButtonShowSharepointOnlineSettings_Click(sender As Object, e As EventArgs) Handles SimpleButtonShowSharepointOnlineSettings.Click
        Try
            ' With a client ID, the Azure portal opens at that app's registration page. Without
            ' one, it opens the list of registered apps. Failures are ignored.
            If configSharePoint.ClientId.IsNotEmptyOrWhiteSpace Then
                Process.Start($"https://aad.portal.azure.com/#blade/Microsoft_AAD_RegisteredApps/ApplicationMenuBlade/Overview/appId/{configSharePoint.ClientId}/isMSAApp/")
            Else
                Process.Start($"https://aad.portal.azure.com/#blade/Microsoft_AAD_IAM/ActiveDirectoryMenuBlade/RegisteredApps")
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
