Imports System.IO
Imports Elledex.Core
Imports Elledex.Core.Configuration
Imports Microsoft.Win32
Imports PGK.Extensions

''' <summary>
''' The install wizard: asks for the folder of the global configuration, creates a fresh
''' configuration (Outlook Elledex Config.xml) and master data (MasterData.xml) there unless a
''' configuration is already in it, and writes the path to HKCU\Software\Outlook Elledex\OIConfigPath.
''' Started by MainForm.Init when no path is set, and by -i (008 starts the program so).
''' </summary>
Public Class StartWizardForm
    Inherits DevExpress.XtraEditors.XtraForm

    Public Const C_CONFIG_FILE_NAME As String = "Outlook Elledex Config.xml"
    Public Const C_MASTERDATA_FILE_NAME As String = "MasterData.xml"

    Friend WithEvents lblConfigFolder As Label
    Friend WithEvents txtConfigFolder As TextBox
    Friend WithEvents cmdConfigFolder As Button
    Friend WithEvents cmdOK As Button
    Friend WithEvents cmdCancel As Button
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lblConfigFolder = New Label With {.Name = "lblConfigFolder", .Location = New Point(12, 12), .Size = New Size(560, 36),
            .Text = "Bitte wählen Sie den Ordner der globalen Konfiguration. Ist dort noch keine Konfiguration, wird eine neue mit leeren Stammdaten angelegt."}
        Me.txtConfigFolder = New TextBox With {.Name = "txtConfigFolder", .Location = New Point(12, 54), .Size = New Size(460, 20)}
        Me.cmdConfigFolder = New Button With {.Name = "cmdConfigFolder", .Location = New Point(480, 52), .Size = New Size(92, 23), .Text = "Durchsuchen ..."}
        Me.cmdOK = New Button With {.Name = "cmdOK", .Location = New Point(396, 92), .Size = New Size(85, 23), .Text = "Weiter"}
        Me.cmdCancel = New Button With {.Name = "cmdCancel", .Location = New Point(487, 92), .Size = New Size(85, 23), .Text = "Abbrechen", .DialogResult = DialogResult.Cancel}
        Me.FolderBrowserDialog1 = New FolderBrowserDialog()
        Me.Controls.AddRange(New Control() {Me.lblConfigFolder, Me.txtConfigFolder, Me.cmdConfigFolder, Me.cmdOK, Me.cmdCancel})
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New Size(584, 127)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "StartWizardForm"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "Outlook AlroNex - Installationsassistent"
    End Sub

    Private Sub cmdConfigFolder_Click(sender As Object, e As EventArgs) Handles cmdConfigFolder.Click
        FolderBrowserDialog1.SelectedPath = txtConfigFolder.Text
        If FolderBrowserDialog1.ShowDialog(Me) = DialogResult.OK Then txtConfigFolder.Text = FolderBrowserDialog1.SelectedPath
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        If txtConfigFolder.Text.Trim = "" Then
            MsgBox("Bitte wählen Sie einen Ordner für die Konfiguration aus!", MsgBoxStyle.Information)
            Exit Sub
        End If
        Try
            CreateConfig(txtConfigFolder.Text.Trim)
            DialogResult = DialogResult.OK
            Close()
        Catch ex As Exception
            MsgBox($"Die Konfiguration konnte nicht angelegt werden.{vbNewLine & vbNewLine}{ex.Message}", MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Creates the folder, a fresh configuration and master data in it (an existing configuration
    ''' is kept) and writes the configuration path to the registry. Returns that path.
    ''' </summary>
    Friend Shared Function CreateConfig(folder As String) As String
        Directory.CreateDirectory(folder)
        Dim configPath As String = Path.Combine(folder, C_CONFIG_FILE_NAME)
        If Not File.Exists(configPath) Then
            Dim masterDataPath As String = Path.Combine(folder, C_MASTERDATA_FILE_NAME)
            If Not File.Exists(masterDataPath) Then
                Dim mdb As New Elledex.Core.Items.MasterData()
                mdb.Save(masterDataPath)
            End If
            Dim config As New Config()
            config.ConfigPath = configPath
            config.MasterDataPath = masterDataPath
            ' The editor's address tab writes eight address fields and four user fields (Settings.Save).
            For i As Integer = 1 To 8
                config.AdrFeld.AdrFeldBez.Add(New Config.AdrFeldBezAndUser.AdrFeldConfig With {.Index = i, .Name = ""})
            Next
            For i As Integer = 1 To 4
                config.AdrFeld.AdrUser.Add(New Config.AdrFeldBezAndUser.AdrFeldConfig With {.Index = i, .Name = ""})
            Next
            config.Save(configPath)
        End If
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\Outlook Elledex")
            key.SetValue("OIConfigPath", configPath)
        End Using
        Return configPath
    End Function

    ''' <summary>
    ''' Copies the report files (*.repx) that come with the program (the Reports folder beside it)
    ''' into the Reports folder of the global configuration: the missing ones, or with replace all
    ''' of them after the user agreed.
    ''' </summary>
    Public Shared Sub CheckOIReports(replace As Boolean)
        Try
            Dim source As String = Path.Combine(Global.System.Windows.Forms.Application.StartupPath, "Reports")
            Dim configPath As String = Initializations.GetOIConfigPathFromRegisty
            If Not Directory.Exists(source) OrElse configPath.IsEmptyOrWhiteSpace OrElse configPath.StartsWith("http") Then
                If replace Then MsgBox($"Es wurden keine Reportdateien gefunden ({source}).", MsgBoxStyle.Information)
                Exit Sub
            End If
            If replace AndAlso MsgBox("Sollen alle Reportdateien der globalen Konfiguration durch die des Programms ersetzt werden?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) <> MsgBoxResult.Yes Then Exit Sub

            Dim target As String = Path.Combine(Path.GetDirectoryName(configPath), "Reports")
            For Each file As String In Directory.GetFiles(source, "*.repx", SearchOption.AllDirectories)
                Dim dest As String = Path.Combine(target, file.Substring(source.Length).TrimStart(Path.DirectorySeparatorChar, "\"c))
                If replace OrElse Not IO.File.Exists(dest) Then
                    Directory.CreateDirectory(Path.GetDirectoryName(dest))
                    IO.File.Copy(file, dest, True)
                End If
            Next
            If replace Then MsgBox("Die Reportdateien wurden ersetzt.", MsgBoxStyle.Information)
        Catch ex As Exception
            Common.ShowError(ex, True, "")
        End Try
    End Sub

End Class
