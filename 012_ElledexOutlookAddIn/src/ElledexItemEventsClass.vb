' Intercepts the opening of Outlook items and, for some of them, cancels Outlook's own window and
' shows a form from the application returned by AppConnector.GetElledexApplication instead. The
' constructor caches the EntryIDs of the session's default calendar and task folders, which
' ProcessOpen compares with the opened item's parent folder. Appointments and tasks in those
' folders that carry a non-empty VorgangEntryID user property open the linked activity form.
' Contacts and tasks in folders accepted by Common.CheckFolderEntryIDInConfig open a contact or
' activity form, new or existing depending on whether the item has an EntryID. Every other item
' event is overridden with an empty body.
Imports AddinExpress.MSO
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Outlook
Imports PGK.Extensions

Public Class ElledexItemEventsClass
	Inherits ADXOutlookItemEvents
	''' <summary>
	''' Set once in the constructor and matched against the opened item's parent folder EntryID in
	''' ProcessOpen.
	''' </summary>
	Public Property DefaultTaskFolderEntryID As String
	Public Property DefaultCalenderFolderEntryID As String

    ''' <summary>
    ''' Both default folders are read through the host session, so the session must be available
    ''' when this events object is created.
    ''' </summary>
    Public Sub New(ADXModule As ADXAddinModule)
        MyBase.New(ADXModule)

		Me.DefaultCalenderFolderEntryID = ADXModule.HostApplication.Session.GetDefaultFolder(Microsoft.Office.Interop.Outlook.OlDefaultFolders.olFolderCalendar).EntryID
		Me.DefaultTaskFolderEntryID = ADXModule.HostApplication.Session.GetDefaultFolder(Microsoft.Office.Interop.Outlook.OlDefaultFolders.olFolderTasks).EntryID

    End Sub

    ''' <summary>
    ''' Being an Async Sub, the handler returns to Outlook at its first Await. E.Cancel is therefore
    ''' set before each Await so that Outlook sees it. Each form is then shown on a thread-pool
    ''' thread through Task.Run.
    ''' </summary>
    Public Overrides Async Sub ProcessOpen(E As ADXCancelEventArgs)
        Try
            Dim outlookItemType As OlObjectClass = CInt(Me.ItemObj.Class)
            Dim parentId As String = ""

            ' When the parent is not a Folder, parentId stays empty.
            If TypeOf Me.ItemObj.Parent Is Outlook.Folder Then
                parentId = TryCast(Me.ItemObj.Parent, Outlook.Folder).EntryID
            End If

            ' A new, unsaved Outlook item has no EntryID, and the code below treats an empty value
            ' as a new item.
            Dim entryId = CType(Me.ItemObj.EntryID, String)

            'Task
            If Common.IsContactModule AndAlso outlookItemType = Outlook.OlObjectClass.olTask Then Exit Sub

            'Termin oder Task
            If (outlookItemType = OlObjectClass.olAppointment OrElse outlookItemType = OlObjectClass.olTask) AndAlso (entryId.IsNotEmpty AndAlso parentId.EqualsAny(Me.DefaultCalenderFolderEntryID, Me.DefaultTaskFolderEntryID)) Then

                ' Find returns Nothing when the property is absent.
                Dim vorgang As Outlook.UserProperty = CType(Me.ItemObj.UserProperties.Find("VorgangEntryID"), Outlook.UserProperty)
                If vorgang.IsNotNull Then

                    Dim vorgangId = TryCast(vorgang.Value, String)
                    If vorgangId.IsNotEmpty Then

                        Try

                            'Outlook Open abbrechen
                            E.Cancel = True

                            'vorgangId öffnen
                            Await Task.Run(Sub() AppConnector.GetElledexApplication(True).Forms.ShowActivityForm(vorgangId, Nothing))

                        Catch ex As Exception
                            E.Cancel = False
                        End Try

                    End If

                    ' Any appointment or task that has the VorgangEntryID property stops here,
                    ' even when its value is empty. Such an item never reaches the
                    ' configured-folder branch below.
                    Exit Sub

                End If
            End If

            'Neuen Eintrag öffnen
            If Common.CheckFolderEntryIDInConfig(parentId) Then 'Wurde OL-Open über unseren Addin-Button ausgelöst
                ' Only contacts and tasks are handled, so other item types in a configured folder
                ' open in Outlook as usual.
                Select Case outlookItemType
                    Case OlObjectClass.olContact

                        Try
                            'Neue Kontakt-Form öffnen
                            E.Cancel = True

                            ' An empty EntryID opens a blank contact form. Otherwise the saved
                            ' contact is loaded by its EntryID.
                            If entryId.IsEmpty Then
                                Await Task.Run(Sub() AppConnector.GetElledexApplication(True).Forms.ShowNewContactForm(Nothing))
                            Else
                                Await Task.Run(Sub() AppConnector.GetElledexApplication(True).Forms.ShowContactForm(entryId, Nothing))
                            End If

                        Catch ex As Exception
                            ex.Show("")
                            E.Cancel = False
                        End Try
                    Case OlObjectClass.olTask

                        Try
                            'Neue Activity-Form öffnen
                            E.Cancel = True

                            If entryId.IsEmpty Then
                                Await Task.Run(Sub() AppConnector.GetElledexApplication(True).Forms.ShowNewActivityForm())
                            Else
                                ' When UseADSecurityGroups is set, no form is shown for an
                                ' existing task while E.Cancel remains True.
                                If Not Common.OIConfig.UseADSecurityGroups Then
                                    Await Task.Run(Sub() AppConnector.GetElledexApplication(True).Forms.ShowActivityForm(entryId, Nothing))
                                End If
                            End If
                        Catch ex As Exception
                            ex.Show("")
                            E.Cancel = False
                        End Try

                End Select
            End If
        Catch ex As Exception
            'Der Code wird nicht ausgeführt im Catch Block der Hook wird einfach weitergegeben
            ex.Show("")
        End Try
    End Sub

    ''' <summary>
    ''' This and every following override is empty, so those item events get no handling and their
    ''' cancel arguments keep the value they arrived with.
    ''' </summary>
    Public Overrides Sub ProcessAttachmentAdd(Attachment As Object)
    End Sub

    Public Overrides Sub ProcessAttachmentRead(Attachment As Object)
    End Sub

    Public Overrides Sub ProcessBeforeAttachmentSave(Attachment As Object, E As ADXCancelEventArgs)
    End Sub

    Public Overrides Sub ProcessBeforeCheckNames(E As ADXCancelEventArgs)
    End Sub

    Public Overrides Sub ProcessClose(E As ADXCancelEventArgs)
    End Sub

    Public Overrides Sub ProcessCustomAction(Action As Object, Response As Object, E As ADXCancelEventArgs)
    End Sub

    Public Overrides Sub ProcessCustomPropertyChange(Name As String)
    End Sub

    Public Overrides Sub ProcessForward(Forward As Object, E As ADXCancelEventArgs)
    End Sub

    Public Overrides Sub ProcessPropertyChange(Name As String)
    End Sub

    Public Overrides Sub ProcessRead()
    End Sub

    Public Overrides Sub ProcessReply(Response As Object, E As ADXCancelEventArgs)
    End Sub

    Public Overrides Sub ProcessReplyAll(Response As Object, E As ADXCancelEventArgs)
    End Sub

    Public Overrides Sub ProcessSend(E As ADXCancelEventArgs)
    End Sub

    Public Overrides Sub ProcessWrite(E As ADXCancelEventArgs)
    End Sub

    Public Overrides Sub ProcessBeforeDelete(Item As Object, E As ADXCancelEventArgs)
    End Sub

    Public Overrides Sub ProcessAttachmentRemove(ByValAttachment As Object)
    End Sub

    Public Overrides Sub ProcessBeforeAttachmentAdd(Attachment As Object, E As ADXCancelEventArgs)
    End Sub

    Public Overrides Sub ProcessBeforeAttachmentPreview(Attachment As Object, E As ADXCancelEventArgs)
    End Sub

    Public Overrides Sub ProcessBeforeAttachmentRead(Attachment As Object, E As ADXCancelEventArgs)
    End Sub

    Public Overrides Sub ProcessBeforeAttachmentWriteToTempFile(Attachment As Object, E As ADXCancelEventArgs)
    End Sub

    Public Overrides Sub ProcessUnload()
    End Sub

    ''' <summary>
    ''' With an empty body, auto-save is never cancelled by this class.
    ''' </summary>
    Public Overrides Sub ProcessBeforeAutoSave(E As ADXCancelEventArgs)
    End Sub

    Public Overrides Sub ProcessBeforeRead()
    End Sub

    Public Overrides Sub ProcessAfterWrite()
    End Sub

End Class
