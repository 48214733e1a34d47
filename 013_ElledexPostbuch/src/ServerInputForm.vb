Imports DevExpress.XtraEditors

''' <summary>
''' Asks for the database of the Postbuch when no working connection string is found: a bare SQL
''' server name (ConnectionHelper puts it into its template) or a whole connection string.
''' </summary>
Public Class ServerInputForm
    Inherits XtraForm

    Private ReadOnly labelServer As New LabelControl With {.Location = New Point(12, 12),
        .Text = "Datenbank des Elledex Postbuchs: SQL-Server (z.B. SERVER\INSTANZ)" & vbCrLf & "oder eine vollständige Verbindungszeichenfolge"}
    Private ReadOnly textEditConnection As New TextEdit With {.Location = New Point(12, 52), .Size = New Size(456, 20)}
    Private ReadOnly buttonOK As New SimpleButton With {.Location = New Point(312, 84), .Size = New Size(75, 23), .Text = "OK", .DialogResult = DialogResult.OK}
    Private ReadOnly buttonCancel As New SimpleButton With {.Location = New Point(393, 84), .Size = New Size(75, 23), .Text = "Abbrechen", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = "Elledex Postbuch - Datenbankverbindung"
        ClientSize = New Size(480, 119)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        MaximizeBox = False
        MinimizeBox = False
        Controls.AddRange(New Control() {labelServer, textEditConnection, buttonOK, buttonCancel})
        AcceptButton = buttonOK
        CancelButton = buttonCancel
    End Sub

    Public Property ConnectionString As String
        Get
            Return textEditConnection.Text.Trim
        End Get
        Set(value As String)
            textEditConnection.Text = value
        End Set
    End Property

End Class
