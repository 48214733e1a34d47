' Ribbon and command-bar handlers for the Outlook add-in, all partial members of AddinModule.
' Several buttons open forms in the companion application: each call runs on a thread-pool task,
' so Outlook's UI thread returns at once. The signature menus are filled on first open with one
' button per entry in signaturButtonCaptions. Each button's click inserts an .rtf file from the
' user's Outlook signatures folder into the open mail editor at the cursor. Other handlers write a
' support mail, launch a helper executable, hand mail EntryIDs to the companion application, and
' manage the import handler's NewMailEx subscription.
Imports System.IO
Imports System.Threading
Imports System.Reflection
Imports System.Windows.Forms
Imports AddinExpress.MSO
Imports AddinExpress.OL
Imports Elledex.OutlookAddIn.RibbonExtension
Imports Elledex.OutlookAddIn.Configuration
Imports Microsoft.Office.Interop

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    Private Sub NewSupportMail()
        Try
            If Common.OutlookInstance.IsNull Then
                Exit Sub
            End If
            ' When no Outlook instance is available, the method quits before any item is created.
            ' Otherwise the new mail is only opened for editing, never sent.
            Dim newMail = DirectCast(Common.OutlookInstance.CreateItem(Microsoft.Office.Interop.Outlook.OlItemType.olMailItem), Outlook.MailItem)

            If Common.OutlookVersion > 2007 Then
                Try
                    ' Accounts is 1-based, so this picks the first configured account. Any failure
                    ' is ignored and Outlook keeps its default sending account.
                    newMail.SendUsingAccount = Common.OutlookInstance.Session.Accounts(1)
                Catch ex As Exception

                End Try

            End If
            Dim sVersion = ""
            Try

                Dim v = Path.Combine(Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.CodeBase), "Elledex.Application.exe")
                ' CodeBase is a URI, so the combined path still carries the scheme prefix. Cutting
                ' from one character before the last colon keeps the path from the drive letter
                ' on. For example, file:\C:\App\Elledex.Application.exe becomes
                ' C:\App\Elledex.Application.exe.
                Dim assembly As System.Reflection.Assembly = System.Reflection.Assembly.LoadFile(v.Substring(v.LastIndexOf(":") - 1))
                ' AssemblyInfo reads the version of the loaded application executable. If loading
                ' fails, the error is shown and sVersion stays "", so the subject ends right after
                ' the product words, and Trim removes the trailing space.
                Dim myAssembly As New Microsoft.VisualBasic.ApplicationServices.AssemblyInfo(assembly)
                sVersion = myAssembly.Version.ToString

            Catch ex As Exception
                Common.ShowError(ex)
            End Try
            If Common.OIConfig.IsNull Then
                newMail.Subject = "Supportanfrage Outlook Elledex {0}".FormatWith(sVersion).Trim
            Else
                newMail.Subject = String.Format("Supportanfrage Outlook Elledex - {0} {1}", Common.OIConfig.LizenzName, sVersion).Trim
            End If

            newMail.To = "support@vendor.example"
            Try


                ' The zip is attached only if the returned path exists on disk. Any exception here
                ' is swallowed, so the mail still opens without the attachment.
                Dim attachmentPath As String = Common.GetErrorLogFileZip(False)
                If File.Exists(attachmentPath) Then
                    newMail.Attachments.Add(attachmentPath, Type.Missing, Type.Missing, Type.Missing)
                End If
            Catch ex As Exception

            End Try
            ' GetInspector creates the editor window and Activate brings it to front for the user
            ' to finish and send.
            newMail.GetInspector().Activate()

            newMail = Nothing
        Catch ex As Exception
            Common.ShowError(ex)
        End Try
    End Sub

    Private Sub StartPcVisit()
        Try
            ' Location gives the add-in's assembly file. Cutting after the last backslash keeps
            ' its folder, and the helper executable is expected beside it.
            Dim runfilepath As String = System.Reflection.Assembly.GetAssembly(Me.GetType()).Location
            Dim temppath As String = IO.Path.Combine(Path.GetTempPath, "pcvisit.exe")
            runfilepath = runfilepath.Substring(0, runfilepath.LastIndexOf("\") + 1) + "pcvisit.exe"
            Try
                ' The copy overwrites any older temp copy. Only if the copy succeeds is the temp
                ' path started; otherwise the executable is started from the install folder.
                File.Copy(runfilepath, temppath, True)
                runfilepath = temppath
            Catch ex As Exception

            End Try
            System.Diagnostics.Process.Start(runfilepath)
        Catch ex As Exception : Common.ShowError(ex)
        End Try

    End Sub

    Private Sub ShowNewContact()
        Try
            ' The form call runs inside Task.Run, so the outer Try covers only scheduling.
            ' Exceptions inside the task go to IgnoreExceptions and never reach the user. The same
            ' pattern repeats in the next five methods.
            Task.Run(Sub() CType(AppConnector.GetElledexApplication(True), Elledex.Contracts.IApplication).Forms.ShowNewContactForm(Nothing)).IgnoreExceptions()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ShowNewActivity()
        Try
            Task.Run(Sub() CType(AppConnector.GetElledexApplication(True), Elledex.Contracts.IApplication).Forms.ShowNewActivityForm()).IgnoreExceptions()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ShowAppointments()
        Try
            Task.Run(Sub() CType(AppConnector.GetElledexApplication(True), Elledex.Contracts.IApplication).Forms.ShowAppointmentsForm()).IgnoreExceptions()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ShowActivitiesForm()
        Try
            Task.Run(Sub() CType(AppConnector.GetElledexApplication(True), Elledex.Contracts.IApplication).Forms.ShowActivitiesForm()).IgnoreExceptions()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ShowContactsForm()
        Try
            Task.Run(Sub() CType(AppConnector.GetElledexApplication(True), Elledex.Contracts.IApplication).Forms.ShowContactsForm()).IgnoreExceptions()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ShowWV()
        Try
            Task.Run(Sub() CType(AppConnector.GetElledexApplication(True), Elledex.Contracts.IApplication).Forms.ShowWV()).IgnoreExceptions()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Signature_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean)
        Try
            ' The clicked button's caption is the signature file's base name, e.g. caption
            ' "Standard" becomes "Standard.rtf". CreateEMailTextFromTemplate then resolves it
            ' under the signatures folder.
            Dim path As String = sender.Caption + ".rtf"

            If path <> "" Then
                CreateEMailTextFromTemplate(path)
            End If
        Catch ex As Exception
            Common.ShowError(ex)
        End Try
    End Sub

    Private Sub AddSignatureButtons(e As ADXRibbonCreateMenuEventArgs)
        ' Errors are caught per caption, so one failing caption does not stop the remaining
        ' buttons from being added.
        For Each caption As String In signaturButtonCaptions
            Try
                Dim button = CreateButton(caption)
                If Not e.Contains(button) Then
                    e.AddControl(button)
                End If
            Catch ex As Exception
            End Try
        Next
    End Sub

    Private Sub RibMenuSignatureInsertMenu_OnCreate(ByVal sender As Object, ByVal e As AddinExpress.MSO.ADXRibbonCreateMenuEventArgs) Handles RibMenuSignatureInsertMenu.OnCreate
        Try
            ' The menu keeps its controls after the first build, so later opens skip re-adding the
            ' signature buttons.
            If RibMenuSignatureInsertMenu.Controls.Count > 0 Then
                Exit Sub
            End If
            AddSignatureButtons(e)
        Catch ex As Exception
            ex.Save()
        End Try
    End Sub

    Private Sub AdxRibbonMenuSignatureInsert_OnCreate(ByVal sender As Object, ByVal e As AddinExpress.MSO.ADXRibbonCreateMenuEventArgs) Handles AdxRibbonMenuSignatureInsert.OnCreate
        Try
            If AdxRibbonMenuSignatureInsert.Controls.Count > 0 Then
                Exit Sub
            End If
            If Integer.Parse(OutlookApp.Version.GetBefore(".")) > 14 Then
                AddSignatureButtons(e)
            End If
        Catch ex As Exception
            Common.ShowError(ex, False)
        End Try
    End Sub

    Private Function CreateButton(caption As String) As ADXRibbonButton
        Dim btn As ADXRibbonButton = New ADXRibbonButton()
        ' The GUID's 32 hex digits without dashes follow the fixed prefix, giving each created
        ' button a distinct Id.
        btn.Id = "XXXXXXXXXXXXXXXXXXXX" + Guid.NewGuid().ToString().Replace("-", "")
        btn.Caption = caption
        btn.Size = AddinExpress.MSO.ADXRibbonXControlSize.Regular
        ' All signature buttons share Signature_OnClick, which tells them apart only by
        ' sender.Caption.
        AddHandler btn.OnClick, New AddinExpress.MSO.ADXRibbonOnAction_EventHandler(AddressOf Signature_OnClick)
        Return btn
    End Function

    Private Sub CreateEMailTextFromTemplate(path As String, Optional insp As Outlook.Inspector = Nothing)
        Try
            ' The bare file name is placed under %APPDATA%\Microsoft\Signatures, where Outlook
            ' keeps user signatures.
            path = String.Format("{0}\Microsoft\Signatures\{1}", System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), path)

            Dim wordDoc As Microsoft.Office.Interop.Word.Document = Nothing
            Dim mailItem As Outlook.MailItem = Nothing
            Dim inlineReply As Boolean

            ' The caller's inspector wins. If none is given, the active inspector is used. If
            ' there is no inspector, the explorer's inline reply is used, but only on Outlook
            ' versions above 2010.
            If insp.IsNull Then
                insp = OutlookApp.ActiveInspector
            End If

            If insp.IsNotNull Then
                mailItem = insp.CurrentItem

                wordDoc = insp.WordEditor
            Else
                If Common.OutlookVersion > 2010 Then
                    mailItem = OutlookApp.ActiveExplorer.ActiveInlineResponse

                    wordDoc = OutlookApp.ActiveExplorer.ActiveInlineResponseWordEditor
                    inlineReply = True
                End If
            End If

            ' Without both an item and its Word editor there is nowhere to insert, so the method
            ' does nothing.
            If mailItem.IsNull Or wordDoc.IsNull Then
                Exit Sub
            End If


            If Common.OutlookVersion < 2007 Then
                ' Outlook reports unsent items with a SentOn year far in the future. This check
                ' therefore leaves already-sent mails untouched on these old versions.
                If mailItem.SentOn.Year < 3000 Then Exit Sub
            End If

            ' The body format is read before insertion so it can be written back afterwards for
            ' inspector-based mails.
            Dim format As Outlook.OlBodyFormat = mailItem.BodyFormat

            Dim selection As Microsoft.Office.Interop.Word.Selection = wordDoc.Application.Selection

            ' InsertFile places the RTF content at the current Word selection, i.e. the cursor
            ' position. An empty paragraph follows it.
            selection.InsertFile(path, Missing.Value, Missing.Value, Missing.Value, False)
            selection.InsertParagraphAfter()

            If inlineReply Then
                ' Inline replies are handed to MailItemController instead of having their body
                ' format restored.
                MailItemController.SetMailTemplatePropertiesViaWordObject(wordDoc, Nothing)
            Else
                mailItem.BodyFormat = format
            End If
        Catch ex As Exception
            ex.Show()
        End Try
    End Sub

    Private Sub AdxRibbonButtonRefreshBody_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButtonRefreshBody.OnClick
        Try
            ' Works only on an inline reply in the active explorer. If none is open, the resulting
            ' error is shown via ShowError with False.
            Dim wordDoc As Microsoft.Office.Interop.Word.Document = OutlookApp.ActiveExplorer.ActiveInlineResponseWordEditor

            MailItemController.SetMailTemplatePropertiesViaWordObject(wordDoc, Nothing)
        Catch ex As Exception
            Common.ShowError(ex, False)
        End Try
    End Sub

    Private Sub RibBtnRefresh_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles RibBtnRefresh.OnClick
        RefreshMailText()
    End Sub

    Public Sub RefreshMailText(Optional item As Object = Nothing)
        Try
            ' GetElledexApplication is called with False here, unlike the form-opening handlers.
            ' After scheduling, the active inspector is brought back to front, and a failure
            ' there, e.g. no inspector open, is ignored.
            Task.Run(Sub() CType(AppConnector.GetElledexApplication(False), Elledex.Contracts.IApplication).Outlook.SetMailTempleteProperties()).IgnoreExceptions()
            Try
                OutlookApp.ActiveInspector.Activate()
            Catch ex As Exception
            End Try
        Catch ex As AggregateException
        Catch ex As Exception
            Common.ShowError(ex)
        End Try
    End Sub

    Private Sub AdxRibbonButtonImport_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButtonImport.OnClick
        StartImport()
    End Sub

    Private Sub btnElledexImport_Click(sender As Object) Handles btnElledexImport.Click
        StartImport()
    End Sub

    Private Sub StartImport()
        Try


            ' flagImport gates the import form. When it is False, ShowModulMSG is shown instead.
            If flagImport Then
                ' The folder path is read inside the task, so it reflects the explorer's current
                ' folder when the task runs, not when the click happened.
                Task.Run(Sub() CType(AppConnector.GetElledexApplication(True), Elledex.Contracts.IApplication).Forms.ShowImportForm(OutlookApp.ActiveExplorer.CurrentFolder.FolderPath)).IgnoreExceptions()
            Else
                ShowModulMSG()
            End If
        Catch ex As ThreadAbortException
        Catch ex As Exception
            Common.ShowError(ex)
        End Try
    End Sub

    Private Sub InitializeImportModule()
        Try
            ' Once profiles are loaded, nothing is reloaded. Removing the handler before loading
            ' keeps NewMailEx from being attached twice. It is re-attached only if loading
            ' produced at least one profile, so with zero profiles new mail is not routed to the
            ' importer.
            If Importer.GeInstance.Profiles.Any() Then Exit Sub
            RemoveHandler adxOutlookEvents.NewMailEx, AddressOf adxOutlookEvents_NewMailEx
            Importer.GeInstance().LoadProfiles()

            If Importer.GeInstance().Profiles.Any() Then AddHandler adxOutlookEvents.NewMailEx, AddressOf adxOutlookEvents_NewMailEx
        Catch ex As Exception
            ex.Save()
        End Try
    End Sub

    Private Sub AdxRibbonButtonMailReadAddToNewTask_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButtonMailReadAddToTask.OnClick, AdxRibbonButtonMailReadAddToNewTask.OnClick
        ' The sender decides the mode: the "New" task button passes True, the other button passes
        ' False.
        AddMailReadToTask(sender Is AdxRibbonButtonMailReadAddToNewTask)
    End Sub

    Private Sub AddMailReadToTask(createNew As Boolean)
        Try
            ' Both mail-to-activity methods quit in the contact module.
            If Common.IsContactModule Then Return
            ' Only the mail open in the active inspector is sent, as a one-element list of its
            ' EntryID.
            Dim entrys As List(Of String) = New List(Of String) From {OutlookApp.ActiveInspector.CurrentItem.EntryID}

            'send notice to elledexapp
            Task.Run(Sub() AppConnector.GetElledexApplication(True).Forms.AddMailsToActivity(entrys, createNew)).IgnoreExceptions()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub AdxRibbonButtonAddMailToNewTask_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButtonAddMailToTask.OnClick, AdxRibbonButtonAddMailToNewTask.OnClick
        AddMailToTask(sender Is AdxRibbonButtonAddMailToNewTask)
    End Sub

    Private Sub AddMailToTask(createNew As Boolean)
        Try
            If Common.IsContactModule Then Return

            Dim entrys As New List(Of String)

            ' Every item in the explorer selection contributes its EntryID, in selection order. An
            ' empty selection still sends an empty list.
            For Each mail In OutlookApp.ActiveExplorer.Selection
                entrys.Add(mail.EntryID)
            Next
            'send notice to elledexapp
            Task.Run(Sub() AppConnector.GetElledexApplication(True).Forms.AddMailsToActivity(entrys, createNew)).IgnoreExceptions()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub AdxRibbonButtonContactShowOIContact_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButtonContactShowOIContact.OnClick
        Dim contact As Outlook.ContactItem = Nothing
        Try
            contact = TryCast(OutlookApp.ActiveInspector.CurrentItem, Outlook.ContactItem)

            If contact.IsNotNull Then
                ' For unsaved edits, No continues without saving, Cancel aborts, and Yes tries to
                ' save, ignoring save failures.
                If contact.Saved = False Then
                    Select Case DevExpress.XtraEditors.XtraMessageBox.Show("Möchten Sie die Änderungen Speichern?", "Outlook Elledex", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                        Case Windows.Forms.DialogResult.No
                        Case Windows.Forms.DialogResult.Cancel
                            Exit Sub
                        Case Windows.Forms.DialogResult.Yes
                            Try
                                contact.Save()
                            Catch ex As Exception
                            End Try
                    End Select
                End If

                Dim entryId As String = contact.EntryID

                ' An empty EntryID means the contact has no stored identity. Then no form opens
                ' and the inspector stays open.
                If entryId.IsNotEmpty Then

                    Task.Run(Sub() CType(AppConnector.GetElledexApplication(True), Elledex.Contracts.IApplication).Forms.ShowContactForm(entryId, Nothing)).IgnoreExceptions()

                    ' Once the contact form is requested, the Outlook inspector is closed with any
                    ' remaining changes discarded.
                    OutlookApp.ActiveInspector().Close(Outlook.OlInspectorClose.olDiscard)
                End If
            End If
        Catch ex As Exception
            Common.ShowError(ex)
        Finally
            ' Runs on every path, including the Cancel exit, so the contact reference is always
            ' handed to ReleaseComObject.
            contact.ReleaseComObject()
        End Try
    End Sub

    Private Sub AdxRibbonButtonMailSaveAsDraft_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButtonMailSaveAsDraft.OnClick
        Try
            Dim mailItem As Outlook.MailItem

            ' The ribbon control's Context is the inspector window that hosts the button.
            Dim inspector = TryCast(control.Context, Outlook.Inspector)
            mailItem = inspector.CurrentItem
            inspector.Activate()
            'Send TAB needed to bring Ribbon to front, because active inspector is created from code
            SendKeys.SendWait("{TAB}")

            ' Mileage holds a state marker. Only items whose marker starts with "oi-new" are
            ' switched to "oi-draft" and their inspector closed. Items with "oi-draft-saved" or
            ' any other value only get the information message.
            If mailItem.Mileage?.StartsWith("oi-new") Then
                mailItem.Mileage = "oi-draft"
                inspector.Close(Outlook.OlInspectorClose.olDiscard)
            ElseIf mailItem.Mileage = "oi-draft-saved" Then
                Common.MsgBoxOI("Diese Funktion ist nur bei neu erstellten E-Mails aus einem Vorgang verfügbar.", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Common.MsgBoxOI("Diese Funktion ist nur bei neu erstellten E-Mails aus einem Vorgang verfügbar.", MessageBoxButtons.OK, MessageBoxIcon.Information)
                mailItem.ReleaseComObject()
            End If

        Catch ex As Exception
            Common.ShowError(ex)
        Finally
            ' Runs whether or not the handler failed.
            Common.GCCollect()
        End Try
    End Sub

    Private Sub AdxRibbonButtonTutorials_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButtonTutorials.OnClick
        StartTutorials()
    End Sub

    Private Sub AdxCommandBarButtonTutorials_Click(sender As Object) Handles AdxCommandBarButtonTutorials.Click
        StartTutorials()
    End Sub

    ''' <summary>
    ''' Shared because it uses no instance state. Process.Start with a web address opens it in the
    ''' default browser.
    ''' </summary>
    Private Shared Sub StartTutorials()
        Try
            Process.Start("http://tutorials.vendor.example")
        Catch ex As Exception
            Common.ShowError(ex)
        End Try
    End Sub
End Class
