<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DuplicateCheckForm
    Inherits DevExpress.XtraEditors.XtraForm

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.LabelNewContact = New System.Windows.Forms.Label()
        Me.ListViewContacts = New System.Windows.Forms.ListView()
        Me.ColumnHeaderFileAs = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeaderCompany = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeaderEmail = New System.Windows.Forms.ColumnHeader()
        Me.TextBoxMailBody = New System.Windows.Forms.TextBox()
        Me.ButtonUseExisting = New System.Windows.Forms.Button()
        Me.ButtonCreateNew = New System.Windows.Forms.Button()
        Me.ButtonSkip = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LabelNewContact
        '
        Me.LabelNewContact.Location = New System.Drawing.Point(12, 9)
        Me.LabelNewContact.Name = "LabelNewContact"
        Me.LabelNewContact.Size = New System.Drawing.Size(560, 20)
        '
        'ListViewContacts
        '
        Me.ListViewContacts.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderFileAs, Me.ColumnHeaderCompany, Me.ColumnHeaderEmail})
        Me.ListViewContacts.FullRowSelect = True
        Me.ListViewContacts.HideSelection = False
        Me.ListViewContacts.Location = New System.Drawing.Point(12, 32)
        Me.ListViewContacts.MultiSelect = False
        Me.ListViewContacts.Name = "ListViewContacts"
        Me.ListViewContacts.Size = New System.Drawing.Size(560, 150)
        Me.ListViewContacts.View = System.Windows.Forms.View.Details
        '
        'ColumnHeaderFileAs
        '
        Me.ColumnHeaderFileAs.Text = "Speichern unter"
        Me.ColumnHeaderFileAs.Width = 200
        '
        'ColumnHeaderCompany
        '
        Me.ColumnHeaderCompany.Text = "Firma"
        Me.ColumnHeaderCompany.Width = 170
        '
        'ColumnHeaderEmail
        '
        Me.ColumnHeaderEmail.Text = "E-Mail"
        Me.ColumnHeaderEmail.Width = 170
        '
        'TextBoxMailBody
        '
        Me.TextBoxMailBody.Location = New System.Drawing.Point(12, 190)
        Me.TextBoxMailBody.Multiline = True
        Me.TextBoxMailBody.Name = "TextBoxMailBody"
        Me.TextBoxMailBody.ReadOnly = True
        Me.TextBoxMailBody.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxMailBody.Size = New System.Drawing.Size(560, 150)
        '
        'ButtonUseExisting
        '
        Me.ButtonUseExisting.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonUseExisting.Location = New System.Drawing.Point(12, 350)
        Me.ButtonUseExisting.Name = "ButtonUseExisting"
        Me.ButtonUseExisting.Size = New System.Drawing.Size(180, 28)
        Me.ButtonUseExisting.Text = "Vorhandenen verwenden"
        '
        'ButtonCreateNew
        '
        Me.ButtonCreateNew.DialogResult = System.Windows.Forms.DialogResult.No
        Me.ButtonCreateNew.Location = New System.Drawing.Point(202, 350)
        Me.ButtonCreateNew.Name = "ButtonCreateNew"
        Me.ButtonCreateNew.Size = New System.Drawing.Size(180, 28)
        Me.ButtonCreateNew.Text = "Neu anlegen"
        '
        'ButtonSkip
        '
        Me.ButtonSkip.DialogResult = System.Windows.Forms.DialogResult.Ignore
        Me.ButtonSkip.Location = New System.Drawing.Point(392, 350)
        Me.ButtonSkip.Name = "ButtonSkip"
        Me.ButtonSkip.Size = New System.Drawing.Size(180, 28)
        Me.ButtonSkip.Text = "Überspringen"
        '
        'DuplicateCheckForm
        '
        Me.ClientSize = New System.Drawing.Size(584, 390)
        Me.Controls.Add(Me.LabelNewContact)
        Me.Controls.Add(Me.ListViewContacts)
        Me.Controls.Add(Me.TextBoxMailBody)
        Me.Controls.Add(Me.ButtonUseExisting)
        Me.Controls.Add(Me.ButtonCreateNew)
        Me.Controls.Add(Me.ButtonSkip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DuplicateCheckForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import: Kontakt bereits vorhanden?"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LabelNewContact As System.Windows.Forms.Label
    Friend WithEvents ListViewContacts As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeaderFileAs As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderCompany As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderEmail As System.Windows.Forms.ColumnHeader
    Friend WithEvents TextBoxMailBody As System.Windows.Forms.TextBox
    Friend WithEvents ButtonUseExisting As System.Windows.Forms.Button
    Friend WithEvents ButtonCreateNew As System.Windows.Forms.Button
    Friend WithEvents ButtonSkip As System.Windows.Forms.Button
End Class
