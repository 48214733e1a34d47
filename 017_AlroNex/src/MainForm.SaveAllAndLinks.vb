' Holds the settings form's handlers for phone system setup hints, the import module's per-profile
' RTF template, and hyperlink labels, plus the central SaveAll routine. SaveAll first commits
' pending edits through validation, then runs the individual save steps, writes the settings, and
' in online mode blocks until the config files are uploaded. Validation events, such as the phone
' system name check, can therefore fire during a save.
Partial Public Class MainForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Telefonanlage"

    ''' <summary>
    ''' Runs only when the text is non-blank and differs from OldEditValue. The vendor keywords are
    ''' tested case-insensitively in a fixed order, and only the first match prompts. Any exception
    ''' outside the inner Try blocks is swallowed silently.
    ''' </summary>
    Private Sub TKNameTextEdit_Validated(sender As Object, e As EventArgs) Handles TKNameTextEdit.Validated
        Try
            If StringExtensions.IsNotEmptyOrWhiteSpace(TKNameTextEdit.Text) AndAlso TKNameTextEdit.EditValue <> TKNameTextEdit.OldEditValue Then
                If StringExtensions.Contains(TKNameTextEdit.Text, "FRITZ!Box", StringComparison.InvariantCultureIgnoreCase) Then
                    If Elledex.Core.ControlExtension.ShowMsgBox(Me, StringExtensions.FormatWith("Bitte richten sie die FRITZ!Box entsprechend der Anleitung ein, wenn dies noch nicht umgesetzt wurde und starten anschließend Elledex Phone neu.{0}{0}Möchten Sie die Anleitung nun öffnen?", vbCrLf), MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk) = DialogResult.Yes Then
                        Try
                            ' Starting a URL hands it to the shell's default handler. A failure is
                            ' reported to the user but leaves the form usable.
                            Process.Start("https://docs.example/manuals/Phone_Einrichtung_der_FRITZ!Box.pdf")
                        Catch ex As Exception
                            PGK.Extensions.MiscellaneousExtension.Show(ex, "")
                        End Try
                    End If
                ElseIf StringExtensions.Contains(TKNameTextEdit.Text, "3cxIP", StringComparison.InvariantCultureIgnoreCase) Then
                    If Elledex.Core.ControlExtension.ShowMsgBox(Me, StringExtensions.FormatWith("Bitte richten sie die 3CX-Telefonanlage entsprechend der Anleitung ein, wenn dies noch nicht umgesetzt wurde und starten anschließend Elledex Phone neu.{0}{0}Möchten Sie die Anleitung nun öffnen?", vbCrLf), MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk) = DialogResult.Yes Then
                        Try
                            Process.Start("https://docs.example/manuals/Phone_Einrichtung_der_3cxIP.pdf")
                        Catch ex As Exception
                            PGK.Extensions.MiscellaneousExtension.Show(ex, "")
                        End Try
                    End If
                ElseIf StringExtensions.Contains(TKNameTextEdit.Text, "AGFEO", StringComparison.InvariantCultureIgnoreCase) Then
                    If Elledex.Core.ControlExtension.ShowMsgBox(Me, StringExtensions.FormatWith("Bitte richten sie die AGFEO-Telefonanlage entsprechend der Anleitung ein, wenn dies noch nicht umgesetzt wurde und starten anschließend Elledex Phone neu.{0}{0}Möchten Sie die Anleitung nun öffnen?", vbCrLf), MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk) = DialogResult.Yes Then
                        Try
                            Process.Start("https://docs.example/manuals/Phone_Einrichtung_der_AGFEO.pdf")
                        Catch ex As Exception
                            PGK.Extensions.MiscellaneousExtension.Show(ex, "")
                        End Try
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Importmodul"

    ''' <summary>
    ''' For profile "Standard", this opens TemplatePath\Importmodul\Standard.rtf, creating the
    ''' folder and an empty file first if needed. CreateDirectory does nothing when the folder
    ''' already exists.
    ''' </summary>
    Private Sub SimpleButtonAddAutoResponse_Click(sender As Object, e As EventArgs) Handles SimpleButtonAddAutoResponse.Click
        Try
            IO.Directory.CreateDirectory(IO.Path.Combine(Elledex.Core.Common.OIConfig.Documents.TemplatePath, "Importmodul"))
            Dim filePath As String = IO.Path.Combine(Elledex.Core.Common.OIConfig.Documents.TemplatePath, "Importmodul", cboProfile.Text & ".rtf")
            If Not IO.File.Exists(filePath) Then
                ' Closing the returned stream releases the handle before the associated editor
                ' opens the file.
                IO.File.Create(filePath).Close()
            End If
            ' Opens the file with the application associated with the .rtf extension.
            Process.Start(filePath)
        Catch ex As Exception
            PGK.Extensions.MiscellaneousExtension.Show(ex, "")
        End Try
    End Sub

#End Region

#Region "Speichern"

    Private Function SaveAll() As Boolean
        ' Forces pending Validating/Validated events so edited values reach their sources before
        ' the save steps read them.
        Me.ValidateChildren()
        SaveProfile()
        SaveFileNameParts()
        SaveMailSubjectIndex()
        SaveElledexPhoneConfig()
        SaveSharepointConfig()
        Dim retVal As Boolean
        retVal = settings.Save(Me)
        Dim uploadSuccess As Boolean = False
        ' The upload is attempted only after a successful local save and only in online mode.
        If retVal AndAlso isSPOOnlineModus Then
            ' Running the async upload on a pool thread and waiting there keeps it from needing
            ' the UI thread, which this Wait blocks until the upload ends.
            Task.Run(Sub()
                         Dim uploadTask As Task(Of Boolean) = Elledex.API.MSGraph.GraphWorkerFirstInitOnlineMode.UploadConfigFiles(oiConfigPath, Nothing)
                         uploadTask.Wait()
                         uploadSuccess = uploadTask.Result
                     End Sub).Wait()
            ' A failed upload makes SaveAll return False even though the local settings were
            ' already written.
            If Not uploadSuccess Then
                retVal = False
                Elledex.Core.ControlExtension.ShowMsgBox(Me, "Die Speicherung der Konfiguration ist fehlgeschlagen." & StringExtensions.Repeat(Environment.NewLine, 2) & "Bitte versuchen Sie es erneut und wenden sich ggf. an Ihren Administrator.")
            End If
        End If
        Return retVal
    End Function

#End Region

#Region "Links"

    ''' <summary>
    ''' Serves both link labels. The clicked label's Text is used as the target, and launch errors
    ''' are ignored.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked, LinkLabel1.LinkClicked
        Try
            Process.Start(sender.Text)
        Catch ex As Exception
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Explicit values 0 through 6 pin each member to a fixed integer.
    ''' </summary>
    Private Enum UPType As Integer
        Text = 0
        YesNo = 1
        [Date] = 2
        Time = 3
        Currency = 4
        Number = 5
        [Integer] = 6
    End Enum

End Class
