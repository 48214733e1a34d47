Imports System.IO
Imports Elledex.Printing
Imports Microsoft.Win32
Imports UglyToad.PdfPig
Imports Xunit

''' <summary>
''' 014 installs the PDF printer (PDFCreator's stand-in from stubs/PDFCreator), 015 prints on it.
''' One class, so the tests run one after another: they share the printer's queue.
''' </summary>
Public Class PrintingTests
    ''' <summary>
    ''' Each test gets its own random folder under the temp directory, because xUnit creates a new
    ''' class instance for every test, so files from the two tests never collide.
    ''' </summary>
    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "ElledexPrintingTests", Guid.NewGuid().ToString("N"))

    Private Shared ReadOnly Property Bin As String
        Get
            ' Walks up from the working directory to the first folder that holds Elledex.sln, so
            ' that folder must be an ancestor of wherever the test runner starts.
            Dim dir = New DirectoryInfo(Directory.GetCurrentDirectory())
            Do Until File.Exists(Path.Combine(dir.FullName, "Elledex.sln"))
                dir = dir.Parent
            Loop
            Return Path.Combine(dir.FullName, "bin")
        End Get
    End Property

    ''' <summary>Starts Elledex.Printer.Installer.exe /i as 009 does.</summary>
    Private Shared Sub Install()
        ' The installer exe is started directly rather than through the shell. The test fails if
        ' it runs longer than 60 seconds or returns a nonzero exit code.
        Using p = Process.Start(New ProcessStartInfo(Path.Combine(Bin, "Elledex.Printer.Installer.exe"), "/i") With {.UseShellExecute = False})
            Assert.True(p.WaitForExit(60000))
            Assert.Equal(0, p.ExitCode)
        End Using
    End Sub

    ''' <summary>
    ''' Creates the test folder on first use and writes the text in File.WriteAllText's default
    ''' UTF-8, so the umlauts survive into the printed PDF.
    ''' </summary>
    Private Function NewFile(name As String, text As String) As String
        Directory.CreateDirectory(_dir)
        Dim file = Path.Combine(_dir, name)
        IO.File.WriteAllText(file, text)
        Return file
    End Function

    ' 014's install on a machine without the printer, then 015 prints on it.
    <Fact>
    Public Sub CombinesPrintableFilesIntoOnePdfAndCopiesTheRestBesideIt()
        ' With False, deleting an absent key raises no error, so the install always starts from a
        ' machine without the printer.
        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\pdfforge\PDFCreator", False)
        Install()
        Dim dest = Path.Combine(_dir, "out", "Akte.pdf")
        Dim files = {NewFile("brief.txt", "Erste Seite: Grüße aus Stuttgart"), NewFile("notiz.txt", "Zweite Seite: Rückruf"), NewFile("anhang.dat", "kein Text")}

        Dim printer As New PDFPrinterV3()
        ' The two .txt files are expected to become one two-page PDF in list order. The .dat file
        ' is expected to be copied into a folder named after the PDF without its extension, which
        ' here is out\Akte.
        printer.CombineAllAndPrintPDF(dest, files, True, False)

        Using pdf = PdfDocument.Open(dest)
            Dim text = String.Join(vbLf, pdf.GetPages().Select(Function(page) page.Text))
            Assert.Equal(2, pdf.NumberOfPages)
            ' The extracted text is passed as the failure message. The check requires the first
            ' file's text to appear before the second's.
            Assert.True(text.IndexOf("Grüße aus Stuttgart") >= 0 AndAlso text.IndexOf("Grüße aus Stuttgart") < text.IndexOf("Rückruf"), text)
        End Using
        Assert.True(IO.File.Exists(Path.Combine(_dir, "out", "Akte", "anhang.dat")))
    End Sub

    <Fact>
    Public Sub ThrowsBeforePrintingWhenAFileIsNotPrintable()
        Install()
        Dim dest = Path.Combine(_dir, "Akte.pdf")
        Dim files = {NewFile("brief.txt", "Text"), NewFile("anhang.dat", "kein Text")}

        Dim printer As New PDFPrinterV3()
        ' Here the last argument is True rather than False, and the unprintable .dat file must
        ' make the call throw. The check below shows that no PDF is written in that case.
        Dim ex = Assert.ThrowsAny(Of Exception)(Sub() printer.CombineAllAndPrintPDF(dest, files, True, True))

        Assert.Contains("anhang.dat' ist nicht druckbar", ex.Message)
        Assert.False(IO.File.Exists(dest))
    End Sub
End Class
