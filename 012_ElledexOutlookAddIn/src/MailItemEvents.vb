' Handles opening of a mail item in Outlook. For a sent or older mail whose subject carries the
' status prefix, it looks in the HTML body for an Elledex activity reference. When it finds one,
' it opens the matching Elledex form and cancels Outlook's own window. Otherwise, for a freshly
' created unsent mail, it applies template properties. It does this through the running Elledex
' application when that runs in this session and Mileage contains "oi-", and through
' MailItemController in all other cases. Every path ends by removing the connection, so each
' wrapped item is handled on its first open only.
Imports System
Imports Microsoft.Office.Interop.Outlook
Imports AddinExpress.MSO
Imports Elledex.Contracts
Imports PGK.Extensions
Imports Microsoft.Win32
Imports System.Text.RegularExpressions
Imports System.Diagnostics
Imports System.Threading.Tasks
Imports Exception = System.Exception

''' <summary>
'''   Ereignisbehandlung für MailItems
''' </summary>
Public Class MailItemEvents
    Inherits ADXOutlookItemEvents
    ' Merkmale:
    '   - Die Klasse erbt von der Klasse ADXOutlookItemEvents
    Public Sub New(ADXModule As AddinExpress.MSO.ADXAddinModule)
        MyBase.New(ADXModule)
    End Sub


#Region " non-CS Interfacemember implementation "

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

    Public Overrides Sub ProcessOpen(E As ADXCancelEventArgs)
        Try
            Dim omailItem As MailItem = TryCast(ItemObj, MailItem)

            ' A mail that is unsent and created at most 5 seconds ago counts as a new draft and
            ' goes to the template branch. For example, an unsent mail created 2 seconds ago takes
            ' the Else path.
            If omailItem.IsNotNull AndAlso omailItem.Sent OrElse Now.Subtract(omailItem.CreationTime).TotalSeconds > 5 Then
                Dim subject As String = omailItem.Subject
                ' The registry switch turns off the redirect, so status mails then open normally
                ' in Outlook.
                If Not IgnoreProcessOpenCancel() AndAlso CheckIfStartsWithStatusMailPräfix(subject) Then

                    Dim htmlBody As String = omailItem.HTMLBody
                    If htmlBody.IsNotEmpty() Then
                        Dim currentVorgangID As String
                        Dim tid As String

                        ' Three link formats are tried in order, and the first that matches
                        ' decides the result. A "VorgangID:T…" text wins over any link.
                        Dim regexOid As Regex = New Regex("VorgangID:(?'OID'T\d+)", RegexOptions.IgnoreCase)
                        currentVorgangID = ""
                        tid = ""

                        Dim idMatch As Match = regexOid.Match(htmlBody)
                        If idMatch.Success Then
                            currentVorgangID = idMatch.Groups("OID").Value
                        Else
                            ' An Outlook: link holds a bookmark ID, which is shown through
                            ' ShowActivityForm.
                            Dim regexVid As Regex = New Regex("<a href=Outlook:(?'EID'\w*)>|<a href=""Outlook:(?'EID'\w*)"">", RegexOptions.IgnoreCase)
                            idMatch = regexVid.Match(htmlBody)
                            If idMatch.Success Then
                                'natürliche OutlookbookmarkID
                                tid = idMatch.Groups("EID").Value
                            Else
                                Dim regexTid As Regex = New Regex("<a href=oiopen:(?'ID'\w*)>|<a href=""oiopen:(?'ID'\w*)"">", RegexOptions.IgnoreCase)
                                idMatch = regexTid.Match(htmlBody)
                                If idMatch.Success Then
                                    Dim idFromMail As String = idMatch.Groups("ID").Value
                                    ' The oiopen link is ambiguous, so a leading "T" decides the
                                    ' case. "oiopen:T42" gives a Vorgang ID, while "oiopen:AB12"
                                    ' gives tid "AB12".
                                    If idFromMail.StartsWith("T") Then
                                        currentVorgangID = idFromMail
                                    Else
                                        tid = idFromMail
                                    End If
                                End If
                            End If
                        End If

                        ' The Vorgang ID takes precedence. Cancelling only when an ID was found
                        ' lets mails without a reference open as usual.
                        If currentVorgangID.IsNotEmpty() Then
                            Task.Run(Sub() GetElledexApplication(True).Forms.ShowActivityFromOITaskID(currentVorgangID)).IgnoreExceptions()
                            E.Cancel = True
                        ElseIf tid.IsNotEmpty Then
                            Task.Run(Sub() GetElledexApplication(True).Forms.ShowActivityForm(tid, Nothing)).IgnoreExceptions()
                            E.Cancel = True
                        End If
                    End If
                End If
            Else
                ' Only an Elledex process in the current user session counts. Processes of other
                ' sessions on the same machine are ignored.
                Dim processes = System.Diagnostics.Process.GetProcessesByName("Elledex.Application")
                Using oElledexProcess As Process = processes.Where(Function(p) p.SessionId = System.Diagnostics.Process.GetCurrentProcess().SessionId).FirstOrDefault
                    If oElledexProcess.IsNotNull AndAlso omailItem.IsNotNull AndAlso omailItem.Mileage?.Contains("oi-") Then
                        Task.Run(Sub() GetElledexApplication(False).Outlook.SetMailTempleteProperties()).IgnoreExceptions()
                    Else
                        MailItemController.SetMailTempleteProperties(CType(ItemObj, MailItem))
                    End If
                End Using
            End If
        Catch ex As Exception
            ex.Save()
        Finally
            ' Runs on every path, including after an exception, so the handler detaches even when
            ' opening fails.
            Me.RemoveConnection()
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when OpenMailNotTask under HKCU\Software\Outlook Elledex is True or a
    ''' non-zero DWORD. A missing key or value, or any read error, gives False.
    ''' </summary>
    Private Shared Function IgnoreProcessOpenCancel() As Boolean
        Try
            Using subkey As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Outlook Elledex")
                ' CBool turns the stored value into a Boolean, and the default of False covers a
                ' missing value.
                If subkey.IsNotNull AndAlso CBool(subkey.GetValue("OpenMailNotTask", False)) Then
                    Return True
                End If
            End Using
        Catch ex As Exception
        End Try
        Return False
    End Function

    ''' <summary>
    ''' The remaining mail events are overridden with empty bodies and do nothing in this class.
    ''' </summary>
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

    Public Overrides Sub ProcessBeforeDelete(Item As [Object], E As ADXCancelEventArgs)
    End Sub

    Public Overrides Sub ProcessAttachmentRemove(ByValAttachment As [Object])
    End Sub

    Public Overrides Sub ProcessBeforeAttachmentAdd(Attachment As [Object], E As ADXCancelEventArgs)
    End Sub

    Public Overrides Sub ProcessBeforeAttachmentPreview(Attachment As [Object], E As ADXCancelEventArgs)
    End Sub

    Public Overrides Sub ProcessBeforeAttachmentRead(Attachment As [Object], E As ADXCancelEventArgs)
    End Sub

    Public Overrides Sub ProcessBeforeAttachmentWriteToTempFile(Attachment As [Object], E As ADXCancelEventArgs)
    End Sub

    Public Overrides Sub ProcessUnload()
    End Sub

    Public Overrides Sub ProcessBeforeAutoSave(E As ADXCancelEventArgs)
    End Sub

    Public Overrides Sub ProcessAfterWrite()
    End Sub

    Public Overrides Sub ProcessBeforeRead()
    End Sub

#End Region

End Class
