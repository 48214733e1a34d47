' Moves the program's shared configuration object, Common.OIConfig, between the settings window
' and disk. Load copies config values into the form's binding sources, checkboxes and text boxes,
' then reads an optional UserProperties.xml into the form. Save first validates the form. It then
' writes the index and address rows back into fixed-position config lists, writes or deletes
' UserProperties.xml, saves the config and copies both files into the local working folder. Both
' methods find controls by building names from a row number, so control names such as chkIndex3 or
' txtAdrFeld8 must stay in step with the list lengths.
Imports System.Windows.Forms
Imports System.IO
Imports Elledex.Core
Imports Elledex.Core.Configuration

Public Class Settings

    Const C_OUTLOOK_ELLEDEX As String = "\Outlook Elledex"
    Const C_OUTLOOK_ELLEDEX_CONFIG_XML As String = "\Outlook Elledex Config.xml"

    Private i As Integer

    Public Const MSG_TITEL_FEHLER As String = "Fehler Outlook AlroNex"



    ''' <summary>
    ''' Common.OIConfig must already be loaded. If it is Nothing, the user gets a message,
    ''' Application.Exit is requested and nothing else runs. isSPOOnlineModus only changes the
    ''' folder from which UserProperties.xml is read.
    ''' </summary>
    Friend Sub Load(ByVal frm As MainForm, Optional isSPOOnlineModus As Boolean = False, Optional spoOnlineLocalFolder As String = "")

        With frm
            If Common.OIConfig Is Nothing Then
                MsgBox("Die Outlook AlroNex.xml konnte nicht geöffnet werden. Eventuell haben Sie keine Schreib-Berechtigung auf diese Datei!", MsgBoxStyle.Information)
                Application.Exit()
                Return
            End If

            ' An empty subject label is set to the default before binding, so the bound control
            ' shows a value and Save writes it back.
            If Common.OIConfig.Documents.Betreff = "" Then
                Common.OIConfig.Documents.Betreff = "Betreff"
            End If

            .ConfigBindingSource.DataSource = Common.OIConfig
            Try

                ' A global archive flag is pushed down to every folder entry as IsArchiv and then
                ' cleared, so it is applied once. It is only persisted when Save later calls
                ' OIConfig.Save. Any exception here is ignored and Load continues.
                If Common.OIConfig.Outlook.VorgangArchiv Then
                    For Each vC As Configuration.Config.OutlookConfig.OLFolderConfig In Common.OIConfig.Outlook.VorgangArray
                        vC.IsArchiv = True
                    Next
                    Common.OIConfig.Outlook.VorgangArchiv = False
                End If
            Catch ex As Exception
            End Try

            .VorgangArrayBindingSource.DataSource = Common.OIConfig.Outlook.VorgangArray
            .SharePointConfigsBindingSource.DataSource = Common.OIConfig.SharePointConfigs


            ' The stored numbers are used directly as combo indexes. They must fall within the
            ' item range, otherwise the assignment throws and, since it is outside a Try, Load
            ' stops here.
            .cboSendOptions.SelectedIndex = Common.OIConfig.SendOptions.SendVorgangChange
            .cboSendOptionsContact.SelectedIndex = Common.OIConfig.SendOptions.SendContactChange
            Try
                ' These flags are numeric. Any value above zero checks the box, and zero or less
                ' leaves the checkbox's designer state.
                If Common.OIConfig.Documents.SubjectIsPath > 0 Then
                    frm.chkBetreffIsPath.Checked = True
                End If
            Catch ex As Exception
            End Try
            Try
                If Common.OIConfig.Documents.OIContactIDIsPath > 0 Then
                    frm.CheckBoxOIContactIDisPath.Checked = True
                End If
            Catch ex As Exception
            End Try
            Try
                If Common.OIConfig.Documents.OITaskIDIsPath > 0 Then
                    frm.CheckBoxOITaskIDisPath.Checked = True
                End If
            Catch ex As Exception
            End Try


            ' Each row's Index picks its controls by name. For example, Index 3 uses chkIndex3,
            ' chkIndex3Check, chkIndex3IsNotBlank and txtIndex3. An empty Name means the row is
            ' off: the main box is cleared and the text emptied, while the two option boxes still
            ' show the stored flags.
            For Each ic As Configuration.Config.DocumentConfig.IndexConfig In Common.OIConfig.Documents.Index
                If ic.Name = "" Then
                    CType(.gpVorgangIndex.Controls.Item(String.Format("chkIndex{0}", ic.Index.ToString)), CheckBox).Checked = False
                    CType(.gpVorgangIndex.Controls.Item(String.Format("chkIndex{0}Check", ic.Index.ToString)), CheckBox).Checked = ic.IsDocPath

                    CType(.gpVorgangIndex.Controls.Item(String.Format("chkIndex{0}IsNotBlank", ic.Index.ToString)), CheckBox).Checked = ic.IsNotBlank
                    .gpVorgangIndex.Controls.Item("txtIndex" & ic.Index.ToString).Text = ""
                Else
                    CType(.gpVorgangIndex.Controls.Item(String.Format("chkIndex{0}", ic.Index.ToString)), CheckBox).Checked = True
                    CType(.gpVorgangIndex.Controls.Item(String.Format("chkIndex{0}Check", ic.Index.ToString)), CheckBox).Checked = ic.IsDocPath
                    CType(.gpVorgangIndex.Controls.Item(String.Format("chkIndex{0}IsNotBlank", ic.Index.ToString)), CheckBox).Checked = ic.IsNotBlank
                    .gpVorgangIndex.Controls.Item("txtIndex" & ic.Index.ToString).Text = ic.Name
                End If
            Next

            For Each afk As Configuration.Config.AdrFeldBezAndUser.AdrFeldConfig In Common.OIConfig.AdrFeld.AdrFeldBez
                .gpAdresse.Controls.Item("txtAdrFeld" & afk.Index.ToString).Text = afk.Name
                ' Tag receives the same name as Text, so it keeps the loaded value even after the
                ' user edits the text box.
                .gpAdresse.Controls.Item("txtAdrFeld" & afk.Index.ToString).Tag = afk.Name
                CType(.gpAdresse.Controls.Item(String.Format("chkAdrFeld{0}Check", afk.Index.ToString)), CheckBox).Checked = afk.Check
            Next

            ' The on/off state of the eight address rows is derived from whether a name was
            ' loaded, not from a stored flag. This matches Save, which writes an empty Name for
            ' every unchecked row.
            If .txtAdrFeld1.Text <> "" Then .chkAdrFeld1.Checked = True
            If .txtAdrFeld2.Text <> "" Then .chkAdrFeld2.Checked = True
            If .txtAdrFeld3.Text <> "" Then .chkAdrFeld3.Checked = True
            If .txtAdrFeld4.Text <> "" Then .chkAdrFeld4.Checked = True
            If .txtAdrFeld5.Text <> "" Then .chkAdrFeld5.Checked = True
            If .txtAdrFeld6.Text <> "" Then .chkAdrFeld6.Checked = True
            If .txtAdrFeld7.Text <> "" Then .chkAdrFeld7.Checked = True
            If .txtAdrFeld8.Text <> "" Then .chkAdrFeld8.Checked = True

            For Each afu As Configuration.Config.AdrFeldBezAndUser.AdrFeldConfig In Common.OIConfig.AdrFeld.AdrUser
                .gpAdresse.Controls.Item("txtAdrUser" & afu.Index.ToString).Text = afu.Name
                .gpAdresse.Controls.Item("txtAdrUser" & afu.Index.ToString).Tag = afu.Name
            Next

            ' Same derivation for the four user rows: any loaded text turns the row on.
            If .txtAdrUser1.Text <> "" Then .chkAdrUser1.Checked = True
            If .txtAdrUser2.Text <> "" Then .chkAdrUser2.Checked = True
            If .txtAdrUser3.Text <> "" Then .chkAdrUser3.Checked = True
            If .txtAdrUser4.Text <> "" Then .chkAdrUser4.Checked = True

            If Common.OIConfig.Documents.IndexIsFirma > 0 Then
                .chkIndexIstFirma.Checked = True
            End If

            frm.TaetigkeitStandard = Common.OIConfig.ElledexTime.KSStandard
        End With

        Try : frm.raSignatureDelete.Checked = Common.OIConfig.SignatureDelete : Catch ex As Exception : End Try
        Try
            ' A positive IndexIsFirma enables the numeric and combo controls. IndexIs then selects
            ' the combo entry, and an out-of-range value throws and is ignored, leaving the
            ' selection unchanged.
            If Common.OIConfig.Documents.IndexIsFirma > 0 Then
                frm.numUDIndexIstFirma.Enabled = True
                frm.cboIndexIs.Enabled = True
            End If
            frm.cboIndexIs.SelectedIndex = Common.OIConfig.Documents.IndexIs
        Catch ex As Exception
        End Try


        Try
            Dim ds As New Elledex.Core.Items.dsUserProperties
            ' By default the file sits in the same directory as the config file. In online mode it
            ' is taken from spoOnlineLocalFolder instead. A missing file loads nothing and leaves
            ' the group enabled.
            Dim dsFilePath As String = Path.Combine(Path.GetDirectoryName(Common.OIConfig.ConfigPath), "UserProperties.xml")

            If isSPOOnlineModus Then
                dsFilePath = Path.Combine(spoOnlineLocalFolder, "UserProperties.xml")
            End If

            If File.Exists(dsFilePath) Then
                CType(ds, DataSet).ReadXml(dsFilePath)
                frm.DSLoad(ds)
            End If

        Catch ex As Exception
            ' On a read failure the message is suppressed when the license name passes
            ' ContainsEquivalenceTo against that literal. The user-properties group is disabled in
            ' both cases.
            If Not Common.OIConfig.LizenzName.ContainsEquivalenceTo("Beispielkunde") Then
                MsgBox(String.Format("Die benutzerdefinierte Variablen konnten nicht geladen werden. Die Editierung dieser Variablen ist nun nicht möglich! Andere Einstellungen können vorgenommen werden.{0}{0}Bitte wenden Sie sich an den Support.{0}{0}Aufgetretener Fehler:{0}{1}", vbCrLf, ex.Message), MsgBoxStyle.Information)
            End If

            frm.gbUPs.Enabled = False
        End Try

    End Sub

    ''' <summary>
    ''' Returns False when validation fails or copying form values throws, and the config is then
    ''' not saved. Returns True at once when there is no config.
    ''' </summary>
    Friend Function Save(ByRef frm As MainForm) As Boolean

        ' Remembers the active tab, because Focus may switch tabs. It is restored at the end only
        ' when above zero.
        Dim selInd As Integer = -1
        Dim localPath As String

        Try
            With frm
                If Common.OIConfig Is Nothing Then Return True

                selInd = frm.TabCtrl.SelectedIndex

                ' The area code must pass IsNumeric: "089" passes, "abc" fails. For non-empty
                ' invalid text, Focus only switches to the tab and focuses the box, without a
                ' message.
                If Not IsNumeric(.txtVorwahl.Text) Then
                    Focus(.txtVorwahl)

                    If Not IsNumeric(.txtVorwahl.Text) Then
                        Focus(.txtVorwahl)
                        Return False
                    End If
                End If

                ' The whole control tree is checked before any value is copied into OIConfig, so a
                ' failed check returns before the rows below are touched.
                If Not CheckTXT(.Controls, Common.OIConfig) Then Return False

                Common.OIConfig.Documents.RootPath = .txtDokumente.Text

                '++ Indexierung füllen
                For i As Integer = 1 To 6

                    ' Checkbox rows 1 to 6 map to list positions 0 to 5, so Documents.Index needs
                    ' at least six entries. For example, an unchecked chkIndex2 makes Item(1) get
                    ' Index 2, an empty Name and false flags, which Load reads back as "off".
                    If CType(.gpVorgangIndex.Controls.Item(String.Format("chkIndex{0}", i)), CheckBox).Checked Then
                        Common.OIConfig.Documents.Index.Item(i - 1).Index = i
                        Common.OIConfig.Documents.Index.Item(i - 1).IsDocPath = CType(.gpVorgangIndex.Controls.Item(String.Format("chkIndex{0}Check", i)), CheckBox).Checked
                        Common.OIConfig.Documents.Index.Item(i - 1).Name = .gpVorgangIndex.Controls.Item("txtIndex" & i.ToString).Text
                        Common.OIConfig.Documents.Index.Item(i - 1).IsNotBlank = CType(.gpVorgangIndex.Controls.Item(String.Format("chkIndex{0}IsNotBlank", i)), CheckBox).Checked

                    Else
                        Common.OIConfig.Documents.Index.Item(i - 1).Index = i
                        Common.OIConfig.Documents.Index.Item(i - 1).IsDocPath = False
                        Common.OIConfig.Documents.Index.Item(i - 1).Name = ""
                        Common.OIConfig.Documents.Index.Item(i - 1).IsNotBlank = False
                    End If

                Next

                SetDocFileNameInfo(frm, Common.OIConfig.Documents.DocNameConfigValues)

                ' The eight address rows follow the same pattern, positions 0 to 7. The extra
                ' Check flag comes from chkAdrFeldNCheck.
                For i As Integer = 1 To 8
                    If CType(.gpAdresse.Controls.Item(String.Format("chkAdrFeld{0}", i)), CheckBox).Checked Then
                        Common.OIConfig.AdrFeld.AdrFeldBez.Item(i - 1).Index = i
                        Common.OIConfig.AdrFeld.AdrFeldBez.Item(i - 1).Check = CType(.gpAdresse.Controls.Item(String.Format("chkAdrFeld{0}Check", i)), CheckBox).Checked
                        Common.OIConfig.AdrFeld.AdrFeldBez.Item(i - 1).Name = .gpAdresse.Controls.Item("txtAdrFeld" & i.ToString).Text
                    Else
                        Common.OIConfig.AdrFeld.AdrFeldBez.Item(i - 1).Index = i
                        Common.OIConfig.AdrFeld.AdrFeldBez.Item(i - 1).Check = False
                        Common.OIConfig.AdrFeld.AdrFeldBez.Item(i - 1).Name = ""
                    End If
                Next

                ' The four user rows store only Index and Name, with no check flag.
                For i As Integer = 1 To 4
                    If CType(.gpAdresse.Controls.Item(String.Format("chkAdrUser{0}", i)), CheckBox).Checked Then
                        Common.OIConfig.AdrFeld.AdrUser.Item(i - 1).Index = i
                        Common.OIConfig.AdrFeld.AdrUser.Item(i - 1).Name = .gpAdresse.Controls.Item("txtAdrUser" & i.ToString).Text
                    Else
                        Common.OIConfig.AdrFeld.AdrUser.Item(i - 1).Index = i
                        Common.OIConfig.AdrFeld.AdrUser.Item(i - 1).Name = ""
                    End If
                Next
            End With
        Catch ex As Exception
            Common.ShowError(ex, True, "")
            Return False
        End Try

        Dim userPropertiesXPath As String = Nothing
        Try

            ' The path is always next to the config file, never the online folder used by Load.
            ' When DSCreate's result reports IsNull, an existing file is deleted (deletion errors
            ' ignored) so stale values are not reloaded. Otherwise WriteXml overwrites it.
            userPropertiesXPath = Path.Combine(Path.GetDirectoryName(Common.OIConfig.ConfigPath), "UserProperties.xml")
            Dim dsup As Elledex.Core.Items.dsUserProperties = frm.DSCreate()

            If dsup.IsNull Then
                If File.Exists(userPropertiesXPath) Then
                    Try
                        File.Delete(userPropertiesXPath)
                    Catch ex As Exception

                    End Try
                End If

            Else
                CType(dsup, DataSet).WriteXml(userPropertiesXPath)
            End If
        Catch ex As Exception
            MsgBox(String.Format("Die benutzerdefinierten Variablen konnten nicht gespeichert werden. Bitte wenden Sie sich an den Support.{0}{0}Aufgetretener Fehler:{0}{1}", vbCrLf, ex.Message), MsgBoxStyle.Information)
            frm.gbUPs.Enabled = False
        End Try

        ' Both values are copied before OIConfig.Save, so they are part of the saved file. A
        ' failure in either is ignored.
        Try : Common.OIConfig.SignatureDelete = frm.raSignatureDelete.Checked : Catch ex As Exception : End Try
        Try : Common.OIConfig.Documents.IndexIs = frm.cboIndexIs.SelectedIndex : Catch ex As Exception : End Try
        ' Not wrapped in Try: an exception from saving propagates to the caller instead of
        ' returning False.
        Common.OIConfig.Save()

        ' The saved config and user properties are copied into LocalWorkingPath, creating the
        ' folder if needed and overwriting old copies. The config copy always gets the fixed file
        ' name. Any error here is ignored, so Save still returns True.
        localPath = Common.LocalWorkingPath
        Try
            If Not Directory.Exists(localPath) Then
                Directory.CreateDirectory(localPath)
            End If

            File.Copy(Common.OIConfig.ConfigPath, Path.Combine(localPath, "Outlook Elledex Config.xml"), True)
            If File.Exists(userPropertiesXPath) Then
                File.Copy(userPropertiesXPath, Path.Combine(localPath, "UserProperties.xml"), True)
            End If
        Catch ex As Exception

        End Try

        Try
            If selInd > 0 Then frm.TabCtrl.SelectedIndex = selInd
        Catch ex As Exception

        End Try
        Return True
    End Function

    ''' <summary>
    ''' Walks the control tree depth-first and stops at the first failure. A TextBox fails when its
    ''' trimmed text is empty, it is enabled and named, it is not on the exempt list, and its name
    ''' contains neither "AdrU" nor "AdrF". Enabled also reads false inside a disabled container, so
    ''' such boxes are skipped. For example, an enabled txtDokumente holding "  " focuses its tab,
    ''' shows a message and returns False.
    ''' </summary>
    Private Function CheckTXT(ByVal ctrls As Control.ControlCollection, ByVal config As Configuration.Config) As Boolean
        For i As Integer = 0 To ctrls.Count - 1
            If TypeOf ctrls(i) Is TextBox Then
                Dim tb As TextBox = ctrls(i)
                If Trim(tb.Text) = "" And ctrls(i).Enabled And ctrls(i).Name <> "CategoriesSplitterTextBox" And ctrls(i).Name <> "MailSubjectIndexSplitterTextBox" And ctrls(i).Name <> "" And ctrls(i).Name <> "txtUP" And ctrls(i).Name <> "txtUserName" _
                    And ctrls(i).Name <> "txtLizenzname" And ctrls(i).Name <> "txtLizenzcode" And ctrls(i).Name <> "TextBoxSigniusLizenz" And ctrls(i).Name <> "txtLizenzCodeIP" And ctrls(i).Name <> "txtLizenzNameIP" And ctrls(i).Name <> "txtTerminImport" _
                    And ctrls(i).Name <> "ComboBoxAutoupdate" And ctrls(i).Name <> "TextBoxSharepointClientID" And ctrls(i).Name <> "TextBoxSkriptFileName" _
                    And InStr(ctrls(i).Name, "AdrU") = 0 And InStr(ctrls(i).Name, "AdrF") = 0 Then

                    Focus(tb)

                    If Trim(tb.Text) = "" And ctrls(i).Enabled And ctrls(i).Name <> "txtUP" And ctrls(i).Name <> "txtUserName" And InStr(ctrls(i).Name, "AdrU") = 0 And InStr(ctrls(i).Name, "AdrF") = 0 Then
                        Focus(tb)
                        Return False
                    End If

                End If
            End If
            If Not CheckTXT(ctrls(i).Controls, config) Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Walks up the Parent chain to the nearest TabPage and selects it in its parent TabControl, so
    ''' the control must sit inside one. It then focuses the control. A message appears only for
    ''' empty text, and the "pLizenz" page gets the license-specific wording.
    ''' </summary>
    Private Sub Focus(ByVal ctrl As Control)
        Dim tp As Control = ctrl
        Do
            tp = tp.Parent
        Loop Until TypeOf tp Is TabPage
        With CType(tp, TabPage)
            CType(.Parent, TabControl).SelectedTab = tp
            ctrl.Focus()
            If ctrl.Text = "" Then
                If .Name = "pLizenz" Then
                    MsgBox("Sie müssen Lizenzdaten eingeben! ", MsgBoxStyle.Information)
                Else
                    MsgBox("Sie müssen einen Wert eingeben! ", MsgBoxStyle.Information)
                End If
            End If
        End With
    End Sub

    Private Sub SetDocFileNameInfo(frm As MainForm, docNameConf As Configuration.Config.DocumentConfig.DocNameConfig)

    End Sub

End Class
