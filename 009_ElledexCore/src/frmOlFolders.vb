' Lets the user pick one Outlook folder of a requested type and returns its configuration.
' ShowFrmOlFolders filters the configured folders and returns one directly when the choice is
' clear. Otherwise it passes the list to ShowDialog, which fills the tree under its first root
' node. Every close runs FolderSelect, which either stores the selected folder in _folder and
' raises ElledexTaskFolderSelect, or blocks the close.
Imports System.ComponentModel
Imports Elledex.Core.Configuration.Config
Imports Elledex.Core.Configuration.Config.OutlookConfig
Imports PGK.Extensions

Namespace Elledex.Core
Public Class frmOlFolders

    ''' <summary>
    ''' The numeric values (Store 0, Appointment 1, Contact 2, Task 3) are compared with FolderType
    ''' below and also serve as the tree image index.
    ''' </summary>
    Public Enum OlFolderType
        Store
        Appointment
        Contact
        Task
    End Enum

    Public Event ElledexTaskFolderSelect(ByVal folder As OutlookConfig.OLFolderConfig)
    Private Sub frmOlFolders_FormClosing(ByVal sender As Object, _
            ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' FolderSelect returns True when no usable node is selected, which cancels any close,
        ' including one from the Cancel button.
        e.Cancel = Me.FolderSelect()
    End Sub

    ''' <summary>
    ''' Liefert den Ordner, wenn vom Benutzer ein Outlook-Ordner ausgewählt wurde
    ''' </summary>
    ''' <value>Ordner aufbereitet zurücklieferbar</value>
    ''' <returns>Ausgewählten Outlook Ordner</returns>
    Public ReadOnly Property ElledexFolder() As OutlookConfig.OLFolderConfig
        Get
            Return _folder
        End Get

    End Property

    ''' <summary>
    ''' Zeigt die Ordnerauswahl an
    ''' </summary>
    ''' <param name="folders">Ordner-Datei die zur Ordnerauswahl dienen</param>
    ''' <returns>DialogResult: frmClosing Reaktion auf ESC, OK, Cancel (usw.)</returns>
    Public Shadows Function ShowDialog(ByVal folders As IEnumerable(Of OutlookConfig.OLFolderConfig)) As System.Windows.Forms.DialogResult
        ' FolderSelect reads the folder config back from Tag; the form must already contain a root
        ' node.
        Dim addNode = Sub(item As OutlookConfig.OLFolderConfig)
                          Dim node As New TreeNode
                          node.Tag = item
                          node.Text = item.FolderPath.GetPathSegments(2)
                          node.ImageIndex = item.FolderType
                          node.SelectedImageIndex = item.FolderType

                          Me.TreeView1.Nodes.Item(0).Nodes.Add(node)
                      End Sub

        ' Only the folders after the first are sorted by path, so the first one stays at the top.
        addNode(folders.First)

        folders.Skip(1).
            OrderBy(Function(x) x.FolderPath).
            ForEach(addNode)

        Me.TreeView1.ExpandAll()
        ' Preselects the first folder, so an immediate OK returns it.
        Me.TreeView1.SelectedNode = Me.TreeView1.Nodes.Item(0).Nodes.Item(0)

        ' The caption is used as a format pattern; for type 0 (Store) or any other value it stays
        ' unformatted.
        Select Case folders.First.FolderType
            Case 1
                Me.Text = String.Format(Me.Text, "Termine")
            Case 2
                Me.Text = String.Format(Me.Text, "Adressen")
            Case 3
                Me.Text = String.Format(Me.Text, "Vorgänge")
        End Select
        Return MyBase.ShowDialog()
    End Function

    Private Sub cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click, cmdOK.Click
        Me.Close()
    End Sub

    Private Function FolderSelect() As Boolean
        If Me.TreeView1.SelectedNode Is Nothing Then
            Return True
        End If

        If Me.TreeView1.SelectedNode.Tag Is Nothing Then
            Return True
        Else
            ' This is also set when the dialog closes through Cancel; the caller then ignores it
            ' because of the dialog result.
            _folder = CType(Me.TreeView1.SelectedNode.Tag, OutlookConfig.OLFolderConfig)

            RaiseEvent ElledexTaskFolderSelect(_folder)

            Return False
        End If


    End Function

    Private _folder As OutlookConfig.OLFolderConfig
    Private Sub TreeView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView1.DoubleClick
        ' The result is set before Close, so a double-click counts as OK if FolderSelect allows
        ' the close.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmOlFolders_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Takes the wait form off top level while the dialog is shown; FormClosed sends True to
        ' restore it.
        DevExpress.XtraSplashScreen.SplashScreenManager.Default?.SendCommand(Elledex.Core.ProgressWaitForm.WaitFormCommand.ChangeTopLevel, False)
        Common.SetFocus(Me.Handle)
    End Sub

    Public Shared Function ShowFrmOlFolders(ByVal olFolderType As OlFolderType, Optional ByVal createInMainFolder As Boolean = False, Optional ByVal folderPath As String = "") As Configuration.Config.OutlookConfig.OLFolderConfig

        Try
            Dim olFolders As IEnumerable(Of Configuration.Config.OutlookConfig.OLFolderConfig)
            ' Keeps only folders of the requested type that are not archive folders, one per
            ' EntryID.
            olFolders = (From folder As Configuration.Config.OutlookConfig.OLFolderConfig In Common.OIConfig.Outlook.GetAllFolders() Where Not (folder.HideArchiv Or folder.IsArchiv) AndAlso folder.FolderType = olFolderType).Distinct(Function(x) x.EntryID)

            ' If no folder matches, First throws, the Catch shows the error, and Nothing is
            ' returned.
            If createInMainFolder Or olFolders.Count = 1 Then
                Return olFolders.First
            End If

            If folderPath.IsNotEmpty() Then
                ' Compares the path with each folder's own path first and then with its public
                ' folder's path; a match skips the dialog.
                Dim foundFolder As Configuration.Config.OutlookConfig.OLFolderConfig = olFolders.FirstOrDefault(Function(x) x.FolderPath.EquivalentTo(folderPath))
                If foundFolder.IsNotNull() Then
                    Return foundFolder
                End If
                foundFolder = olFolders.FirstOrDefault(Function(x) x.PublicFolder?.FolderPath.EquivalentTo(folderPath))
                If foundFolder.IsNotNull() Then
                    Return foundFolder
                End If
            End If

            Using dialog As frmOlFolders = New frmOlFolders
                If dialog.ShowDialog(olFolders) = System.Windows.Forms.DialogResult.Cancel Then
                    Return Nothing
                End If
                Return dialog.ElledexFolder
            End Using

        Catch ex As Exception
            ex.Show()
        End Try

        Return Nothing
    End Function

    Private Sub frmOlFolders_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        DevExpress.XtraSplashScreen.SplashScreenManager.Default?.SendCommand(Elledex.Core.ProgressWaitForm.WaitFormCommand.ChangeTopLevel, True)
    End Sub
End Class
End Namespace
