' Maintains the options form's user-defined Outlook field list, the order of file-name parts,
' several send options and the publishing of Outlook signatures to a shared templates folder.
' Custom fields live as ListView rows in lstUP, with sub-items for name, type, multiline flag "X"
' and caption, the type index in Tag and combo values in ToolTipText. DSCreate turns these rows
' into a dsUserProperties data set of Outlook property types, and DSLoad reads such a set back
' into the list. flagUPCaption is shared by the name, caption and value handlers and decides
' whether edits go into the selected row. Publishing signatures checks the target folder, clears
' it, then copies the local signature tree into it recursively.
Imports DevExpress.Docs
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports Elledex.Core
Imports Elledex.Core.Common
Imports Elledex.Core.Configuration
Imports Elledex.Core.Items
Imports Elledex.Forms

Partial Public Class MainForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Moves the selected file part one place up by removing it and reinserting it at index - 1,
    ''' then reselects it so repeated clicks keep moving the same item, e.g. index 2 becomes 1;
    ''' index 0 stays put.
    ''' </summary>
    Private Sub SimpleButtonFilePartUp_Click(sender As Object, e As EventArgs) Handles SimpleButtonFilePartUp.Click
        Try
            Dim itm As DevExpress.XtraEditors.Controls.CheckedListBoxItem = CheckedListBoxControlFileParts.SelectedItem
            If itm.IsNotNull Then
                Dim i = CheckedListBoxControlFileParts.SelectedIndex
                If i > 0 Then
                    CheckedListBoxControlFileParts.Items.Remove(itm)
                    i -= 1
                    CheckedListBoxControlFileParts.Items.Insert(i, itm)
                    CheckedListBoxControlFileParts.SelectedIndex = i
                End If
            End If
        Catch ex As Exception
            ShowError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of the up button: the item is reinserted at index + 1 unless it is already the last
    ''' of ItemCount entries.
    ''' </summary>
    Private Sub SimpleButtonFilePartDown_Click(sender As Object, e As EventArgs) Handles SimpleButtonFilePartDown.Click
        Try
            Dim itm As DevExpress.XtraEditors.Controls.CheckedListBoxItem = CheckedListBoxControlFileParts.SelectedItem
            If itm.IsNotNull Then
                Dim i As Int32 = CheckedListBoxControlFileParts.SelectedIndex
                If i < CheckedListBoxControlFileParts.ItemCount - 1 Then
                    CheckedListBoxControlFileParts.Items.Remove(itm)
                    i += 1
                    CheckedListBoxControlFileParts.Items.Insert(i, itm)
                    CheckedListBoxControlFileParts.SelectedIndex = i
                End If
            End If
        Catch ex As Exception
            ShowError(ex)
        End Try
    End Sub

#Region " Custom Fields "
    ''' <summary>
    ''' Fügt ein Benutzerdefiniertes Feld hinzu
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        cmdAdd_Click()
    End Sub

    ''' <summary>
    ''' Adds the name typed in txtUP as a new row, building sub-items in the fixed order name, type,
    ''' multiline, caption that DSCreate and DSLoad read by position.
    ''' </summary>
    Private Sub cmdAdd_Click()
        ' More than 50 entries only triggers a warning; the field is still added.
        If lstUP.Items.Count > 50 Then
            Me.ShowMsgBox("Wir empfehlen nicht mehr als 50 Benutzerdefinierte Variablen anzulegen, da es Outlookseitig zu Problemen führen könnte.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        ' Names are unique regardless of case, e.g. "Kunde" is refused when "KUNDE" exists.
        For Each lvi As ListViewItem In lstUP.Items
            If lvi.Text.Equals(txtUP.Text, StringComparison.InvariantCultureIgnoreCase) Then
                Me.ShowMsgBox($"Die Variable ist bereits vorhanden.{vbNewLine.Repeat(2)}Bitte wählen Sie einen anderen Namen aus!")
                Exit Sub
            End If
        Next
        With lstUP
            Dim ts As New ListViewItem(txtUP.Text) 'Name
            ' Combo values are only allowed for single-line text, so entering them forces the type
            ' to "Text" and clears multiline, with a notice if the user had chosen otherwise.
            If txtUPCBOValues.Text.IsNotEmptyOrWhiteSpace Then
                ts.ToolTipText = txtUPCBOValues.Text
                If chkMultiline.Checked OrElse cboTyp.Text <> "Text" Then
                    Me.ShowMsgBox("Aktuell werden nur einzeilige Textwerte für die Combobox unterstützt.{0}{0}Dies wird nun automatisch angepasst.{0}{0}Sollten Sie Interesse an anderen Werten haben schicken Sie uns bitte eine E-Mail an info@softwarehaus.example".FormatWith(vbNewLine))
                End If
                chkMultiline.Checked = False
                cboTyp.Text = "Text"
            End If
            ts.SubItems.Add(cboTyp.SelectedItem.ToString) 'Typ
            If chkMultiline.Checked Then
                ts.SubItems.Add("X") 'Multiline
            Else
                ts.SubItems.Add("") 'Multiline
            End If
            ts.SubItems.Add(txtUPCaption.Text) 'Caption
            ' Tag keeps the combo position; DSCreate casts it to UPType, so UPType values must
            ' match the cboTyp item order that DSLoad uses (0 Text, 1 YesNo, 2 Date, 3 Time, 4
            ' Currency, 5 Number, 6 Integer).
            ts.Tag = cboTyp.SelectedIndex
            If txtUPCBOValues.Text.IsNotEmptyOrWhiteSpace Then
                ts.ToolTipText = txtUPCBOValues.Text
            End If
            .Items.Add(ts)
        End With

        ' Resets the inputs for the next entry and puts the focus back on the name box.
        txtUP.Text = ""
        txtUPCaption.Text = ""
        txtUPCBOValues.Text = ""
        chkMultiline.Checked = False
        txtUP.Select()
        ' Preview needs at least one row, because DSCreate returns Nothing for an empty list.
        If lstUP.Items.Count > 0 Then
            cmdVorschau.Enabled = True
        Else
            cmdVorschau.Enabled = False
        End If

    End Sub

    Private Sub cboTyp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTyp.SelectedIndexChanged
        ' Position 0 is the text type, the only one for which multiline can be chosen.
        If cboTyp.SelectedIndex = 0 Then
            chkMultiline.Enabled = True
        Else
            chkMultiline.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Entfernt ein benutzerdefiniertes Feld
    ''' </summary>
    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        ' Needs a selected row; cmdRemove is only enabled by lstUP_SelectedIndexChanged while one
        ' exists.
        lstUP.SelectedItems(0).Remove()
        If lstUP.Items.Count > 0 Then
            cmdVorschau.Enabled = True
        Else
            cmdVorschau.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Nach oben verschieben
    ''' </summary>
    Private Sub cmdUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUp.Click
        ' Removes the selected row and reinserts it one position higher; the first row stays where
        ' it is.
        Dim tmp As ListViewItem
        Dim index = lstUP.SelectedIndices(0)
        If index <> 0 Then
            index -= 1
            tmp = lstUP.SelectedItems.Item(0)
            lstUP.SelectedItems(0).Remove()
            lstUP.Items.Insert(index, tmp)
        End If
    End Sub

    ''' <summary>
    ''' Nach unten verschieben
    ''' </summary>
    Private Sub cmdDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDown.Click
        ' Moves the selection down by taking the row below it and inserting that row in front of
        ' it, so the two swap places and the selected row stays selected.
        Dim tmp As ListViewItem
        Dim index = lstUP.SelectedIndices(0)
        If index <> lstUP.Items.Count - 1 Then
            tmp = lstUP.Items.Item(index + 1)
            lstUP.Items(index + 1).Remove()
            lstUP.Items.Insert(index, tmp)
        End If
    End Sub

    Private Sub txtUP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUP.KeyPress
        ' Enter in the name, type or multiline box acts like the add button, but only while cmdAdd
        ' is enabled, i.e. a name is present.
        If e.KeyChar = ControlChars.Cr And cmdAdd.Enabled = True Then
            cmdAdd_Click()
        End If
    End Sub

    Private Sub cboTyp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboTyp.KeyPress
        If e.KeyChar = ControlChars.Cr And cmdAdd.Enabled = True Then
            cmdAdd_Click()
        End If
    End Sub

    ''' <summary>
    ''' The caption mirrors the name while it is typed; flagUPCaption is raised around that copy so
    ''' the caption handler does not write it into the selected row.
    ''' </summary>
    Private Sub txtUP_EditValueChanged(sender As Object, e As EventArgs) Handles txtUP.EditValueChanged
        flagUPCaption = True
        txtUPCaption.Text = txtUP.Text
        flagUPCaption = False
        ' After this block the flag stays True whenever a name is being typed, which blocks
        ' caption and value edits from changing the selected row; an empty name reopens editing.
        If txtUP.Text = "" Then
            cmdAdd.Enabled = False
            flagUPCaption = False
        Else
            cmdAdd.Enabled = True
            flagUPCaption = True
        End If
    End Sub

    ''' <summary>
    ''' Writes caption edits straight into sub-item 3 of the selected row, unless the change came
    ''' from the name mirroring.
    ''' </summary>
    Private Sub txtUPCaption_TextChanged(sender As Object, e As EventArgs) Handles txtUPCaption.EditValueChanged
        Try
            If flagUPCaption Then Exit Sub
            If lstUP.SelectedItems.Count > 0 Then
                lstUP.SelectedItems(0).SubItems(3).Text = txtUPCaption.Text
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Value edits on an existing row are accepted only for single-line text rows; otherwise the
    ''' row keeps its old values and the user is told to create a new field.
    ''' </summary>
    Private Sub txtUPCBOValues_TextChanged(sender As Object, e As EventArgs) Handles txtUPCBOValues.TextChanged
        Try
            If flagUPCaption Then Exit Sub
            If lstUP.SelectedItems.Count > 0 Then
                Dim isMultiline As Boolean
                ' Any sub-item reading "X" marks the row as multiline.
                For Each ls As Object In lstUP.SelectedItems(0).SubItems
                    If ls.text.ToString = "X" Then
                        isMultiline = True
                        Exit For
                    End If
                Next
                If (txtUPCBOValues.Text.IsNotEmptyOrWhiteSpace AndAlso lstUP.SelectedItems(0).Tag <> UPType.Text) OrElse isMultiline Then
                    Me.ShowMsgBox("Aktuell werden nur einzeilige Textwerte für die Combobox unterstützt.{0}{0}Die Anpassungen werden NICHT übernommen.{0}{0}Legen Sie eine neue Variable an um die Combobox nutzen zu können.{0}{0}Sollten Sie Interesse an anderen Werten haben schicken Sie uns bitte eine E-Mail an info@softwarehaus.example".FormatWith(vbNewLine))
                Else
                    lstUP.SelectedItems(0).ToolTipText = txtUPCBOValues.Text
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub chkMultiline_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkMultiline.KeyPress
        If e.KeyChar = ControlChars.Cr And cmdAdd.Enabled = True Then
            cmdAdd_Click()
        End If
    End Sub

    ''' <summary>
    ''' Vorschau
    ''' </summary>
    Private Sub cmdVorschau_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVorschau.Click
        Using UPF As New UserPropertiesForm(DSCreate.UserProperty)
            UPF.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Builds one UserPropertyRow per list row, in list order, and returns Nothing when the list is
    ''' empty.
    ''' </summary>
    Friend Function DSCreate() As dsUserProperties
        If lstUP.Items.Count = 0 Then Return Nothing
        Dim dsUserProperties As New dsUserProperties
        For Each lvi As ListViewItem In lstUP.Items
            Dim rowUserProperty As dsUserProperties.UserPropertyRow = dsUserProperties.Tables(0).NewRow
            With rowUserProperty
                ' Stored names get the prefix "UP"; DSLoad cuts the first two characters to get
                ' the displayed name back.
                .Name = "UP" & lvi.Text
                If lvi.SubItems(2).Text = "X" Then .Multiline = True Else .Multiline = False
                .Caption = lvi.SubItems(3).Text
                ' Date and Time both map to the Outlook date-time type and are told apart only by
                ' Format, which DSLoad relies on to restore the right type.
                Select Case CType(lvi.Tag, UPType)
                    Case UPType.Currency
                        .Type = Microsoft.Office.Interop.Outlook.OlUserPropertyType.olCurrency
                    Case UPType.Date
                        .Type = Microsoft.Office.Interop.Outlook.OlUserPropertyType.olDateTime
                        .Format = Microsoft.Office.Interop.Outlook.OlFormatDateTime.olFormatDateTimeShortDateNumOnly
                    Case UPType.Integer
                        .Type = Microsoft.Office.Interop.Outlook.OlUserPropertyType.olInteger
                    Case UPType.Number
                        .Type = Microsoft.Office.Interop.Outlook.OlUserPropertyType.olNumber
                    Case UPType.Text
                        .Type = Microsoft.Office.Interop.Outlook.OlUserPropertyType.olText
                    Case UPType.Time
                        .Type = Microsoft.Office.Interop.Outlook.OlUserPropertyType.olDateTime
                        .Format = Microsoft.Office.Interop.Outlook.OlFormatDateTime.olFormatDateTimeShortTime
                    Case UPType.YesNo
                        .Type = Microsoft.Office.Interop.Outlook.OlUserPropertyType.olYesNo
                End Select
            End With
            If lvi.ToolTipText.IsNotEmptyOrWhiteSpace Then
                Dim tmp As String
                ' Splitting on ";" and joining again with one trailing separator removed gives
                ' back the same text, e.g. "a;b;" gives "a","b","" then "a;b;;" and finally
                ' "a;b;".
                Dim Arr() As String = lvi.ToolTipText.Split(";")
                tmp = ""
                EnumerableExtensions.ForEach(Arr, Sub(s As String) tmp &= $"{s};")
                If tmp.EndsWith(";") Then
                    tmp = tmp.Substring(0, tmp.Length - 1)
                End If
                rowUserProperty.CBOValues = tmp
            End If
            dsUserProperties.Tables(0).Rows.Add(rowUserProperty)
        Next
        Return dsUserProperties
    End Function

    ''' <summary>
    ''' Appends the rows of a data set to the list without clearing it first, rebuilding sub-items
    ''' in the same order as cmdAdd.
    ''' </summary>
    Friend Sub DSLoad(ds As dsUserProperties)
        For Each rowUserProperty As dsUserProperties.UserPropertyRow In ds.Tables(0).Rows
            Dim tsNEU As New ListViewItem(rowUserProperty.Name.Substring(2)) 'Den Namen auf das nötige Maß stauchen
            ' Each Outlook type picks the matching cboTyp entry by fixed position and sets Tag to
            ' the UPType value, e.g. olInteger takes item 6 and UPType.Integer.
            Select Case CType(rowUserProperty.Type, Microsoft.Office.Interop.Outlook.OlUserPropertyType)
                Case Microsoft.Office.Interop.Outlook.OlUserPropertyType.olCurrency
                    tsNEU.SubItems.Add(cboTyp.Items.Item(4))
                    tsNEU.Tag = UPType.Currency
                Case Microsoft.Office.Interop.Outlook.OlUserPropertyType.olDateTime
                    If rowUserProperty.Format = Microsoft.Office.Interop.Outlook.OlFormatDateTime.olFormatDateTimeShortDateNumOnly Then
                        tsNEU.SubItems.Add(cboTyp.Items.Item(2))
                        tsNEU.Tag = UPType.Date
                    End If
                    If rowUserProperty.Format = Microsoft.Office.Interop.Outlook.OlFormatDateTime.olFormatDateTimeShortTime Then
                        tsNEU.SubItems.Add(cboTyp.Items.Item(3))
                        tsNEU.Tag = UPType.Time
                    End If
                Case Microsoft.Office.Interop.Outlook.OlUserPropertyType.olInteger
                    tsNEU.SubItems.Add(cboTyp.Items.Item(6))
                    tsNEU.Tag = UPType.Integer
                Case Microsoft.Office.Interop.Outlook.OlUserPropertyType.olNumber
                    tsNEU.SubItems.Add(cboTyp.Items.Item(5))
                    tsNEU.Tag = UPType.Number
                Case Microsoft.Office.Interop.Outlook.OlUserPropertyType.olText
                    tsNEU.SubItems.Add(cboTyp.Items.Item(0))
                    tsNEU.Tag = UPType.Text
                Case Microsoft.Office.Interop.Outlook.OlUserPropertyType.olYesNo
                    tsNEU.SubItems.Add(cboTyp.Items.Item(1))
                    tsNEU.Tag = UPType.YesNo
            End Select
            If rowUserProperty.Multiline Then
                tsNEU.SubItems.Add("X")
            Else
                tsNEU.SubItems.Add("")
            End If
            ' Caption and combo values can be null in the data set and are read as empty text.
            If rowUserProperty.IsCaptionNull Then
                tsNEU.SubItems.Add("")
            Else
                tsNEU.SubItems.Add(rowUserProperty.Caption)
            End If
            If Not rowUserProperty.IsCBOValuesNull AndAlso rowUserProperty.CBOValues?.ToString.IsNotEmptyOrWhiteSpace Then
                tsNEU.ToolTipText = rowUserProperty.CBOValues
            End If
            lstUP.Items.Add(tsNEU)

        Next
        ' Enabled without checking the row count, so it is on even when the data set held no rows.
        cmdVorschau.Enabled = True
    End Sub

    ''' <summary>
    ''' Selecting a row loads its caption and combo values into the edit boxes and clears the name
    ''' box, so later edits change that row rather than creating a new one.
    ''' </summary>
    Private Sub lstUP_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstUP.SelectedIndexChanged
        If lstUP.SelectedItems.Count > 0 Then
            cmdRemove.Enabled = True
            cmdUp.Enabled = True
            cmdDown.Enabled = True
            txtUPCaption.Text = lstUP.SelectedItems(0).SubItems(3).Text
            txtUPCBOValues.Text = lstUP.SelectedItems(0).ToolTipText
            txtUP.Text = ""
        Else
            cmdRemove.Enabled = False
            cmdUp.Enabled = False
            cmdDown.Enabled = False
        End If
    End Sub
#End Region

    Private Sub cboSendOptions_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSendOptions.SelectedIndexChanged
        ' The choice is written to OIConfig only while isFormOpen is set, so setting the combo at
        ' other times leaves the configuration unchanged.
        If isFormOpen Then
            OIConfig.SendOptions.SendVorgangChange = cboSendOptions.SelectedIndex
        End If
    End Sub

    Private Sub cboSendOptionsContact_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSendOptionsContact.SelectedIndexChanged
        If isFormOpen Then
            OIConfig.SendOptions.SendContactChange = cboSendOptionsContact.SelectedIndex
        End If
    End Sub

    ''' <summary>
    ''' Mail templates are read on the first click only, while the combo is still empty.
    ''' </summary>
    Private Sub cboMailTemplates_Click(sender As Object, e As EventArgs) Handles cboMailTemplates.Click
        If cboMailTemplates.Items.Count = 0 Then
            ReadMailTemplates()
        End If
    End Sub

#Region " Signatur veröffentlichen "

    ''' <summary>
    ''' Publishes the user's Outlook signatures from the roaming AppData "Microsoft\Signatures"
    ''' folder into the "E-Mail-Vorlagen" subfolder of the templates path in txtVorlagen; not
    ''' offered in online mode.
    ''' </summary>
    Private Sub cmdSignatureUpload_Click(sender As Object, e As EventArgs) Handles cmdSignatureUpload.Click
        If isSPOOnlineModus Then
            Me.ShowMsgBox("Diese Funktion wird im Onlinemodus derzeit nicht unterstützt.")
            Exit Sub
        End If

        Try
            Dim PathFrom As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Microsoft\Signatures"
            Dim PathTo As String = txtVorlagen.Text & "\E-Mail-Vorlagen"
            ' Ordner für E-Mail Signaturen in Vorlagenverzeichnis anlegen, falls nicht vorhanden
            Try
                If Not IO.Directory.Exists(PathTo) Then
                    IO.Directory.CreateDirectory(PathTo)
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
                Exit Sub
            End Try

            ' Prüfen ob Schreibberechtigung für den Ordner vorhanden ist
            Try
                ' Write access is tested by creating and deleting an empty file named "check";
                ' failing that, nothing is deleted or copied.
                Dim file = $"{PathTo}\check"
                My.Computer.FileSystem.WriteAllText(file, "", False)
                My.Computer.FileSystem.DeleteFile(file)
            Catch ex As Exception
                MsgBox("Sie haben keine Zugriffsbrechtigung auf das Verzeichnis " & PathTo & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Critical)
                Exit Sub
            End Try

            ' The target is emptied first so signatures removed locally also disappear from the
            ' shared folder; errors here are reported inside DeleteSignatures and the copy still
            ' runs.
            DeleteSignatures()

            ' Signaturen in Vorlageordner kopieren
            CopyFiles(PathFrom, PathTo)

            MsgBox("Signaturen wurden veröffentlicht!", MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & vbNewLine & "Log:" & vbNewLine & ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every file in the target tree first, then every direct subfolder recursively,
    ''' stopping at the first failure after showing it.
    ''' </summary>
    Private Sub DeleteSignatures()
        Try
            Dim PathTo As String = txtVorlagen.Text & "\E-Mail-Vorlagen"

            Dim filesListe As ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(PathTo,
                               FileIO.SearchOption.SearchAllSubDirectories, "*.*")
            ' Datein löschen
            For Each file In filesListe
                Try
                    IO.File.Delete(file)
                Catch ex As Exception
                    MsgBox(ex.Message & vbNewLine & vbNewLine & "Log:" & vbNewLine & ex.ToString, MsgBoxStyle.Critical)
                    Exit Sub
                End Try
            Next

            ' Unterordner löschen
            Dim dirListe As ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetDirectories(PathTo)

            For Each dire In dirListe
                Try
                    IO.Directory.Delete(dire, True)
                Catch ex As Exception
                    MsgBox(ex.Message & vbNewLine & vbNewLine & "Log:" & vbNewLine & ex.ToString, MsgBoxStyle.Critical)
                    Exit Sub
                End Try
            Next
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & vbNewLine & "Log:" & vbNewLine & ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the source tree recursively, creating missing folders and overwriting existing files.
    ''' </summary>
    Private Sub CopyFiles(ByVal pathSource As String, ByVal pathDest As String)
        Try
            ' Verzeichnisse kopieren
            For Each f In IO.Directory.GetDirectories(pathSource)
                ' The substring keeps the leading backslash of the last path part, e.g.
                ' "...\Signatures\Sig.htm" gives "\Sig.htm", which is appended to the target path.
                Dim newDirectoryPath As String = pathDest & f.Substring(f.Replace("/", "\").LastIndexOf("\"))
                If Not IO.Directory.Exists(newDirectoryPath) Then
                    IO.Directory.CreateDirectory(newDirectoryPath)
                End If
                CopyFiles(f, newDirectoryPath)
            Next

            ' Dateien kopieren
            For Each f In IO.Directory.GetFiles(pathSource)
                IO.File.Copy(f, pathDest & f.Substring(f.Replace("/", "\").LastIndexOf("\")), True)
            Next

        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & vbNewLine & "Log:" & vbNewLine & ex.ToString, MsgBoxStyle.Critical)
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Every text change reloads the master data from the path in txtStammdaten.
    ''' </summary>
    Private Sub txtStammdaten_TextChanged(sender As Object, e As EventArgs) Handles txtStammdaten.TextChanged
        LoadMDB()
    End Sub

End Class
