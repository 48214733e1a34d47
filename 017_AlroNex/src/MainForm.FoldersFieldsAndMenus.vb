' Handles the main configuration form's events for choosing Outlook folders, file-system paths and
' field options, all writing into the shared Common.OIConfig object. Outlook folders come from
' pickers. They are appended to the appointment, contact and task lists there, either one at a
' time or by a recursive scan that sorts a whole folder tree by each folder's default item type.
' Whenever a config object is replaced or a bound list changes, the relevant binding source is
' reset so bound controls re-read their values. The isFormOpen flag marks handlers that fire while
' the form is still loading, so those skip prompts or state changes. File-menu handlers open the
' master data and root-path dialogs modally.
Imports System.ComponentModel
Imports Elledex.Core
Imports Elledex.Core.Configuration
Imports Microsoft.Office.Interop

Partial Public Class MainForm
    Inherits DevExpress.XtraEditors.XtraForm


    ' ############################################################################################
    ' Für Outlook-Ordner Konfiguration
    ' ############################################################################################

#Region "Outlook-Ordner Konfiguration"

    ''' <summary>
    ''' AddOLFolder runs first and CheckFolder runs second, so CheckFolder sees txtTermin's text as
    ''' it stands after AddOLFolder returns, compared against the appointment folder list.
    ''' </summary>
    Private Sub cmdTermin_Click(sender As Object, e As EventArgs) Handles cmdTermin.Click
        AddOLFolder(Common.OIConfig.Outlook.Termin)
        CheckFolder(txtTermin.Text, Common.OIConfig.Outlook.TerminArray)
    End Sub

    Private Sub cmdVorgang_Click(sender As Object, e As EventArgs) Handles cmdVorgang.Click
        AddOLFolder(Common.OIConfig.Outlook.Vorgang)
        CheckFolder(txtVorgang.Text, Common.OIConfig.Outlook.VorgangArray)
    End Sub

    ''' <summary>
    ''' Passes False so the archive columns stay visible for task folders; the address and
    ''' appointment list views below pass True to hide them.
    ''' </summary>
    Private Sub cmdVorgangWeitere_Click(sender As Object, e As EventArgs) Handles cmdVorgangWeitere.Click
        ShowOlFoldersView(Common.OIConfig.Outlook.VorgangArray, False)
    End Sub


    Private Sub cmdAdresseWeiter_Click(sender As Object, e As EventArgs) Handles cmdAdresseWeiter.Click
        ShowOlFoldersView(Common.OIConfig.Outlook.AdresseArray, True)
    End Sub

    Private Sub cmdTerminWeitere_Click(sender As Object, e As EventArgs) Handles cmdTerminWeitere.Click
        ShowOlFoldersView(Common.OIConfig.Outlook.TerminArray, True)
    End Sub

    Private Sub cmdTerminZN_Click(sender As Object, e As EventArgs) Handles cmdTerminZN.Click
        AddOLFolder(Common.OIConfig.Outlook.TerminZN)
    End Sub

    ''' <summary>
    ''' The editor's button clears the ZN folder by replacing the whole config entry with a fresh
    ''' OLFolderConfig. Bound controls keep showing the old object's values until
    ''' ResetBindings(False) makes them re-read; False means only values changed, not the schema.
    ''' </summary>
    Private Sub txtFolderPathZN_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles txtFolderPathZN.ButtonClick
        Common.OIConfig.Outlook.TerminZN = New Config.OutlookConfig.OLFolderConfig
        ConfigBindingSource.ResetBindings(False)
    End Sub


    Private Sub cmdRoot_Click(sender As Object, e As EventArgs) Handles cmdRoot.Click
        GetOlFoldersFromRoot()

    End Sub

    ''' <summary>
    ''' Same clear-and-rebind pattern as the ZN folder, applied to the root folder entry.
    ''' </summary>
    Private Sub FolderPathTextEdit_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles FolderPathTextEdit.ButtonClick
        Common.OIConfig.Outlook.Root = New Config.OutlookConfig.OLFolderConfig
        ConfigBindingSource.ResetBindings(False)
    End Sub

    ''' <summary>
    ''' Lets the user pick a folder through the Redemption session, stores it as the root path and
    ''' then scans its whole subtree into the folder lists; any exception goes to ShowError.
    ''' </summary>
    Private Sub GetOlFoldersFromRoot()
        Try
            Dim olFolder As Redemption.RDOFolder2 = Common.RDOSession.PickFolder()
            ' A cancelled or empty pick leaves both the root path and the folder lists untouched.
            If olFolder.IsNull Then Exit Sub
            ' Replace removes every occurrence of a double backslash, not only a leading one; for
            ' example "\\Postfach\Kalender" is stored as "Postfach\Kalender".
            Common.OIConfig.Outlook.Root.FolderPath = olFolder.FolderPath.Replace("\\", "")
            GetOlFolders(olFolder)

        Catch ex As Exception
            ShowError(ex, True, "")
        End Try
    End Sub

    ''' <summary>
    ''' Depth-first walk. Each folder is first filed by its DefaultItemType: appointments go to
    ''' TerminArray, contacts to AdresseArray and tasks to VorgangArray. Then its children are
    ''' visited. Folders of any other item type are not added, but their subfolders are still
    ''' scanned.
    ''' </summary>
    Private Sub GetOlFolders(folder As Redemption.RDOFolder2)
        Try
            Select Case folder.DefaultItemType
                Case Outlook.OlItemType.olAppointmentItem
                    AddOlFolderToConfig(Common.OIConfig.Outlook.TerminArray, folder)
                Case Outlook.OlItemType.olContactItem
                    AddOlFolderToConfig(Common.OIConfig.Outlook.AdresseArray, folder)
                Case Outlook.OlItemType.olTaskItem
                    AddOlFolderToConfig(Common.OIConfig.Outlook.VorgangArray, folder)
            End Select

            ' Each recursive call has its own Try, so an error inside one subtree is reported
            ' there and this loop carries on with the next sibling.
            For Each sub_folder As Redemption.RDOFolder2 In folder.Folders
                GetOlFolders(sub_folder)
            Next

        Catch ex As Exception
            ShowError(ex, True, "")
        End Try
    End Sub

    ''' <summary>
    ''' Declared WithEvents so the Add/Remove handlers below receive the dialog's events while it is
    ''' shown. A new instance is created on each call, and after disposal the field keeps pointing
    ''' at the disposed form until the next call.
    ''' </summary>
    Private WithEvents frmOlFolders As frmOlFolderView

    ''' <summary>
    ''' The list itself is set as the binding source's data source, so additions and removals made
    ''' in the dialog act directly on the config's list instance.
    ''' </summary>
    Private Sub ShowOlFoldersView(folders As List(Of Config.OutlookConfig.OLFolderConfig), hideArchiveColumns As Boolean)
        frmOlFolders = New frmOlFolderView
        frmOlFolders.FoldersArrayBindingSource.DataSource = folders
        If hideArchiveColumns Then
            frmOlFolders.HideArchiveColumns()
        End If
        ' ShowDialog blocks until the dialog closes; its add/remove events are handled during that
        ' time, and only then is it disposed.
        frmOlFolders.ShowDialog()
        frmOlFolders.Dispose()
    End Sub

    ''' <summary>
    ''' Picks through the Outlook object model rather than the Redemption session used by the root
    ''' scan. A short-lived RDO session then converts the Outlook folder, and the result is appended
    ''' to e.FolderArray, the list the dialog is showing.
    ''' </summary>
    Private Sub frmOlFolders_AddOlFolderEvent(ByVal sender As Object, ByVal e As frmOlFolderView.AddOlFolderEventArgs) Handles frmOlFolders.AddOlFolderEvent
        Dim rdoSession As Redemption.RDOSession = Nothing
        Try
            Dim olFolder As Outlook.MAPIFolder = Common.OutlookInstance.Session.PickFolder()
            If olFolder.IsNull Then Exit Sub
            rdoSession = RDOExtension.CreateRDOSession(True)
            AddOlFolderToConfig(e.FolderArray, rdoSession.GetRDOObjectFromOutlookObject(olFolder))
        Catch ex As Exception
            ex.Show("")
        Finally
            ' The ?. means a session that was never created, because the pick was cancelled or
            ' failed earlier, is not logged off; Nothing in the If condition counts as False.
            If rdoSession?.LoggedOn Then rdoSession.Logoff()
            rdoSession.ReleaseCom()
        End Try
    End Sub

    ''' <summary>
    ''' Only the task folder binding source is refreshed, whichever list the dialog was editing.
    ''' </summary>
    Private Sub frmOlFolders_RemoveOlFolderEvent(ByVal sender As Object, ByVal e As EventArgs) Handles frmOlFolders.RemoveOlFolderEvent
        VorgangArrayBindingSource.ResetBindings(False)
    End Sub

#End Region

    ' ##############################################
    ' Für Dokumente
    ' ##############################################

#Region "Dokumente"

    ''' <summary>
    ''' The file name is checked with a case-sensitive substring test. A path such as
    ''' "C:\Daten\Config.xml" is refused with a warning and the text box keeps its old value; any
    ''' other chosen file is accepted.
    ''' </summary>
    Private Sub cmdStammdaten_Click(sender As Object, e As EventArgs) Handles cmdStammdaten.Click
        With OpenFileDialog1
            .Title = "MasterData.xml"
            .Filter = "*.xml|*.xml|Alle Dateien *.*|*.*"
            .FilterIndex = 1
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                If .FileName.Contains("Config.xml") Then
                    ShowMsgBox(Me, "Weisen Sie die Masterdata.xml zu, NICHT die Outlook Elledex Config.xml", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    txtStammdaten.Text = .FileName
                End If

            End If
        End With
    End Sub

    ''' <summary>
    ''' The dialog opens at the current documents path. When AllowSpaceInDocPath is off, a choice
    ''' like "C:\Meine Dokumente" triggers the notice and an exit, leaving txtDokumente unchanged.
    ''' </summary>
    Private Sub cmdDokumente_Click(sender As Object, e As EventArgs) Handles cmdDokumente.Click
        With FolderBrowserDialog1
            .SelectedPath = txtDokumente.Text
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                If Not Common.OIConfig.Documents.AllowSpaceInDocPath AndAlso .SelectedPath.Contains(" ") Then
                    MsgBox("Die Option 'Leerzeichen im Dokumentenpfad zulassen' ist nicht aktiviert. Bitte wählen Sie einen Ordner-Pfad, der keine Leerzeichen enthält.", MsgBoxStyle.Information)
                    Exit Sub
                End If
                txtDokumente.Text = .SelectedPath

            End If
        End With
    End Sub

    ''' <summary>
    ''' Assigns one documents folder to every selected task folder row. At least one grid row must
    ''' be selected, and the same no-space rule applies as for the main documents path.
    ''' </summary>
    Private Sub cmdDokumenteWeitere_Click(sender As Object, e As EventArgs) Handles cmdDokumenteWeitere.Click
        Try
            If VorgangArrayDataGridView.SelectedRows.Count = 0 Then
                MsgBox("Bitte wählen Sie einen Vorgangsordner aus!", MsgBoxStyle.Information)
                Exit Sub
            End If
            With FolderBrowserDialog1
                .SelectedPath = txtDokumente.Text
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    If Not Common.OIConfig.Documents.AllowSpaceInDocPath AndAlso .SelectedPath.Contains(" ") Then
                        MsgBox("Die Option 'Leerzeichen im Dokumentenpfad zulassen' ist nicht aktiviert. Bitte wählen Sie einen Ordner-Pfad, der keine Leerzeichen enthält.", MsgBoxStyle.Information)
                        Exit Sub
                    End If
                    ' Each row's bound item is cast to OLFolderConfig and gets DocPath set; a row
                    ' whose cast or assignment fails is reported and the loop continues with the
                    ' remaining rows.
                    For Each selectedRow As DataGridViewRow In VorgangArrayDataGridView.SelectedRows
                        Try
                            DirectCast(selectedRow.DataBoundItem, Config.OutlookConfig.OLFolderConfig).DocPath = .SelectedPath
                        Catch ex As Exception
                            ex.Show("Es ist ein Fehler aufgetreten. Bitte öffnen SIe die Globale Konfiguration neu.")
                        End Try
                    Next
                    ' Both binding sources are reset so the grid and the config-bound controls
                    ' show the new DocPath values.
                    ConfigBindingSource.ResetBindings(False)
                    VorgangArrayBindingSource.ResetBindings(False)
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.TargetSite, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Hiding the New Folder button limits the choice to folders that already exist; after OK the
    ''' mail template folder is prepared.
    ''' </summary>
    Private Sub cmdVorlagen_Click(sender As Object, e As EventArgs) Handles cmdVorlagen.Click
        With FolderBrowserDialog1
            .Description = "Hier wird der Pfad der von Outlook Elledex benutzten Dokumentenvorlagen festgelegt, z.B. 'C:\OutlookElledex\Vorlagen'"
            .ShowNewFolderButton = False
            .SelectedPath = txtVorlagen.Text
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                txtVorlagen.Text = .SelectedPath
                ReadMailTemplates()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Does nothing when the template path does not exist. Otherwise it makes sure the mail
    ''' template subfolder exists.
    ''' </summary>
    Private Sub ReadMailTemplates()
        Try
            If Not IO.Directory.Exists(txtVorlagen.Text) Then Exit Sub
            ' For a template path of "C:\OutlookElledex\Vorlagen", this gives
            ' "C:\OutlookElledex\Vorlagen\E-Mail-Vorlagen".
            Dim mailTemplateDirectory As String = IO.Path.Combine(txtVorlagen.Text, "E-Mail-Vorlagen")
            ' A failure to create the subfolder ends the method quietly, with no message, unlike
            ' the outer ShowError path.
            If Not IO.Directory.Exists(mailTemplateDirectory) Then
                Try
                    IO.Directory.CreateDirectory(mailTemplateDirectory)
                Catch ex As Exception
                    'keine Rechten Fr. Vorlagen-Management
                    Exit Sub
                End Try
            End If


        Catch ex As Exception
            ShowError(ex, True, "")
        End Try
    End Sub

#End Region


    ' ######################################################################################################
    ' Events für die Validierung der Anmeldefelder
    ' ######################################################################################################

#Region "Events für Validierung von Anmeldefeldern"

#Region "Events für Anmeldeformularfelder"

    ''' <summary>
    ''' Skipped until isFormOpen is set, so loading saved settings does not change these controls.
    ''' Unchecking disables the number and combo box and resets the number to 0.
    ''' </summary>
    Private Sub chkIndexIstFirma_CheckedChanged(sender As Object, e As EventArgs) Handles chkIndexIstFirma.CheckedChanged
        If Not isFormOpen Then Exit Sub

        If chkIndexIstFirma.Checked Then
            numUDIndexIstFirma.Enabled = True
            cboIndexIs.Enabled = True
        Else
            numUDIndexIstFirma.Enabled = False
            numUDIndexIstFirma.Value = 0
            cboIndexIs.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' For indexes 1 to 3, enabling also ticks the matching Check box. Disabling greys out the text
    ''' box but keeps its text. The IsNotBlank option always follows the main check box.
    ''' </summary>
    Private Sub chkIndex1_CheckedChanged(sender As Object, e As EventArgs) Handles chkIndex1.CheckedChanged
        If chkIndex1.Checked Then
            chkIndex1Check.Enabled = True
            chkIndex1Check.Checked = True
            txtIndex1.Enabled = True
        Else
            chkIndex1Check.Enabled = False
            txtIndex1.Enabled = False
        End If
        chkIndex1IsNotBlank.Enabled = chkIndex1.Checked
    End Sub

    Private Sub chkIndex2_CheckedChanged(sender As Object, e As EventArgs) Handles chkIndex2.CheckedChanged
        If chkIndex2.Checked Then
            chkIndex2Check.Enabled = True
            chkIndex2Check.Checked = True
            txtIndex2.Enabled = True
        Else
            chkIndex2Check.Enabled = False
            txtIndex2.Enabled = False
        End If
        chkIndex2IsNotBlank.Enabled = chkIndex2.Checked
    End Sub

    Private Sub chkIndex3_CheckedChanged(sender As Object, e As EventArgs) Handles chkIndex3.CheckedChanged
        If chkIndex3.Checked Then
            chkIndex3Check.Enabled = True
            chkIndex3Check.Checked = True
            txtIndex3.Enabled = True
        Else
            chkIndex3Check.Enabled = False
            txtIndex3.Enabled = False
        End If
        chkIndex3IsNotBlank.Enabled = chkIndex3.Checked
    End Sub

    ''' <summary>
    ''' Unlike indexes 1 to 3, enabling index 4 does not tick chkIndex4Check; it keeps whatever
    ''' value it had. Indexes 5 and 6 follow the same pattern.
    ''' </summary>
    Private Sub chkIndex4_CheckedChanged(sender As Object, e As EventArgs) Handles chkIndex4.CheckedChanged
        If chkIndex4.Checked Then
            chkIndex4Check.Enabled = True
            txtIndex4.Enabled = True
        Else
            chkIndex4Check.Enabled = False
            txtIndex4.Enabled = False
        End If
        chkIndex4IsNotBlank.Enabled = chkIndex4.Checked
    End Sub

    Private Sub chkIndex5_CheckedChanged(sender As Object, e As EventArgs) Handles chkIndex5.CheckedChanged
        If chkIndex5.Checked Then
            chkIndex5Check.Enabled = True
            txtIndex5.Enabled = True
        Else
            chkIndex5Check.Enabled = False
            txtIndex5.Enabled = False
        End If
        chkIndex5IsNotBlank.Enabled = chkIndex5.Checked
    End Sub

    Private Sub chkIndex6_CheckedChanged(sender As Object, e As EventArgs) Handles chkIndex6.CheckedChanged
        If chkIndex6.Checked Then
            chkIndex6Check.Enabled = True
            txtIndex6.Enabled = True
        Else
            chkIndex6Check.Enabled = False
            txtIndex6.Enabled = False
        End If
        chkIndex6IsNotBlank.Enabled = chkIndex6.Checked
    End Sub

    ''' <summary>
    ''' The path-length hint appears only after the form is open, so loading a saved checked state
    ''' shows no message. Unchecking resets the depth value to 0. The contact ID and task ID
    ''' handlers below follow the same pattern.
    ''' </summary>
    Private Sub chkBetreffIsPath_CheckedChanged(sender As Object, e As EventArgs) Handles chkBetreffIsPath.CheckedChanged
        If chkBetreffIsPath.Checked Then
            numUDBetreffIsPath.Enabled = True
            If isFormOpen Then MsgBox("HINWEIS!" & vbNewLine & vbNewLine & "Wenn Sie diese Option wählen, kann es sein, dass Sie sehr schnell die maximale Pfadlänge von 255 Zeichen erreichen.", MsgBoxStyle.Information)
        Else
            numUDBetreffIsPath.Enabled = False
            numUDBetreffIsPath.Value = 0
        End If
    End Sub

    Private Sub CheckBoxOIContactIDisPath_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxOIContactIDisPath.CheckedChanged
        If CheckBoxOIContactIDisPath.Checked Then
            NumericUpDownOIContactIDisPath.Enabled = True
            If isFormOpen Then MsgBox("HINWEIS!" & vbNewLine & vbNewLine & "Wenn Sie diese Option wählen, kann es sein, dass Sie sehr schnell die maximale Pfadlänge von 255 Zeichen erreichen.", MsgBoxStyle.Information)
        Else
            NumericUpDownOIContactIDisPath.Enabled = False
            NumericUpDownOIContactIDisPath.Value = 0
        End If
    End Sub

    Private Sub CheckBoxOITaskIDisPath_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxOITaskIDisPath.CheckedChanged
        If CheckBoxOITaskIDisPath.Checked Then
            NumericUpDownOITaskIDisPath.Enabled = True
            If isFormOpen Then MsgBox("HINWEIS!" & vbNewLine & vbNewLine & "Wenn Sie diese Option wählen, kann es sein, dass Sie sehr schnell die maximale Pfadlänge von 255 Zeichen erreichen.", MsgBoxStyle.Information)
        Else
            NumericUpDownOITaskIDisPath.Enabled = False
            NumericUpDownOITaskIDisPath.Value = 0
        End If
    End Sub

    ''' <summary>
    ''' Tag works as a stash for the field text. Unchecking moves the text into Tag and clears the
    ''' box; checking puts it back. For example, "Firma" becomes Tag "Firma" with empty Text, and
    ''' re-checking shows "Firma" again. There is no isFormOpen guard, so this also runs when
    ''' Checked is set from code.
    ''' </summary>
    Private Sub chkAdrFeld1_CheckedChanged(sender As Object, e As EventArgs) Handles chkAdrFeld1.CheckedChanged
        If chkAdrFeld1.Checked Then
            txtAdrFeld1.Enabled = True
            chkAdrFeld1Check.Enabled = True
            txtAdrFeld1.Text = txtAdrFeld1.Tag
        Else
            chkAdrFeld1Check.Enabled = False
            txtAdrFeld1.Enabled = False
            txtAdrFeld1.Tag = txtAdrFeld1.Text
            txtAdrFeld1.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Same Tag stash pattern as address field 1; fields 3 to 8 below repeat it.
    ''' </summary>
    Private Sub chkAdrFeld2_CheckedChanged(sender As Object, e As EventArgs) Handles chkAdrFeld2.CheckedChanged
        If chkAdrFeld2.Checked Then
            txtAdrFeld2.Enabled = True
            chkAdrFeld2Check.Enabled = True
            txtAdrFeld2.Text = txtAdrFeld2.Tag
        Else
            chkAdrFeld2Check.Enabled = False
            txtAdrFeld2.Enabled = False
            txtAdrFeld2.Tag = txtAdrFeld2.Text
            txtAdrFeld2.Text = ""
        End If
    End Sub

    Private Sub chkAdrFeld3_CheckedChanged(sender As Object, e As EventArgs) Handles chkAdrFeld3.CheckedChanged
        If chkAdrFeld3.Checked Then
            txtAdrFeld3.Enabled = True
            chkAdrFeld3Check.Enabled = True
            txtAdrFeld3.Text = txtAdrFeld3.Tag
        Else
            chkAdrFeld3Check.Enabled = False
            txtAdrFeld3.Enabled = False
            txtAdrFeld3.Tag = txtAdrFeld3.Text
            txtAdrFeld3.Text = ""
        End If
    End Sub

    Private Sub chkAdrFeld4_CheckedChanged(sender As Object, e As EventArgs) Handles chkAdrFeld4.CheckedChanged
        If chkAdrFeld4.Checked Then
            txtAdrFeld4.Enabled = True
            chkAdrFeld4Check.Enabled = True
            txtAdrFeld4.Text = txtAdrFeld4.Tag
        Else
            chkAdrFeld4Check.Enabled = False
            txtAdrFeld4.Enabled = False
            txtAdrFeld4.Tag = txtAdrFeld4.Text
            txtAdrFeld4.Text = ""
        End If
    End Sub

    Private Sub chkAdrFeld5_CheckedChanged(sender As Object, e As EventArgs) Handles chkAdrFeld5.CheckedChanged
        If chkAdrFeld5.Checked Then
            txtAdrFeld5.Enabled = True
            chkAdrFeld5Check.Enabled = True
            txtAdrFeld5.Text = txtAdrFeld5.Tag
        Else
            chkAdrFeld5Check.Enabled = False
            txtAdrFeld5.Enabled = False
            txtAdrFeld5.Tag = txtAdrFeld5.Text
            txtAdrFeld5.Text = ""
        End If
    End Sub

    Private Sub chkAdrFeld6_CheckedChanged(sender As Object, e As EventArgs) Handles chkAdrFeld6.CheckedChanged
        If chkAdrFeld6.Checked Then
            txtAdrFeld6.Enabled = True
            chkAdrFeld6Check.Enabled = True
            txtAdrFeld6.Text = txtAdrFeld6.Tag
        Else
            chkAdrFeld6Check.Enabled = False
            txtAdrFeld6.Enabled = False
            txtAdrFeld6.Tag = txtAdrFeld6.Text
            txtAdrFeld6.Text = ""
        End If
    End Sub

    Private Sub chkAdrFeld7_CheckedChanged(sender As Object, e As EventArgs) Handles chkAdrFeld7.CheckedChanged
        If chkAdrFeld7.Checked Then
            txtAdrFeld7.Enabled = True
            chkAdrFeld7Check.Enabled = True
            txtAdrFeld7.Text = txtAdrFeld7.Tag
        Else
            chkAdrFeld7Check.Enabled = False
            txtAdrFeld7.Enabled = False
            txtAdrFeld7.Tag = txtAdrFeld7.Text
            txtAdrFeld7.Text = ""
        End If
    End Sub

    Private Sub chkAdrFeld8_CheckedChanged(sender As Object, e As EventArgs) Handles chkAdrFeld8.CheckedChanged
        If chkAdrFeld8.Checked Then
            txtAdrFeld8.Enabled = True
            chkAdrFeld8Check.Enabled = True
            txtAdrFeld8.Text = txtAdrFeld8.Tag
        Else
            chkAdrFeld8Check.Enabled = False
            txtAdrFeld8.Enabled = False
            txtAdrFeld8.Tag = txtAdrFeld8.Text
            txtAdrFeld8.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Same Tag stash and restore as the address fields, but the user fields have no companion
    ''' Check box to enable.
    ''' </summary>
    Private Sub chkAdrUser1_CheckedChanged(sender As Object, e As EventArgs) Handles chkAdrUser1.CheckedChanged
        If chkAdrUser1.Checked Then
            txtAdrUser1.Enabled = True
            txtAdrUser1.Text = txtAdrUser1.Tag
        Else
            txtAdrUser1.Enabled = False
            txtAdrUser1.Tag = txtAdrUser1.Text
            txtAdrUser1.Text = ""
        End If
    End Sub

    Private Sub chkAdrUser2_CheckedChanged(sender As Object, e As EventArgs) Handles chkAdrUser2.CheckedChanged
        If chkAdrUser2.Checked Then
            txtAdrUser2.Enabled = True
            txtAdrUser2.Text = txtAdrUser2.Tag
        Else
            txtAdrUser2.Enabled = False
            txtAdrUser2.Tag = txtAdrUser2.Text
            txtAdrUser2.Text = ""
        End If
    End Sub

    Private Sub chkAdrUser3_CheckedChanged(sender As Object, e As EventArgs) Handles chkAdrUser3.CheckedChanged
        If chkAdrUser3.Checked Then
            txtAdrUser3.Enabled = True
            txtAdrUser3.Text = txtAdrUser3.Tag
        Else
            txtAdrUser3.Enabled = False
            txtAdrUser3.Tag = txtAdrUser3.Text
            txtAdrUser3.Text = ""
        End If
    End Sub

    Private Sub chkAdrUser4_CheckedChanged(sender As Object, e As EventArgs) Handles chkAdrUser4.CheckedChanged
        If chkAdrUser4.Checked Then
            txtAdrUser4.Enabled = True
            txtAdrUser4.Text = txtAdrUser4.Tag
        Else
            txtAdrUser4.Enabled = False
            txtAdrUser4.Tag = txtAdrUser4.Text
            txtAdrUser4.Text = ""
        End If
    End Sub

#End Region

#End Region


    ' ############################################################################################
    ' Für Lizenzdaten
    ' ############################################################################################

#Region "Lizenzdaten"

    ''' <summary>
    ''' Handles changes to both the code and the name. Only the code is compared with the saved
    ''' LizenzCodeV13, so editing the name alone while the code still matches leaves the licence
    ''' display as it is.
    ''' </summary>
    Private Sub txtLizenzcode_TextChanged(sender As Object, e As EventArgs) Handles txtLizenzcode.TextChanged, txtLizenzname.TextChanged
        If isFormOpen AndAlso (Not txtLizenzcode.Text = Common.OIConfig.LizenzCodeV13) Then
            ' An empty LicenceInfo clears the shown licence details until the configuration is
            ' saved and reopened.
            LicenceInfoControl1.SetLicenceInfo(New LicenceInfo())
            LicenceInfoControl1.SetLicenceInfoText("Zur Anzeige die Globale Konfiguration speichern und erneut öffnen.")
        End If
    End Sub

#End Region


    ' ############################################################################################
    ' Für File-Menü
    ' ############################################################################################

    Private Sub BeendenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BeendenToolStripMenuItem.Click
        ' Closing the main form goes through the form's normal closing events.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Declared WithEvents so FormClosed can clear it; while it is non-null, the existing instance
    ''' is reused instead of creating a new one.
    ''' </summary>
    Private WithEvents mdbForm As Elledex.Forms.MasterDataForm

    ''' <summary>
    ''' Offers to save first: Yes calls SaveAll, No goes straight on, and Cancel leaves without
    ''' opening anything. The inner Try means a failed prompt or save is reported, but the master
    ''' data form still opens.
    ''' </summary>
    Private Sub AufrufStammdatenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AufrufStammdatenToolStripMenuItem.Click
        Try
            Try
                Select Case ShowMsgBox(Me, "Sie sollten nach Änderungen an der Globalen Konfiguration diese vorher speichern, bevor Sie die Stammdaten editieren!" & vbCrLf & "Möchten Sie diese nun speichern?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Case Windows.Forms.DialogResult.Yes
                        SaveAll()
                    Case Windows.Forms.DialogResult.No
                    Case Windows.Forms.DialogResult.Cancel
                        Exit Sub
                End Select
            Catch ex As Exception
                ex.Show("")
            End Try

            If mdbForm.IsNull Then
                mdbForm = New Elledex.Forms.MasterDataForm
            End If

            ' The form is shown modally; closing it raises FormClosed, whose handler sets mdbForm
            ' to Nothing.
            mdbForm.ShowDialog(Me)
            ' The ?. operators keep these lines from throwing once FormClosed has already set
            ' mdbForm to Nothing.
            If mdbForm?.WindowState = FormWindowState.Minimized Then mdbForm.WindowState = FormWindowState.Normal
            mdbForm?.Activate()

        Catch ex As Exception
            ShowError(ex, True, "")

        End Try

    End Sub
    Private Sub mdbForm_Closed(sender As Object, e As FormClosedEventArgs) Handles mdbForm.FormClosed
        mdbForm = Nothing
    End Sub

    ''' <summary>
    ''' Both old and new root fields start with the current documents path, and the Using block
    ''' disposes the dialog once it closes.
    ''' </summary>
    Private Sub DokumentenpfadÄndernToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DokumentenpfadÄndernToolStripMenuItem.Click

        Try
            Using frmChangeRootPath = New frmChangeRootPath
                frmChangeRootPath.txtNewRoot.Text = txtDokumente.Text
                frmChangeRootPath.txtOldRoot.Text = txtDokumente.Text
                frmChangeRootPath.ShowDialog(Me)
            End Using
        Catch ex As Exception
            ShowError(ex, True, "")
        End Try

    End Sub

End Class
