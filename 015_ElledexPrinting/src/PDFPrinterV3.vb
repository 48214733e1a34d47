' Combines one or more files into a single PDF by printing each through a virtual PDF printer
' driven over COM, then merging the queued jobs and converting them to the destination file.
' CombineAllAndPrintPDF creates a job queue, launches the printer executable once per printable
' file, waits for the expected number of jobs, merges them and converts the result, while files
' that cannot be printed can be copied into a sibling folder named after the destination. A timer
' runs for the whole call and closes windows of certain PDF viewer processes. StopPrinting sets a
' shared flag that the loop checks, and registry helpers locate the installation folder.
Imports System.IO
Imports Microsoft.Win32

Public Class PDFPrinterV3

    Public Const ErrorTxtInit = "Bitte installieren Sie den aktuell unterstützten PDFCreator für diese Funktionalität." & vbCrLf & vbCrLf & "Der Vorgang wird nun abgebrochen!"
    ''' <summary>
    ''' Creator object created in the constructor; when neither creation route works, the
    ''' constructor throws so the class cannot be used without the COM server installed.
    ''' </summary>
    Private ReadOnly _pdfCreator As Object
    Private _pdfCreatorQueue As Object
    ''' <summary>
    ''' Cancellation flag set by StopPrinting and polled by CombineAllAndPrintPDF; each run resets
    ''' it to False at its start, so a stop request made before a run has no effect.
    ''' </summary>
    Private abortprinting As Boolean

    Sub New()
        ' Tries the ProgID through Activator first and falls back to late-bound CreateObject
        ' before giving up.
        Try
            If _pdfCreator Is Nothing Then
                Dim CreatorType As Type = Type.GetTypeFromProgID("PDFCreator.PDFCreatorObj")
                _pdfCreator = Activator.CreateInstance(CreatorType)
            End If
        Catch ex As Exception
            Try
                _pdfCreator = CreateObject("PDFCreator.PDFCreatorObj")
            Catch
                Throw New NotImplementedException(String.Format("Bitte installieren Sie den aktuell unterstützten PDFCreator für diese Funktionalität.{0}{0}Der Vorgang wird nun abgebrochen!", vbCrLf))
            End Try
        End Try
    End Sub

    Private Shared _Installfolder As String

    Public Shared ReadOnly Property InstallFolder() As String
        Get
            ' Cached for the lifetime of the process; it is read again from the 64-bit HKLM view
            ' only while the cached value is still empty.
            If _Installfolder Is Nothing OrElse String.IsNullOrEmpty(_Installfolder) Then
                _Installfolder = CStr(GetRegKeyValueHKLM("SOFTWARE\pdfforge\PDFCreator\Program", "ApplicationPath"))
            End If
            Return _Installfolder
        End Get
    End Property


#Region " IDisposable Support "

    ''' <summary>
    ''' Releases the job queue's COM resources if one is still held, swallowing any error.
    ''' </summary>
    Public Sub Dispose()
        Try
            If _pdfCreatorQueue IsNot Nothing Then _pdfCreatorQueue.ReleaseCom()
        Catch ex As Exception

        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Wraps the single file in an array so the multi-file path does all the work.
    ''' </summary>
    Public Sub PrintPDF(ByVal destFileName As String, ByVal file As String, Optional ByVal copyNoPrintableFilesToSubFolder As Boolean = True)
        Dim lst As New List(Of String)
        lst.Add(file)

        CombineAllAndPrintPDF(destFileName, lst.ToArray, copyNoPrintableFilesToSubFolder)
    End Sub
    Public Sub CombineAllAndPrintPDF(ByVal destFileName As String, ByVal files As ICollection(Of String), Optional ByVal copyNoPrintableFilesToSubFolder As Boolean = True)
        CombineAllAndPrintPDF(destFileName, files.ToArray(), copyNoPrintableFilesToSubFolder)
    End Sub
    Public Sub StopPrinting()
        abortprinting = True
    End Sub
    ''' <summary>
    ''' Any exception inside is rethrown to the caller after the Finally block releases the queue
    ''' and stops the viewer timer.
    ''' </summary>
    Public Sub CombineAllAndPrintPDF(ByVal destFileName As String, ByVal files() As String, Optional ByVal copyNoPrintableFilesToSubFolder As Boolean = True, Optional ByVal throwExceptionIfFileIsNotPrintable As Boolean = False)
        Dim fi As FileInfo
        Dim di As DirectoryInfo
        Try
            ' Checks every source file up front so nothing is printed when any one is missing.
            For Each file In files
                If Not System.IO.File.Exists(file) Then
                    Throw New Exception(String.Format("Die Datei '{1}' existiert nicht oder auf Sie kann nicht zugegriffen werden!{0}{0}Dieser Vorgang (siehe Ladebildschirm bei Massenexport) wird übersprungen!", vbCrLf, file))
                End If
            Next file

            abortprinting = False
            If Not acroRd32TaskTimer.Enabled Then acroRd32TaskTimer.Start()
            If abortprinting Then Exit Sub

            fi = New FileInfo(destFileName)
            fi.Directory.Create()
            ' Refuses to overwrite an existing destination; the directory is still created first.
            If fi.Exists Then Throw New Exception(String.Format("Die Datei '{0}' existiert bereits. Der Vorgang wurd nun abgebrochen.", fi.FullName))
            ' The copy folder sits beside the output and takes its base name, e.g.
            ' C:\out\bundle.pdf gives C:\out\bundle; it is only created later, when a file is
            ' actually copied.
            If copyNoPrintableFilesToSubFolder Then di = New DirectoryInfo(Path.Combine(fi.DirectoryName, Path.GetFileNameWithoutExtension(fi.Name)))

            Try
                If _pdfCreatorQueue Is Nothing Then
                    Dim QueueType As Type = Type.GetTypeFromProgID("PDFCreator.JobQueue")
                    _pdfCreatorQueue = Activator.CreateInstance(QueueType)
                End If
            Catch ex As Exception
                _pdfCreatorQueue = CreateObject("PDFCreator.JobQueue")
            End Try

            If _pdfCreatorQueue Is Nothing Then Throw New Exception("Der Drucker konnte nicht gestartet werden. Bitte überprüfen Sie die Installation.")

            With _pdfCreatorQueue
                .Initialize()
                Dim cnt As Integer = 0
                ' Waits for leftover jobs to drain, one second per pass; after eleven passes cnt
                ' is 11 and the run is refused as busy.
                Do Until .Count = 0 OrElse cnt > 10
                    Threading.Thread.Sleep(1000)
                    cnt += 1
                Loop
                If cnt > 10 Then
                    Throw New Exception("Der Druckvorgang konnte nicht gestartet werden, da zur Zeit noch andere Aufträge aktiv sind" & vbCrLf & "Bitte versuchen Sie es später erneut.")
                End If
                .WaitForJob(5)

                Dim cntInProgress As Integer = 0
                Dim cntCopyNoPDF As Integer = 0

                If abortprinting Then
                    _pdfCreatorQueue.ReleaseCom()
                    Exit Sub
                End If

                ' Checks every file before anything is printed, so when one is not printable the
                ' exception comes before any job reaches the queue.
                If throwExceptionIfFileIsNotPrintable Then
                    For Each file In files
                        Dim isPrintable As Boolean = False
                        Dim psi As New ProcessStartInfo(file)
                        ' A file counts as printable if its shell verbs include "print", either as
                        ' an exact match or in any casing.
                        If psi.ShellVerbs.Contains("print") Then isPrintable = True
                        For Each v In psi.ShellVerbs
                            If v?.ToLower = "print" Then isPrintable = True
                        Next
                        If Not isPrintable Then Throw New Exception(String.Format("Die Datei '{0}' ist nicht druckbar.", file))
                    Next
                End If

                For Each file In files
                    Dim isPrintable As Boolean = False
                    cntInProgress = cntInProgress + 1

                    Dim psi As New ProcessStartInfo(file)
                    If psi.ShellVerbs.Contains("print") Then isPrintable = True

                    For Each v In psi.ShellVerbs
                        If v?.ToLower = "print" Then isPrintable = True
                    Next
                    ' A non-printable file that will not be copied is removed from the count of
                    ' expected jobs.
                    If Not isPrintable AndAlso Not copyNoPrintableFilesToSubFolder Then cntInProgress = cntInProgress - 1

                    Dim printer As String = "ElledexPrinter"
                    Dim p As Process = Nothing
                    If isPrintable Then
                        Dim printStartInfo As New ProcessStartInfo
                        ' Starts the printer executable from the install folder, with the file and
                        ' printer name as command-line switches.
                        printStartInfo.Arguments = $"/PrintFile=""{file}"" /PrinterName=""{printer}"""
                        printStartInfo.FileName = Path.Combine(InstallFolder, "pdfcreator.exe")
                        p = Process.Start(printStartInfo)
                    End If

                    ' Short-circuit: WaitForJob is only called for printable files. A printable
                    ' file whose job does not arrive within the timeout is treated like a
                    ' non-printable one: its process is ended and, when copying is enabled, the
                    ' file is copied instead.
                    If (Not isPrintable OrElse Not .WaitForJob(10)) AndAlso copyNoPrintableFilesToSubFolder Then
                        Try
                            p.CloseMainWindow()
                            p.Kill()
                            p.Close()
                        Catch ex As Exception

                        End Try
                        Try
                            ' Counted even when the copy fails or no folder is set, so the later
                            ' subtraction treats every file routed here as producing no job.
                            cntCopyNoPDF = cntCopyNoPDF + 1
                            If System.IO.File.Exists(file) AndAlso di IsNot Nothing Then
                                di.Create()
                                ' The target name is made unique and kept under the path-length
                                ' limit before copying.
                                System.IO.File.Copy(file, CheckFilePathLen(Path.Combine(di.FullName, Path.GetFileName(file))))
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                    p?.Dispose()
                    If abortprinting Then Exit For
                Next

                If abortprinting = False Then
                    ' Expected jobs are files processed minus files routed to the copy branch;
                    ' e.g. three files with one copied gives 3 - 1 = 2 jobs to wait for.
                    cntInProgress = cntInProgress - cntCopyNoPDF
                    If cntInProgress > 0 Then
                        Dim qJob As Object = Nothing
                        ' Polls up to ten times for the first queued job, pausing 500 ms only
                        ' after an exception; if no job appears, the run fails as busy.
                        Dim i As Integer = 0 : Do
                            Try
                                qJob = _pdfCreatorQueue.NextJob
                            Catch ex As Exception
                                Threading.Thread.Sleep(500)
                            End Try
                            i += 1
                        Loop Until qJob IsNot Nothing OrElse i = 10

                        If qJob Is Nothing Then
                            Throw New Exception("Der Druckvorgang konnte nicht gestartet werden, da zur Zeit noch andere Aufträge aktiv sind" & vbCrLf & "Bitte versuchen Sie es später erneut.")
                        End If

                        ' Applies the printer profile to the job before merging and conversion.
                        qJob.SetProfileByGuid("ElledexPrinterGuid")

                        If cntInProgress > 0 Then
                            If Not .WaitForJobs(cntInProgress, 15) Then
                                Throw New Exception("Der Druckvorgang konnte nicht gestartet werden, aufgrund einer Zeitüberschreitung" & vbCrLf & "Bitte versuchen Sie es später erneut.")
                            End If
                        End If

                        ' Merges every queued job into one before converting it to the destination
                        ' path.
                        .MergeAllJobs()

                        qJob.ConvertTo(destFileName)
                    End If
                Else
                    ' When stopped, removes the copy folder if anything was routed there and
                    ' merges then deletes any queued jobs, ignoring errors.
                    Try
                        If cntCopyNoPDF > 0 AndAlso di.Exists Then di.Delete(True)
                        If cntInProgress > 0 Then
                            .MergeAllJobs()
                            .DeleteJob(0)
                        End If
                    Catch ex As Exception

                    End Try
                End If
            End With
        Catch ex As Exception
            Throw ex
        Finally
            ' The queue is released and cleared on every exit, so the next call creates a fresh
            ' one.
            If _pdfCreatorQueue Is Nothing Then
            Else
                _pdfCreatorQueue.ReleaseCom()
            End If
            _pdfCreatorQueue = Nothing
            If acroRd32TaskTimer.Enabled Then acroRd32TaskTimer.Stop()

        End Try
    End Sub

    ''' <summary>
    ''' Tries the 64-bit CurrentUser view read-only first, then the default view writable, then an
    ''' alternative settings path; the result can be Nothing if none exists.
    ''' </summary>
    Public Shared Function GetPDFCreatorRegKeyHKCUSettings() As RegistryKey
        Dim RegKey As RegistryKey

        RegKey = RegistryKey.OpenBaseKey(RegistryHive.CurrentUser, RegistryView.Registry64).OpenSubKey("SOFTWARE\pdfforge\PDFCreator\Settings\CreatorAppSettings")

        If RegKey Is Nothing Then
            RegKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\pdfforge\PDFCreator\Settings\CreatorAppSettings", True)
        End If

        If RegKey Is Nothing Then
            RegKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\PDFCreator\Settings\CreatorAppSettings", True)
        End If

        Return RegKey
    End Function
    ''' <summary>
    ''' Returns a unique path shorter than 211 characters; shorter inputs only get the uniqueness
    ''' check.
    ''' </summary>
    Private Shared Function CheckFilePathLen(ByVal filePath As String) As String
        If Strings.Len(filePath) < 211 Then
            Return CheckFileExists(filePath)
        End If

        Try
            Dim dir = filePath.Substring(0, filePath.LastIndexOf("\"))
            Dim file = filePath.Substring(filePath.LastIndexOf("\") + 1)
            Dim ext = Path.GetExtension(file)
            ' Leaves room for the separator and a "(n)" suffix; e.g. a 150-character folder and
            ' ".pdf" give 211 - 150 - 4 - 5 = 52 characters of file name.
            Dim len As Integer = 211 - dir.Length - ext.Length - 5
            Dim result As String = ""
            ' Shortens the name one character per pass, because the uniqueness suffix can push the
            ' path back over the limit.
            Do
                Dim shortenedPath = Path.Combine(dir, file.Substring(0, len))
                result = CheckFileExists(Path.ChangeExtension(shortenedPath, ext))
                len -= 1
            Loop Until result.Length < 211
            Return result
        Catch ex As Exception

        End Try
        Return ""
    End Function
    ''' <summary>
    ''' Appends or increments a "(n)" index until no file exists at the path, e.g. report.pdf
    ''' becomes report(1).pdf, then report(2).pdf.
    ''' </summary>
    Private Shared Function CheckFileExists(ByVal filePath As String) As String
        Dim fName As String = Path.GetFileName(filePath)
        Do While File.Exists(filePath)
            Try
                Dim mtch = System.Text.RegularExpressions.Regex.Match(Path.GetFileNameWithoutExtension(filePath), "(?'baseName'.*)(\((?'index'\d+)\)){1}")
                If mtch.Success Then
                    Dim index As Integer = CInt(mtch.Groups.Item("index").Value)
                    fName = $"{mtch.Groups.Item("baseName").Value}({index + 1}){Path.GetExtension(filePath)}"
                    filePath = Path.Combine(Path.GetDirectoryName(filePath), fName)
                Else
                    fName = $"{Path.GetFileNameWithoutExtension(filePath)}(1){Path.GetExtension(filePath)}"
                    filePath = Path.Combine(Path.GetDirectoryName(filePath), fName)
                End If
            Catch ex As Exception
                fName = $"{Path.GetFileNameWithoutExtension(filePath)}(1){Path.GetExtension(filePath)}"
                filePath = Path.Combine(Path.GetDirectoryName(filePath), fName)
            End Try
        Loop
        Return filePath
    End Function
    ''' <summary>
    ''' Fires every 750 ms at first; the first tick lowers the interval to 250 ms for the rest of
    ''' the run.
    ''' </summary>
    Private WithEvents acroRd32TaskTimer As New Timers.Timer(750)

    Private Sub acroRd32TaskTimer_Elapsed(sender As Object, e As Timers.ElapsedEventArgs) Handles acroRd32TaskTimer.Elapsed
        'Adobe Acrobat reader hat beim schließen ein Problem - der Task wird nicht komplett entfernt.
        'Dadurch können bei bestimmten DOCs Probleme auftreten
        ClosePDFToolProcess("GaaihoDoc")
        ClosePDFToolProcess("Acrobat")
        ClosePDFToolProcess("AcroRd32")

        If acroRd32TaskTimer.Interval > 250 Then acroRd32TaskTimer.Interval = 250
    End Sub

    ''' <summary>
    ''' Asks only processes started less than 15 seconds ago to close their main window; it never
    ''' kills them, and errors such as denied access to the start time are ignored.
    ''' </summary>
    Public Sub ClosePDFToolProcess(processName As String)
        Try
            Dim acrodprocs = Process.GetProcessesByName(processName)
            For Each p In acrodprocs
                Try
                    Dim tspm = Now.Subtract(p.StartTime)
                    If tspm.TotalMilliseconds < 15000 Then
                        p.CloseMainWindow()
                    End If
                Catch ex As Exception

                End Try
                p.Dispose()
            Next

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Opens the key in the 64-bit HKLM view, writable by default, and falls back to the default
    ''' view when that yields nothing or throws.
    ''' </summary>
    Public Shared Function GetRegKeyHKLM(path As String, Optional writeable As Boolean = True) As RegistryKey
        Try
            Dim key = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry64)?.OpenSubKey(path, writeable)
            If key IsNot Nothing Then
                Return key
            End If
        Catch ex As Exception

        End Try
        Return Registry.LocalMachine.OpenSubKey(path, writeable)
    End Function

    ''' <summary>
    ''' Reads only the 64-bit HKLM view and returns Nothing for a blank name, a missing key or
    ''' value, or any exception.
    ''' </summary>
    Public Shared Function GetRegKeyValueHKLM(path As String, name As String) As Object
        If name Is Nothing OrElse String.IsNullOrWhiteSpace(name) Then Return Nothing
        Try
            Using key = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry64)?.OpenSubKey(path, False)
                If key IsNot Nothing Then
                    Return key.GetValue(name)
                End If
            End Using
        Catch ex As Exception

        End Try
        Return Nothing
    End Function
End Class
