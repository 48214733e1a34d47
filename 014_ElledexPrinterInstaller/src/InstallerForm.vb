Imports System.IO

''' <summary>
''' Installs PDFCreator with the "ElledexPrinter" printer that Elledex prints its PDFs on. Started with
''' /i it installs without a window, as the Installer does; started without it, the form shows the
''' install and its result.
''' </summary>
Public Class InstallerForm
    Inherits Form

    Public Const PrinterName As String = "ElledexPrinter"
    Private ReadOnly lblStatus As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}

    Public Sub New()
        Text = "Elledex PDF-Drucker"
        ClientSize = New Size(420, 120)
        lblStatus.Text = "Der PDF-Drucker wird installiert ..."
        Controls.Add(lblStatus)
    End Sub

    <STAThread()>
    Public Shared Sub Main(args As String())
        If args.Any(Function(a) a.Equals("/i", StringComparison.OrdinalIgnoreCase)) Then
            Try
                TryInstallPDFCreator()
            Catch ex As Exception
                MsgBox(ex.ToString, MsgBoxStyle.Critical)
                Environment.ExitCode = 1
            End Try
        Else
            Application.EnableVisualStyles()
            Application.Run(New InstallerForm())
        End If
    End Sub

    Private Sub InstallerForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            TryInstallPDFCreator()
            lblStatus.Text = "Der PDF-Drucker wurde installiert."
        Catch ex As Exception
            lblStatus.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Runs the PDFCreator setup that ships beside this program; it registers PDFCreator and the
    ''' printer. Throws when the setup is missing or fails.
    ''' </summary>
    Public Shared Sub TryInstallPDFCreator()
        Dim setup = Path.Combine(Path.GetDirectoryName(GetType(InstallerForm).Assembly.Location), "pdfcreator.exe")
        If Not File.Exists(setup) Then Throw New FileNotFoundException("Das PDFCreator-Setup wurde nicht gefunden.", setup)
        Using p = Process.Start(New ProcessStartInfo(setup, $"/Install /PrinterName=""{PrinterName}""") With {.UseShellExecute = False})
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New Exception($"Die Installation des PDF-Druckers ist fehlgeschlagen (Fehler {p.ExitCode}).")
        End Using
    End Sub

End Class
