' Replaces an old root path with a new one inside Outlook items: in the body and in the
' "BodyBackup" and "VorgangAttachments" user properties. The items can come from the explorer
' selection, from open inspectors, or from a folder the user picks. Each button first validates
' the two path boxes with CheckTxtRoots, then disables the start buttons and shows Cancel until
' the run ends. Selection and inspector runs go through ChangeSelection or ChangeOpenedItems on
' the task runner, with a cancellation token, and ChangeItem does the work for each item. Folder
' runs go through FilePathChanger, whose MessageSaved event advances the progress bar.
Imports DevExpress
Imports Elledex.Core
Imports Elledex.Core.OutlookHelper
Imports Elledex.Core.OutlookHelper.OutlookController
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Win32
Imports PGK.Extensions
Imports System.ComponentModel
Imports System.Linq
Imports System.Runtime.InteropServices
Imports System.Threading

Public Class frmChangeRootPath
    ''' <summary>
    ''' Runs ChangeSelection and ChangeOpenedItems with a CancellationToken. The Cancel button calls
    ''' its Cancel method whenever no folder run is active.
    ''' </summary>
    Dim worker As New SimpleSingleTaskRunner
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Set only while ChangeRootInTaskFolder runs and cleared again in its Finally block. The
    ''' Cancel button relies on this to decide which operation to cancel.
    ''' </summary>
    Private WithEvents filePathChanger As FilePathChanger
    ''' <summary>
    ''' Marshals to the UI thread because the worker thread calls it. Each run resets the bar to 0
    ''' and sets the maximum to the item count, so every PerformStep advances it by one item.
    ''' </summary>
    Private Sub SetProgressBar(max As Integer)
        Me.RunInUIThread(Sub()
                             ProgressBarControl1.EditValue = 0
                             ProgressBarControl1.Properties.Maximum = max
                         End Sub)
    End Sub
    Private Sub ActivateForm()
        Me.RunInUIThread(Sub() Me.Activate())
    End Sub
    ''' <summary>
    ''' False disables the three start buttons and shows the Cancel layout item. True hides the
    ''' Cancel item again.
    ''' </summary>
    Private Sub EnableBtn(enable As Boolean)
        cmdOpenedTasks.Enabled = enable
        cmdSelectedTasks.Enabled = enable
        cmdFolderTask.Enabled = enable
        If enable = False Then
            LayoutControlItemSimpelButtonCancel.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            Return
        End If
        LayoutControlItemSimpelButtonCancel.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
    End Sub
    Private Sub PerformStep()
        Me.RunInUIThread(Sub()
                             ProgressBarControl1.PerformStep()
                         End Sub)

    End Sub
    ''' <summary>
    ''' Appends a backslash and collapses doubled backslashes, so "C:\Alt" matches only paths inside
    ''' that folder and not "C:\Alt2". A leading "\\" (UNC path) is also collapsed by Replace, so
    ''' one backslash is put back. For example, "\\srv\share" becomes "\\srv\share\", then
    ''' "\srv\share\", and is returned as "\\srv\share\".
    ''' </summary>
    Private Shared Function CheckPath(txt As String) As String
        txt = txt & "\"

        If txt.StartsWith("\\") Then
            Return "\" & txt.Replace("\\", "\")
        Else
            Return txt.Replace("\\", "\")
        End If
    End Function
    ''' <summary>
    ''' Makes sure an explorer exists, creating one on the Inbox if needed, and activates it before
    ''' PickFolder. The picked folder is returned unreleased for the caller to use. The result is
    ''' Nothing when the dialog is cancelled or an exception is shown.
    ''' </summary>
    Private Shared Function GetOLFolderForChangeRootPath() As Outlook.Folder
        Dim oLApp As Outlook.Application = Nothing
        Dim [nameSpace] As Outlook.NameSpace = Nothing
        Dim explorer As Outlook.Explorer = Nothing
        Try
            oLApp = New Outlook.Application
            [nameSpace] = oLApp.Session
            Dim olf As Outlook.Folder
            ControlExtension.ShowMsgBox("Bitte wählen Sie einen Vorgangsordner aus!")

            explorer = oLApp.ActiveExplorer
            If explorer Is Nothing Then
                explorer = oLApp.Explorers.Add([nameSpace].GetDefaultFolder(Outlook.OlDefaultFolders.olFolderInbox), Outlook.OlFolderDisplayMode.olFolderDisplayNormal)
            End If
            explorer.Activate()

            olf = [nameSpace].PickFolder
            Return olf

        Catch ex As Exception
            ex.Show
        Finally
            explorer.ReleaseCom
            [nameSpace].ReleaseCom
            oLApp.ReleaseCom
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Runs on the worker thread. The message box waits for the user to select items, and only then
    ''' is the selection read. A cancellation Return still runs the Finally releases but skips the
    ''' success message.
    ''' </summary>
    Sub ChangeSelection(ct As CancellationToken)
        Dim application As Outlook.Application = Nothing
        Dim [nameSpace] As Outlook.NameSpace = Nothing
        Dim explorer As Outlook.Explorer = Nothing
        Dim selection As Outlook.Selection = Nothing
        Try
            application = New Outlook.Application
            [nameSpace] = application.Session
            explorer = application.ActiveExplorer
            If explorer Is Nothing Then
                explorer = application.Explorers.Add([nameSpace].GetDefaultFolder(Outlook.OlDefaultFolders.olFolderInbox), Outlook.OlFolderDisplayMode.olFolderDisplayNormal)
            End If
            explorer.Activate()
            ControlExtension.ShowMsgBox("Bitte selektieren Sie die gewünschten Vorgänge!")

            selection = explorer.Selection
            SetProgressBar(selection.Count)
            ActivateForm()
            ' Each item is handed to ChangeItem, which releases it and steps the progress bar.
            For Each item In selection
                If ct.IsCancellationRequested Then Return
                ChangeItem(item)
            Next
            ControlExtension.ShowMsgBox("Der Rootpfad wurde erfolgreich ersetzt!")


        Catch ex As Exception
            ex.Show
        Finally
            selection.ReleaseCom
            explorer.ReleaseCom
            [nameSpace].ReleaseCom
            application.ReleaseCom
        End Try

    End Sub
    ''' <summary>
    ''' Returns silently when no inspector is open, so no success message appears.
    ''' </summary>
    Sub ChangeOpenedItems(ct As CancellationToken)
        Dim application As Outlook.Application = Nothing
        Dim inspectors As Outlook.Inspectors = Nothing
        Try
            application = New Outlook.Application
            inspectors = application.Inspectors

            If inspectors.Count = 0 Then Return
            SetProgressBar(inspectors.Count)
            For Each inspector As Outlook.Inspector In inspectors
                If ct.IsCancellationRequested Then Return
                ChangeItem(inspector.CurrentItem)
                ' Released after its item is processed, so a long run does not keep every
                ' inspector referenced.
                inspector.ReleaseCom
            Next
            ControlExtension.ShowMsgBox(Me, "Der Rootpfad wurde erfolgreich ersetzt!")

        Catch ex As Exception
            ex.Show
        Finally
            inspectors.ReleaseCom
            application.ReleaseCom
        End Try

    End Sub
    ''' <summary>
    ''' Recomputes both roots from the text boxes on every call. It saves the item only if at least
    ''' one of the three texts contained the old root. For example, with roots "C:\Alt\" and
    ''' "D:\Neu\", a body line "C:\Alt\Projekt\a.pdf" becomes "D:\Neu\Projekt\a.pdf".
    ''' </summary>
    Sub ChangeItem(item As Object)
        Dim oUserPropertyBody As Outlook.UserProperty = Nothing
        Dim oUserProperty As Outlook.UserProperty = Nothing
        Dim items As Outlook.UserProperties = item.UserProperties
        Try
            oUserPropertyBody = items.Find("BodyBackup")
            oUserProperty = items.Find("VorgangAttachments")
            Dim oldRoot = CheckPath(Me.txtOldRoot.Text)
            Dim newRoot = CheckPath(Me.txtNewRoot.Text)
            Dim changed = False
            Dim text As String = item.Body
            If text.Contains(oldRoot) Then
                item.Body = text.Replace(oldRoot, newRoot)
                changed = True
            End If
            If oUserPropertyBody IsNot Nothing Then
                text = oUserPropertyBody.Value
                If text.Contains(oldRoot) Then
                    oUserPropertyBody.Value = text.Replace(oldRoot, newRoot)
                    changed = True
                End If
            End If
            If oUserProperty IsNot Nothing Then
                text = oUserProperty.Value
                If text.Contains(oldRoot) Then
                    oUserProperty.Value = text.Replace(oldRoot, newRoot)
                    changed = True
                End If
            End If
            If changed Then
                item.Save
            End If
        Catch ex As Exception
            ex.Show
        Finally
            oUserPropertyBody.ReleaseCom
            oUserProperty.ReleaseCom
            items.ReleaseCom
            ' The item is released here, so callers must not touch it after ChangeItem returns.
            OutlookExtension.ReleaseComObject(item)
            ' Steps even when the item failed, so the bar still advances once per item.
            PerformStep()
        End Try

    End Sub
    ''' <summary>
    ''' The checks run in order and the first failure shows its message. The equality test uses the
    ''' raw text, so "C:\A" and "C:\A\" pass even though CheckPath makes them equal.
    ''' </summary>
    Function CheckTxtRoots() As Boolean
        If Me.txtOldRoot.Text = "" Then
            ControlExtension.ShowMsgBox(Me, "Sie haben noch keinen alten Rootpfad eingeben!")
            Return False
        ElseIf Me.txtNewRoot.Text = "" Then
            ControlExtension.ShowMsgBox(Me, "Sie haben noch keinen neuen Rootpfad ausgewählt!")
            Return False
        ElseIf Me.txtOldRoot.Text = Me.txtNewRoot.Text Then
            ControlExtension.ShowMsgBox(Me, "Bitte geben Sie zwei unterschiedliche Pfade ein!")
            Return False
        ElseIf MainForm.DisableNewRootPathCheck Then
            Return True
        ElseIf IO.Directory.Exists(Me.txtNewRoot.Text) = False Then
            Using frmNewRootPathNotExists As New frmNewRootPathNotExists
                If frmNewRootPathNotExists.ShowDialog = DialogResult.Ignore Then
                    MainForm.DisableNewRootPathCheck = frmNewRootPathNotExists.CheckEditDisableNewRootPathCheck.Checked
                    Return True
                Else
                    Return False
                End If
            End Using
        Else
            Return True
        End If

    End Function
    ''' <summary>
    ''' Shared handler for both browse buttons; the sender decides which text box gets the chosen
    ''' folder.
    ''' </summary>
    Sub ShowFolderBrowseDialog(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOldRoot.Click, cmdNewRoot.Click
        If FolderBrowserDialog1.ShowDialog = DialogResult.OK Then
            If sender Is cmdNewRoot Then Me.txtNewRoot.Text = Me.FolderBrowserDialog1.SelectedPath
            If sender Is cmdOldRoot Then Me.txtOldRoot.Text = Me.FolderBrowserDialog1.SelectedPath
        End If

    End Sub

    Private Sub rc_MessageSaved(sender As Object, e As EventArgs) Handles filePathChanger.MessageSaved
        PerformStep()
    End Sub
    ''' <summary>
    ''' Cancels the folder run when one is active, otherwise the task runner.
    ''' </summary>
    Private Sub SimpleButtonCancel_Click(sender As Object, e As EventArgs) Handles SimpleButtonCancel.Click
        If Me.filePathChanger.IsNotNull() Then
            Me.filePathChanger.CancelWorker
        Else
            Me.worker.Cancel
        End If
    End Sub
    ''' <summary>
    ''' Picks a folder, then rewrites its items through FilePathChanger. The progress maximum is the
    ''' folder's item count, and MessageSaved steps the bar.
    ''' </summary>
    Private Async Function ChangeRootInTaskFolder() As Task

        Try
            Dim oFolder As Outlook.Folder = GetOLFolderForChangeRootPath()

            If oFolder Is Nothing Then Return

            ActivateForm()
            SetProgressBar(oFolder.Items.Count)
            ' Several old roots separated by ";" need confirmation. They are then processed one
            ' after another on the same FilePathChanger, each awaited before the next starts.
            ' Declining returns without any message.
            If Me.txtOldRoot.Text.Contains(";") Then
                If ControlExtension.ShowMsgBox(Me, "Es wurden mehrere Pfade für den alten Rootpfad angegeben.{0}{0}{1}{0}{0}Sollen alle geändert werden?".FormatWith(vbCrLf, Me.txtOldRoot.Text.Replace(";", vbCrLf)), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Dim oldRoots = Me.txtOldRoot.Text.Split(";")
                    filePathChanger = New FilePathChanger
                    For Each oldRoot In oldRoots
                        Await Me.filePathChanger.StartAsync(oFolder, CheckPath(oldRoot.Trim), CheckPath(Me.txtNewRoot.Text))
                    Next

                Else
                    Return
                End If
            Else
                filePathChanger = New FilePathChanger
                Await Me.filePathChanger.StartAsync(oFolder, CheckPath(Me.txtOldRoot.Text), CheckPath(Me.txtNewRoot.Text))
            End If
            ControlExtension.ShowMsgBox(Me, String.Format("Der Rootpfad wurde erfolgreich ersetzt!{0}{0}Bitte ergänzen Sie den neuen Pfad in der Konfiguration!", vbCrLf))
        Catch ex As Exception
            ex.Show
        Finally
            filePathChanger = Nothing
        End Try
    End Function
    ''' <summary>
    ''' The folder run asks for an extra confirmation, with No as the default button.
    ''' ChangeRootInTaskFolder catches its own exceptions, so the buttons are always re-enabled.
    ''' </summary>
    Private Async Sub cmdFolderTask_Click(sender As Object, e As EventArgs) Handles cmdFolderTask.Click
        If CheckTxtRoots() = False Then Return
        If ControlExtension.ShowMsgBox($"{SimpleLabelItem1.Text}{StringExtensions.Repeat(vbCrLf, 2)}Möchten Sie fortfahren?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then Return
        EnableBtn(False)
        Await ChangeRootInTaskFolder()
        EnableBtn(True)
    End Sub
    Private Async Sub cmdSelectedTasks_Click(sender As Object, e As EventArgs) Handles cmdSelectedTasks.Click
        If CheckTxtRoots() = False Then Return
        EnableBtn(False)
        ' The runner passes its CancellationToken to ChangeSelection, which the Cancel button can
        ' trigger.
        Await worker.Run(AddressOf ChangeSelection)
        EnableBtn(True)
    End Sub
    Private Async Sub cmdOpenedTasks_Click(sender As Object, e As EventArgs) Handles cmdOpenedTasks.Click
        If CheckTxtRoots() = False Then Return
        EnableBtn(False)
        Await worker.Run(AddressOf ChangeOpenedItems)
        EnableBtn(True)
    End Sub
End Class
