Imports Elledex.Core
Imports PGK.Extensions
Imports Outlook = Microsoft.Office.Interop.Outlook

''' <summary>
''' Changes the responsible user (user property VorgangZustaendig) of every activity in the task
''' folders of the global configuration from one user of the master data to another. Without
''' users in the master data there is nothing to choose: the form tells so and breaks off with
''' BreakException.
''' </summary>
Public Class frmChangeOIUser
    Inherits DevExpress.XtraEditors.XtraForm

    Friend WithEvents lblOldUser As Label
    ''' <summary>
    ''' Unlike cboNewUser, this box keeps the default drop-down style, so a name typed here need not
    ''' be in the list; it is compared as typed with the stored property text.
    ''' </summary>
    Friend WithEvents cboOldUser As ComboBox
    Friend WithEvents lblNewUser As Label
    Friend WithEvents cboNewUser As ComboBox
    Friend WithEvents lblState As Label
    Friend WithEvents cmdChange As Button
    Friend WithEvents cmdClose As Button

    Public Sub New()
        InitializeComponent()
        ' A missing master data set counts as no users; throwing from New means the caller never
        ' receives a form to show.
        If Common.MDB Is Nothing OrElse Common.MDB.Users.Count = 0 Then
            MsgBox("Es sind keine Benutzer in den Stammdaten vorhanden.", MsgBoxStyle.Information)
            Throw New BreakException()
        End If
        ' Both lists get the same name order; a name held by two users appears twice.
        For Each u In Common.MDB.Users.OrderBy(Function(x) x.Name)
            cboOldUser.Items.Add(u.Name)
            cboNewUser.Items.Add(u.Name)
        Next
    End Sub

    Private Sub InitializeComponent()
        Me.lblOldUser = New Label With {.Name = "lblOldUser", .Location = New Point(12, 15), .Size = New Size(120, 20), .Text = "Bisher zuständig"}
        Me.cboOldUser = New ComboBox With {.Name = "cboOldUser", .Location = New Point(140, 12), .Size = New Size(260, 21)}
        Me.lblNewUser = New Label With {.Name = "lblNewUser", .Location = New Point(12, 45), .Size = New Size(120, 20), .Text = "Neu zuständig"}
        Me.cboNewUser = New ComboBox With {.Name = "cboNewUser", .Location = New Point(140, 42), .Size = New Size(260, 21), .DropDownStyle = ComboBoxStyle.DropDownList}
        Me.lblState = New Label With {.Name = "lblState", .Location = New Point(12, 76), .Size = New Size(388, 20)}
        Me.cmdChange = New Button With {.Name = "cmdChange", .Location = New Point(224, 104), .Size = New Size(85, 23), .Text = "Ändern"}
        Me.cmdClose = New Button With {.Name = "cmdClose", .Location = New Point(315, 104), .Size = New Size(85, 23), .Text = "Schließen", .DialogResult = DialogResult.Cancel}
        Me.Controls.AddRange(New Control() {Me.lblOldUser, Me.cboOldUser, Me.lblNewUser, Me.cboNewUser, Me.lblState, Me.cmdChange, Me.cmdClose})
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New Size(412, 139)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmChangeOIUser"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Vorgangszuständigkeit eines Users ändern"
    End Sub

    Private Sub cmdChange_Click(sender As Object, e As EventArgs) Handles cmdChange.Click
        If cboOldUser.Text.IsEmptyOrWhiteSpace OrElse cboNewUser.Text.IsEmptyOrWhiteSpace OrElse cboOldUser.Text = cboNewUser.Text Then
            MsgBox("Bitte wählen Sie zwei unterschiedliche Benutzer aus!", MsgBoxStyle.Information)
            Exit Sub
        End If
        If MsgBox($"Alle Vorgänge von '{cboOldUser.Text}' werden '{cboNewUser.Text}' zugewiesen. Möchten Sie fortfahren?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) <> MsgBoxResult.Yes Then Exit Sub
        Try
            ' Finally restores the cursor even on failure; the label then keeps its old text.
            UseWaitCursor = True
            Dim count = ChangeUser(cboOldUser.Text, cboNewUser.Text)
            lblState.Text = $"{count} Vorgänge wurden geändert."
        Catch ex As Exception
            Common.ShowError(ex, True, "")
        Finally
            UseWaitCursor = False
        End Try
    End Sub

    ''' <summary>Returns the number of activities changed.</summary>
    Friend Shared Function ChangeUser(oldUser As String, newUser As String) As Integer
        Dim count As Integer = 0
        Dim session As Outlook.NameSpace = Common.OutlookInstance.Session
        ' The main task folder comes first; entries that are Nothing or have no EntryID are
        ' skipped. A folder listed twice adds nothing the second time when newUser differs from
        ' oldUser, because its items already carry newUser.
        Dim folders As New List(Of Configuration.Config.OutlookConfig.OLFolderConfig) From {Common.OIConfig.Outlook.Vorgang}
        folders.AddRange(Common.OIConfig.Outlook.VorgangArray)
        For Each folderConfig In folders.Where(Function(f) f IsNot Nothing AndAlso f.EntryID.IsNotEmptyOrWhiteSpace)
            Dim folder As Outlook.MAPIFolder = session.GetFolderFromID(folderConfig.EntryID, folderConfig.StoreID)
            For Each item As Object In folder.Items
                Dim prop As Outlook.UserProperty = item.UserProperties.Find("VorgangZustaendig")
                ' A property with no value never matches; String.Equals compares ordinally, so
                ' "anna" does not match "Anna".
                If prop IsNot Nothing AndAlso String.Equals(prop.Value?.ToString, oldUser) Then
                    prop.Value = newUser
                    ' Each item is saved at once, so items changed before an exception stay
                    ' changed while the count is lost.
                    item.Save()
                    count += 1
                End If
            Next
        Next
        Return count
    End Function

End Class
