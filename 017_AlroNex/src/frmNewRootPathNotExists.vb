''' <summary>
''' Asked by frmChangeRootPath when the new root does not exist: Ignore goes on with it, Cancel
''' stops; the check box turns the question off for the rest of the session.
''' </summary>
Public Class frmNewRootPathNotExists
    Inherits DevExpress.XtraEditors.XtraForm

    Friend WithEvents lblMessage As Label
    Friend WithEvents CheckEditDisableNewRootPathCheck As DevExpress.XtraEditors.CheckEdit
    ''' <summary>
    ''' The buttons' DialogResult closes the dialog without click handlers; Escape maps to Cancel
    ''' through CancelButton.
    ''' </summary>
    Friend WithEvents cmdIgnore As Button
    Friend WithEvents cmdCancel As Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lblMessage = New Label With {.Name = "lblMessage", .Location = New Point(12, 12), .Size = New Size(420, 36),
            .Text = "Der neue Rootpfad existiert nicht oder ist zur Zeit nicht erreichbar. Möchten Sie trotzdem fortfahren?"}
        Me.CheckEditDisableNewRootPathCheck = New DevExpress.XtraEditors.CheckEdit With {.Name = "CheckEditDisableNewRootPathCheck",
            .Location = New Point(12, 54), .Size = New Size(420, 20), .Text = "Nicht mehr nachfragen"}
        Me.cmdIgnore = New Button With {.Name = "cmdIgnore", .Location = New Point(256, 84), .Size = New Size(85, 23), .Text = "Fortfahren", .DialogResult = DialogResult.Ignore}
        Me.cmdCancel = New Button With {.Name = "cmdCancel", .Location = New Point(347, 84), .Size = New Size(85, 23), .Text = "Abbrechen", .DialogResult = DialogResult.Cancel}
        Me.Controls.AddRange(New Control() {Me.lblMessage, Me.CheckEditDisableNewRootPathCheck, Me.cmdIgnore, Me.cmdCancel})
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New Size(444, 119)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNewRootPathNotExists"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Rootpfad ändern"
    End Sub

End Class
