' Wires Outlook and ribbon events to the add-in's companion desktop application, which is reached
' through AppConnector. On send, mails whose body holds braces get template properties set,
' through the inline Word editor when the mail being sent is the active inline response. Inspector
' activation connects item event sinks, and closing or deactivating an inspector disconnects them.
' Ribbon XML is rewritten before load, using a license name and registry flags under the current
' user's add-in key. Ribbon and toolbar buttons read the current inspector item and hand its
' EntryID or linked id to the companion application on a thread-pool task.
Imports AddinExpress.MSO
Imports AddinExpress.OL
Imports DevExpress.XtraEditors
Imports Elledex.Contracts.Configuration
Imports Elledex.OutlookAddIn.Configuration
Imports Elledex.OutlookAddIn.Reminders
Imports Microsoft.Office.Interop
Imports Microsoft.Win32
Imports PGK.Extensions
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports System.Threading

Partial Public Class AddinModule
    Inherits ADXAddinModule

#Region "Member & Properties"

#Region "Ribbon"
#End Region
#End Region

#Region "Events"
    ''' <summary>
    ''' Runs only after OIConfig is loaded, and only for mail items whose body contains both "{" and
    ''' "}". The handler never sets e.Cancel, so the send always proceeds. An AggregateException is
    ''' swallowed without a trace, while any other exception is saved through ex.Save.
    ''' </summary>
    Private Sub adxOutlookEvents_ItemSend(ByVal sender As Object, ByVal e As ADXOlItemSendEventArgs) Handles adxOutlookEvents.ItemSend
        Try
            If OIConfig.IsNull Then
                Exit Sub
            End If

            If TypeOf e.Item Is Outlook.MailItem Then
                Dim mail As Outlook.MailItem = DirectCast(e.Item, Outlook.MailItem)

                If mail.Body.Contains("{") And mail.Body.Contains("}") Then
                    If OutlookVersion > 2010 Then
                        ' A mail sent from the reading-pane inline response has no inspector. It
                        ' is recognised by comparing hash codes with the explorer's
                        ' ActiveInlineResponse, and its properties are written through the inline
                        ' Word editor instead of the MailItem.
                        If OutlookApp.ActiveExplorer().ActiveInlineResponse?.GetHashCode() = mail.GetHashCode() Then
                            Dim activeInspector As Word.Document = DirectCast(OutlookApp.ActiveExplorer().ActiveInlineResponseWordEditor, Word.Document)
                            MailItemController.SetMailTemplatePropertiesViaWordObject(activeInspector, Nothing)
                            Exit Sub
                        End If
                    End If

                    MailItemController.SetMailTempleteProperties(mail)
                End If
            End If

        Catch ex As AggregateException
        Catch ex As Exception
            ex.Save("")
        End Try
    End Sub

    ''' <summary>
    ''' Disconnects both event sinks when an inspector closes. Each disconnect has its own Try, so a
    ''' failure on one still lets the other be released.
    ''' </summary>
    Private Sub adxOutlookEvents_InspectorClose(sender As Object, inspector As Object, folderName As String) Handles adxOutlookEvents.InspectorClose
        Try
            If Not IsNothing(itemEvents) Then
                itemEvents.RemoveConnection()
            End If
        Catch ex As Exception
        End Try


        Try
            If mailEvents.IsNotNull Then
                mailEvents.RemoveConnection()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Does the same disconnects as InspectorClose in the reverse order, so that InspectorActivate
    ''' can reconnect the sinks to whatever item becomes current.
    ''' </summary>
    Private Sub adxOutlookEvents_InspectorDeactivate(ByVal sender As Object, ByVal inspector As Object, ByVal folderName As String) Handles adxOutlookEvents.InspectorDeactivate
        Try
            If mailEvents.IsNotNull Then
                mailEvents.RemoveConnection()
            End If
        Catch ex As Exception
        End Try

        Try
            If Not IsNothing(itemEvents) Then
                itemEvents.RemoveConnection()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Nothing happens unless canConnect is set. Mail items are tried first with mailEvents. If
    ''' that sink reports connected, the generic itemEvents sink is skipped.
    ''' </summary>
    Private Sub adxOutlookEvents_InspectorActivate(sender As Object, inspector As Object, folderName As String) Handles adxOutlookEvents.InspectorActivate
        Try
            If canConnect Then
                Dim oInspector As Outlook.Inspector = TryCast(inspector, Outlook.Inspector)

                Try
                    ' For a non-mail item, TryCast yields Nothing. The connect attempt then fails
                    ' or leaves mailEvents disconnected, and the code falls through to the generic
                    ' path.
                    Dim mailItem As Outlook.MailItem = TryCast(oInspector.CurrentItem, Outlook.MailItem)

                    mailEvents.ConnectTo(mailItem, True)

                    If mailEvents.IsConnected = True Then
                        Exit Sub
                    End If

                Catch ex As Exception
                End Try


                ' The generic item sink is connected only while the companion process is running,
                ' and only when the ShowItemInOutlook registry flag is not true.
                If Not AppConnector.IsElledexApplicationProcessRunning() Then
                    Exit Sub
                End If


                Using regkey As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Outlook Elledex")
                    If regkey.IsNotNull Then
                        If CBool(regkey.GetValue("ShowItemInOutlook", False)) Then
                            Exit Sub
                        End If
                    End If
                End Using

                Dim item As Object = oInspector.CurrentItem
                ' A saved item has a non-empty EntryID and is always connected. A new, unsaved
                ' item is connected only if its folder name passes CheckFolderInConfig.
                If Not item.EntryID = "" Then
                    itemEvents.ConnectTo(item, True)
                Else
                    If CheckFolderInConfig(folderName) Then
                        itemEvents.ConnectTo(item, True)
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Wraps a native window handle as an IWin32Window for use as a dialog owner. It returns
    ''' Nothing if the wrapper cannot be built.
    ''' </summary>
    Private Shared Function GetOutlookWin32Window(handle As IntPtr) As IWin32Window
        Try
            Return New OutlookWin32Window(handle)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Rewrites the ribbon XML before Outlook parses it, turning dynamic getVisible/getEnabled
    ''' callbacks into static attributes. The order of the Replace calls matters:
    ''' getVisible="getVisible_Callback" first becomes getVisible="true" and then visible="true".
    ''' </summary>
    Private Sub AddinModule_OnRibbonBeforeLoad(ByVal sender As Object, ByVal e As ADXRibbonBeforeLoadEventArgs) Handles Me.OnRibbonBeforeLoad
        Try

            If e.RibbonId = "Microsoft.Outlook.Mail.Compose" Then
                Dim lizenzname As String

                If OIConfig.IsNotNull Then
                    lizenzname = OIConfig.LizenzName
                End If

                ' If the compose ribbon's license name is empty or contains neither of the two
                ' accepted substrings, visibility is forced on and GroupClipboard is renamed to
                ' GroupNames. The method then returns early, which skips the explorer and
                ' appointment handling below.
                If lizenzname.IsEmpty OrElse Not (lizenzname.Contains("Pelnenix Software") Or lizenzname.Contains("Prilerio")) Then
                    e.Xml = e.Xml.Replace("getVisible_Callback", "true").Replace("getVisible", "visible").Replace("GroupClipboard", "GroupNames")
                    Exit Sub
                End If
            End If

            If e.RibbonId = "Microsoft.Outlook.Explorer" And HideButtons() Then
                ' The lazy pattern matches each self-closing button tag on a single line, because
                ' "." does not cross newlines. Only tags that contain the PcVisit or SupportMail
                ' button Id are removed, and only when the HideButtons registry flag is set.
                Dim rx As New Regex("<button .*? />", RegexOptions.IgnoreCase)
                Dim matches As MatchCollection = rx.Matches(e.Xml)

                For Each match As Match In matches
                    If match.Success AndAlso match.Value.Contains(Me.AdxRibbonButtonPcVisit.Id) Then
                        e.Xml = e.Xml.Replace(match.Value, "")
                    End If
                    If match.Success AndAlso match.Value.Contains(Me.AdxRibbonButtonSupportMail.Id) Then
                        e.Xml = e.Xml.Replace(match.Value, "")
                    End If
                Next
            End If

            ' Only the appointment ribbon can set this flag, from IgnoreReplaceRibbonAppointment.
            ' Every other ribbon that reaches this point has both its visible and enabled
            ' callbacks replaced with "true".
            Dim ignoreReplaceRibbonAppointment As Boolean = False
            Using regkey As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Outlook Elledex")
                If regkey.IsNotNull Then

                    If e.RibbonId = "Microsoft.Outlook.Appointment" Then
                        ignoreReplaceRibbonAppointment = CBool(regkey.GetValue("IgnoreReplaceRibbonAppointment", False))
                    End If
                End If
            End Using

            If Not ignoreReplaceRibbonAppointment Then
                e.Xml = e.Xml.Replace("getVisible_Callback", "true").Replace("getVisible", "visible").Replace("getEnabled_Callback", "true").Replace("getEnabled", "enabled")
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' When the OIDeactivate registry flag is set, every designer component is removed before any
    ''' ribbon is created, so the add-in's UI never appears.
    ''' </summary>
    Private Sub AddinModule_OnRibbonBeforeCreate(ByVal sender As Object, ByVal ribbonId As String) Handles Me.OnRibbonBeforeCreate
        If IsDeactivated() Then
            RemoveComponents()
        End If
    End Sub
    Private Shared Sub Application_ThreadException(ByVal sender As Object, ByVal e As ThreadExceptionEventArgs)
        ' An ObjectDisposedException is ignored here, typically raised by a form torn down while
        ' an event is still in flight. Every other UI-thread exception is reported through
        ' ShowError without rethrowing.
        If Not TypeOf e.Exception Is ObjectDisposedException Then
            ShowError(e.Exception, False, "", "")
        End If
    End Sub
    Private Sub UnobservedTaskException(sender As Object, e As UnobservedTaskExceptionEventArgs)
        Try
            ' SetObserved marks the task's exception as handled, so the runtime's
            ' unobserved-exception policy does not act on it. The error is still shown to the
            ' user.
            e.SetObserved()
            ShowError(e.Exception, False, "", "")
        Catch ex As Exception
        End Try
    End Sub
    Private Sub adxOutlookEvents_Quit(sender As Object, e As EventArgs) Handles adxOutlookEvents.Quit
        Try
            ' Shuts down the companion application together with Outlook. Any failure is ignored
            ' so that Outlook's quit is never blocked.
            AppConnector.ShutDownElledex()
        Catch ex As Exception
        End Try
    End Sub
#End Region

    Private Sub RemoveComponents()
        Try
            ' Iterates from the last index down to zero. Removing an item shifts the ones after
            ' it, so this order keeps every remaining index valid.
            For i As Integer = components.Components.Count - 1 To 0 Step -1
                components.Remove(components.Components.Item(i))
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns the OIDeactivate flag from the current user's add-in key. It returns False when the
    ''' key is missing, and after showing the error message if reading fails.
    ''' </summary>
    Private Function IsDeactivated() As Boolean
        Try
            Using regkey As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Outlook Elledex")
                If regkey.IsNotNull Then
                    Return CBool(regkey.GetValue("OIDeactivate", False))
                End If
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Return False
    End Function
    ''' <summary>
    ''' Reads the HideButtons flag the same way as IsDeactivated, but swallows errors silently and
    ''' returns False.
    ''' </summary>
    Private Function HideButtons() As Boolean
        Try
            Using regkey As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Outlook Elledex")
                If regkey.IsNotNull Then
                    Return CBool(regkey.GetValue("HideButtons", False))
                End If
            End Using
        Catch
        End Try

        Return False
    End Function
    ''' <summary>
    ''' Derives the major version from the default value of Outlook.Application\CurVer. For example,
    ''' "Outlook.Application.16" gives the text after the last dot, "16", and so 16.
    ''' </summary>
    Private Function GetOutlookVersion() As Integer
        Dim OVersion As Integer = 11

        Try

            Using regkey As RegistryKey = My.Computer.Registry.ClassesRoot.OpenSubKey("Outlook.Application\CurVer")
                If regkey.IsNotNull Then
                    Dim Version As String = CStr(regkey.GetValue(""))

                    ' The default of 11 remains only when the key is missing or an exception
                    ' occurs. If the suffix is not numeric, Integer.TryParse sets OVersion to 0.
                    Integer.TryParse(Version.Substring(Version.LastIndexOf(".") + 1), OVersion)
                End If
            End Using
        Catch ex As Exception
            ex.Save("")
        End Try

        Return OVersion
    End Function
    Private Sub ShowModulMSG()
        ' Lets the DevExpress message box follow the application's skin rather than the default
        ' look.
        XtraMessageBox.AllowCustomLookAndFeel = True
        XtraMessageBox.Show("Sie besitzen keine Berechtigung oder Lizenz für dieses Modul!", "Outlook Elledex", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub AdxRibbonButtonShowAppointments_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButtonShowAppointments.OnClick
        ShowAppointments()
    End Sub

    Private Sub btnShowTermine_Click(ByVal sender As Object) Handles btnShowTermine.Click
        ShowAppointments()
    End Sub

    Private Sub RibBtnTerminOpenTask_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles RibBtnTerminOpenTask.OnClick
        OpenTaskFromAppointment()
    End Sub

    ''' <summary>
    ''' Opens the companion application's process linked to the appointment. VorgangEntryID2 takes
    ''' precedence. When it is absent, a non-empty OITaskID is started directly instead.
    ''' </summary>
    Private Sub OpenTaskFromAppointment()
        Try
            Dim processID As String
            Dim olInspector As Outlook.Inspector = OutlookApp.ActiveInspector()
            Dim CurrentRecord As Outlook.UserProperty = olInspector.CurrentItem.UserProperties.Find("VorgangEntryID2")

            If CurrentRecord.IsNull Then
                CurrentRecord = olInspector.CurrentItem.UserProperties.Find("OITaskID")

                If CurrentRecord.IsNotNull Then
                    Dim tempVal As String = CStr(CurrentRecord.Value)
                    If tempVal.IsNotEmpty Then
                        ' Started on the thread pool so the Outlook UI thread does not wait on the
                        ' external application.
                        Task.Run(Sub() AppConnector.Start(tempVal)).IgnoreExceptions()
                        Exit Sub
                    End If
                End If
            Else
                processID = CStr(CurrentRecord.Value)
            End If

            ' Reached when neither property yields an id. The user is told the appointment has no
            ' process link.
            If processID.IsEmpty Then
                MsgBoxOI("Dieser Termin hat keinen hinterlegten Vorgangslink!", MessageBoxIcon.Information)
                Exit Sub
            End If

            Task.Run(Sub() AppConnector.Start(processID)).IgnoreExceptions()
        Catch ex As Exception
            ShowError("Der Vorgang konnte nicht geöffnet werden!", ex, MsgBoxStyle.Information, "", True)
        End Try
    End Sub
    Private Sub AdxRibbonButtonAddTask_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButtonAddTask.OnClick
        TerminZuordnen()
    End Sub

    ''' <summary>
    ''' Assigns the open appointment to an activity in the companion application, passing its
    ''' EntryID and a search name. The name is taken from AdrCompanyName, then AdrLastName, and then
    ''' from the subject.
    ''' </summary>
    Private Sub TerminZuordnen()
        Dim axTermin As Outlook.AppointmentItem
        Try
            Dim anam As String
            axTermin = OutlookApp.ActiveInspector().CurrentItem
            anam = OutlookController.GetOlPropertyValue(axTermin, "AdrCompanyName", Outlook.OlUserPropertyType.olText)

            If anam.IsEmptyOrWhiteSpace Then
                anam = OutlookController.GetOlPropertyValue(axTermin, "AdrLastName", Outlook.OlUserPropertyType.olText)
            End If
            ' Subject fallback: the text after the last "]" is trimmed and its first word is kept.
            ' If that word is ":", the second word is kept instead. For example, "[12] : Miller
            ' visit" becomes "Miller".
            If anam = "" Then
                anam = axTermin.Subject

                If anam <> "" Then
                    Dim position As Integer = anam.LastIndexOf("]")
                    If position > -1 Then
                        anam = Trim(anam.Substring(position + 1))
                    End If
                    If anam <> "" Then
                        Try
                            Dim names() As String = anam.Split(" ")
                            ' If the text is just ":", names(1) throws. The exception is
                            ' swallowed, so anam stays ":".
                            If names(0) = ":" Then
                                anam = names(1)
                            Else
                                anam = names(0)
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                End If
            End If

            Dim aItemID As String = axTermin.EntryID

            Task.Run(Sub() AppConnector.GetElledexApplication(True).Forms.SetAppointmentToActivity(aItemID, anam)).IgnoreExceptions()
        Catch ex As Exception
            ShowError(ex, True, "", "")
        Finally
            ' The COM reference is released in Finally, so it is freed on both success and
            ' failure.
            ReleaseComObject(axTermin)
        End Try
    End Sub

    ''' <summary>
    ''' Asks the companion application for an hour report of the open appointment. Nothing is sent
    ''' for non-appointment items, or when EntryID is empty, which is the case for a never-saved
    ''' appointment.
    ''' </summary>
    Private Sub AdxRibbonButtonCreateReport_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButtonCreateReport.OnClick
        Dim appointment As Outlook.AppointmentItem
        Try
            appointment = TryCast(OutlookApp.ActiveInspector().CurrentItem, Outlook.AppointmentItem)

            If appointment.IsNotNull Then
                Dim proID As String
                If Not appointment.Saved Then
                    ' With unsaved changes, No continues with the last saved state, Cancel aborts
                    ' the action, and Yes saves first. A failed save is ignored, and the report
                    ' uses the stored version.
                    Select Case XtraMessageBox.Show("Möchten Sie die Änderungen Speichern?", "Outlook Elledex", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                        Case DialogResult.No
                            'nichts machen
                        Case DialogResult.Cancel
                            Exit Sub

                        Case DialogResult.Yes
                            Try
                                appointment.Save()
                            Catch ex As Exception

                            End Try
                    End Select
                End If
                proID = appointment.EntryID

                If proID.IsNotEmpty Then
                    Task.Run(Sub() AppConnector.GetElledexApplication(True).Forms.CreateHourReport(proID)).IgnoreExceptions()
                End If
            End If
        Catch ex As Exception
            ShowError(ex, True, "", "")
        Finally
            ReleaseComObject(appointment)
        End Try
    End Sub

    Private Sub RibBtnJournalOpenTask_SUB(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles RibBtnJournalOpenTask.OnClick
        OpenTaskFromJournal()
    End Sub

    Private Sub RibButtonJournalAddTask_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles RibButtonJournalAddTask.OnClick
        JournalZuordnen()
    End Sub

    ''' <summary>
    ''' Follows the same lookup as OpenTaskFromAppointment, applied to the journal entry or call in
    ''' the active inspector.
    ''' </summary>
    Private Sub OpenTaskFromJournal()
        Try
            Dim processID As String
            Dim olInspector As Outlook.Inspector = OutlookApp.ActiveInspector()

            Dim CurrentRecord As Outlook.UserProperty = olInspector.CurrentItem.UserProperties.Find("VorgangEntryID2")

            If CurrentRecord.IsNull Then
                CurrentRecord = olInspector.CurrentItem.UserProperties.Find("OITaskID")

                If CurrentRecord.IsNotNull Then
                    Dim processLink As String = CType(CurrentRecord.Value, String)

                    If processLink.IsNotEmpty Then
                        Task.Run(Sub() AppConnector.Start(processLink)).IgnoreExceptions()

                        Exit Sub
                    End If
                End If

            Else
                processID = CType(CurrentRecord.Value, String)
            End If

            If processID.IsEmpty Then
                MsgBoxOI("Dieser Journaleintrag / Anruf hat keinen hinterlegten Vorgangslink!", MessageBoxIcon.Information)
                Exit Sub
            End If

            Task.Run(Sub() AppConnector.Start(processID)).IgnoreExceptions()
        Catch ex As Exception
            ShowError("Der Vorgang konnte nicht geöffnet werden!", ex, MsgBoxStyle.Information, "", True)
        End Try
    End Sub

    ''' <summary>
    ''' Assigns the open journal item to an activity. Only the first entry of the
    ''' semicolon-separated Companies field is passed, so "A;B" gives "A". The value is left unset
    ''' when Companies is blank.
    ''' </summary>
    Private Sub JournalZuordnen()
        Dim journalItem As Outlook.JournalItem
        Try
            journalItem = OutlookApp.ActiveInspector().CurrentItem

            Dim atel As String
            Try
                If journalItem.Companies.IsNotEmptyOrWhiteSpace Then

                    atel = journalItem.Companies.Split(";")(0)
                End If
            Catch ex As Exception
            End Try

            Dim aItemID As String
            aItemID = journalItem.EntryID

            Task.Run(Sub() AppConnector.GetElledexApplication(True).Forms.SetJournalToActivity(aItemID, atel)).IgnoreExceptions()
        Catch ex As Exception
            ShowError(ex, True, "", "")
        Finally
            ReleaseComObject(journalItem)
        End Try
    End Sub

    Private Sub RibBtnContactToMail_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles RibBtnContactToMail.OnClick
        ShowAddressbook()
    End Sub

    Private Sub ShowAddressbook()
        Try
            ' The address book is opened inside the companion application, off the UI thread. A
            ' failure to queue the task is ignored.
            Dim myAction As System.Action = Sub()
                                                AppConnector.GetElledexApplication(True).Forms.ShowAddressBook()
                                            End Sub

            Task.Run(myAction).IgnoreExceptions()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub AdxRibbonButtonShowDashboard_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButtonShowDashboard.OnClick, AdxRibbonButtonShowDashboard2.OnClick
        Try
            Dim myAction As System.Action = Sub()
                                                ' "/dashboard" is passed as the start argument, the
                                                ' same way process ids are passed elsewhere in this
                                                ' file.
                                                AppConnector.Start("/dashboard")

                                            End Sub
            Task.Run(myAction).IgnoreExceptions()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Both ribbon variants route to one method, and the toolbar buttons below do the same, so a
    ''' behaviour change is made in a single place.
    ''' </summary>
    Private Sub AdxRibbonButtonNewContact_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButtonNewContact.OnClick, AdxRibbonButtonNewContact2.OnClick
        ShowNewContact()
    End Sub

    Private Sub AdxRibbonButtonNewTask_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButtonNewTask.OnClick, AdxRibbonButtonNewTask2.OnClick
        ShowNewActivity()
    End Sub

    Private Sub btnNewTask_Click(ByVal sender As Object) Handles btnNewTask.Click
        ShowNewActivity()
    End Sub

    Private Sub btnNewContact_Click(ByVal sender As Object) Handles btnNewContact.Click
        ShowNewContact()
    End Sub

#Region "Mail"
    Private Sub AdxRibbonButtonSupportMail_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButtonSupportMail.OnClick
        NewSupportMail()
    End Sub
#End Region

#Region "Show Open Items"
    ''' <summary>
    ''' The toolbar buttons and their ribbon counterparts in this region each call the same shared
    ''' method.
    ''' </summary>
    Private Sub btnWV_Click(ByVal sender As Object) Handles btnWV.Click
        ShowWV()
    End Sub

    Private Sub AdxRibbonButtonShowWV_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButtonShowWV.OnClick, AdxRibbonButtonShowWV2.OnClick
        ShowWV()
    End Sub

    Private Sub btnShowTasks_Click(ByVal sender As Object) Handles btnShowTasks.Click
        ShowActivitiesForm()
    End Sub

    Private Sub AdxRibbonButtonShowTasks_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButtonShowTasks.OnClick, AdxRibbonButtonShowTasks2.OnClick
        ShowActivitiesForm()
    End Sub

    Private Sub AdxRibbonButtonShowContacts_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButtonShowContacts.OnClick, AdxRibbonButtonShowContacts2.OnClick
        ShowContactsForm()
    End Sub

    Private Sub btnContacts_Click(ByVal sender As Object) Handles btnContacts.Click
        ShowContactsForm()
    End Sub
    ''' <summary>
    ''' Both the PcVisit ribbon button and its toolbar button call StartPcVisit. The ribbon button
    ''' can be stripped by the HideButtons flag in OnRibbonBeforeLoad.
    ''' </summary>
    Private Sub AdxRibbonButtonPcVisit_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButtonPcVisit.OnClick
        StartPcVisit()
    End Sub

    Private Sub btnPcvisit_Click(sender As Object) Handles btnPcvisit.Click
        StartPcVisit()
    End Sub

#End Region

End Class
