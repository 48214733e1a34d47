Imports System.Threading
Imports Elledex.Core
Imports Outlook = Microsoft.Office.Interop.Outlook

''' <summary>
''' Replaces an old document root by a new one in every item of an Outlook folder: in the body and
''' in the user properties BodyBackup and VorgangAttachments, as frmChangeRootPath does for
''' selected or open items. Raises MessageSaved once per item handled; CancelWorker stops the run.
''' </summary>
Public Class FilePathChanger

    Public Event MessageSaved(sender As Object, e As EventArgs)

    Private cancellation As CancellationTokenSource

    ''' <summary>Roots are compared as given (frmChangeRootPath passes them ending in one backslash).</summary>
    Public Function StartAsync(folder As Outlook.Folder, oldRoot As String, newRoot As String) As Task
        cancellation = New CancellationTokenSource()
        Dim ct As CancellationToken = cancellation.Token
        Return Task.Run(Sub()
                            For Each item As Object In folder.Items
                                If ct.IsCancellationRequested Then Exit For
                                Try
                                    ChangeItem(item, oldRoot, newRoot)
                                Catch ex As Exception
                                    ex.Save()
                                End Try
                                RaiseEvent MessageSaved(Me, EventArgs.Empty)
                            Next
                        End Sub)
    End Function

    Public Sub CancelWorker()
        cancellation?.Cancel()
    End Sub

    Private Shared Sub ChangeItem(item As Object, oldRoot As String, newRoot As String)
        Dim changed As Boolean = False
        Dim text As String = item.Body
        If text IsNot Nothing AndAlso text.Contains(oldRoot) Then
            item.Body = text.Replace(oldRoot, newRoot)
            changed = True
        End If
        For Each name In {"BodyBackup", "VorgangAttachments"}
            Dim prop As Outlook.UserProperty = item.UserProperties.Find(name)
            If prop IsNot Nothing Then
                text = prop.Value?.ToString
                If text IsNot Nothing AndAlso text.Contains(oldRoot) Then
                    prop.Value = text.Replace(oldRoot, newRoot)
                    changed = True
                End If
            End If
        Next
        If changed Then item.Save()
    End Sub

End Class
