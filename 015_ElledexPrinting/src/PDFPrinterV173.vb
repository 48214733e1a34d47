Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>
''' Auto printing of several (different) file-types and combining them into one print-job and PDF-file with PDFCreator-COM-interface
''' V1.7.3 (PDFCreator-builtin search-directories can be temp, that could be a mistake)
''' .NET Framework 4.0, VB
''' Nugets: 2014-01-11
''' </summary>
Public Class PDFPrinterV173
    Implements IDisposable

    Public Sub New()
        Try
            If _pdfCreator Is Nothing Then
                ' GetTypeFromProgID returns Nothing when the ProgID is not registered.
                ' CreateInstance then throws, and the Catch retries with CreateObject, which
                ' throws out of the constructor if that fails too.
                Dim pdfCreatorType As Type = Type.GetTypeFromProgID("PDFCreator.clsPDFCreator")
                _pdfCreator = Activator.CreateInstance(pdfCreatorType)
            End If
        Catch ex As Exception
            _pdfCreator = CreateObject("PDFCreator.clsPDFCreator")
        End Try
    End Sub

#Region " IDisposable Stuf "
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' The restore and Close both go through the COM instance, so they must come
                ' before it is released.
                SetDefaultSystemPrinter()
                acroRd32TaskTimer.Dispose()
                ' Options builds a new wrapper from cOptions on every read. This releases the
                ' RCW obtained here.
                ReleaseComObject(Options.COMInstance)
                If Not IsClosed Then Close()
                ReleaseComObject(_pdfCreator)
            End If
        End If
        ' Set even when called with disposing False, so later calls do nothing.
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Public Shared Sub ReleaseComObject(ByRef obj As Object)
        Try
            If obj Is Nothing Then Return

            ' ReleaseComObject returns the remaining reference count. Looping until it is 0
            ' fully releases the RCW, not just one reference.
            Dim i As Integer = System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)

            While i > 0
                i = System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            End While
        Catch ex As System.SystemException
        Finally
            ' Runs even when release throws. A non-COM argument raises an exception that is
            ' swallowed here.
            obj = Nothing
        End Try
    End Sub
#End Region

#Region " Callbacks COM to .NET "
    Public Event ErrorEvent As Action(Of PDFPrinterError)
    Private Sub OnErrorEvent()
        If _pdfCreator Is Nothing Then
            Return
        End If
        RaiseEvent ErrorEvent(Me.PDFPrinterError)
    End Sub

    Public Event PrintCompleted As Action(Of String)
    Private Sub OnPrintCompleted()
        If _pdfCreator Is Nothing Then
            Return
        End If
        RaiseEvent PrintCompleted(Me.OutputFileName)
    End Sub
#End Region

#Region "cLanguage"

    'dispidDefaultPrinter = dispidBaseClass + 2
    Public Property DefaultPrinter As String
        Get
            Return _pdfCreator.cDefaultPrinter
        End Get
        Set(value As String)
            _pdfCreator.cDefaultPrinter = value
        End Set
    End Property

    'dispidCountOfInstances = dispidBaseClass + 1
    ''' <summary>
    ''' Lese-Eigenschaft: Anzahl der definierten Drucker<br />
    ''' Read only property: counter of defined printers
    ''' </summary>
    Public ReadOnly Property InstancesCount As Integer
        Get
            Return _pdfCreator.cInstanceCounter
        End Get
    End Property

    'dispidIsClosed = dispidBaseClass + 6
    ''' <summary>
    ''' Lese-Eigenschaft: Zeigt an, ob PDFCreator wartet in den Ruhemodus zu gehen<br />
    ''' Read only property: Shows the current status of PDFCreator,<br />
    ''' True: is waiting to brought to sleep<br />
    ''' False: is active
    ''' </summary>
    Public ReadOnly Property IsClosed As Boolean
        Get
            Return _pdfCreator.cIsClosed
        End Get
    End Property

    'dispidOutputFilename = dispidBaseClass + 8
    Public ReadOnly Property OutputFileName As String
        Get
            Return _pdfCreator.cOutputFilename
        End Get
    End Property

    'dispidPrinterStop = dispidBaseClass + 9
    Public Property PrinterStop As Boolean
        Get
            Return _pdfCreator.cPrinterStop
        End Get
        Set(value As Boolean)
            _pdfCreator.cPrinterStop = value
        End Set
    End Property
#End Region

#Region "cEditing"

    'dispidOptions = dispidBaseClass + 4
    Public Property Options As PDFPrinterOptionsV173
        Get
            Return New PDFPrinterOptionsV173(_pdfCreator.cOptions)
        End Get
        Set(value As PDFPrinterOptionsV173)
            ' Nothing is ignored, so the current options stay in effect.
            If value Is Nothing Then Return
            _pdfCreator.cOptions = value.COMInstance
        End Set
    End Property

    'dispidError = dispidBaseClass + 5
    Public ReadOnly Property PDFPrinterError As PDFPrinterError
        Get
            ' A new snapshot of the current COM error on every read.
            Return New PDFPrinterError(_pdfCreator.cError)
        End Get
    End Property

    'dispidCountPrintjobs = dispidBaseClass + 3
    ''' <summary>
    ''' Returns the total number of print-jobs in the job-queue, whether they are being calculated or waiting for processing<br />
    ''' Lese-Eigenschaft: Zählung der Druckaufträge in der Warteschlange
    ''' </summary>
    Public ReadOnly Property PrintJobsCount As Integer
        Get
            Return _pdfCreator.cCountOfPrintjobs
        End Get
    End Property

    'dispidWindowVisible = dispidBaseClass + 12
    ''' <summary>
    ''' Set or check the visible state of a PDFCreator instance
    ''' </summary>
    Public Property Visible As Boolean
        Get
            Return _pdfCreator.cVisible
        End Get
        Set(value As Boolean)
            _pdfCreator.cVisible = value
        End Set
    End Property

    'dispidWindowStyle = dispidBaseClass + 13
    Public Property WindowState As Integer
        Get
            Return _pdfCreator.cWindowState
        End Get
        Set(value As Integer)
            _pdfCreator.cWindowState = value
        End Set
    End Property

#End Region

#Region "cMethods"

    Public Sub ClearCache()
        _pdfCreator.cClearCache()
    End Sub

    Public Sub ClearError()
        _pdfCreator.cErrorClear()
    End Sub

    Public Sub ClearLogFile()
        _pdfCreator.cClearLogfile()
    End Sub

    ''' <summary>
    ''' Close-Sub leitet kein Speichern ein. Um die lokalen Einstellungen abzulegen, muss zuvor WriteOutputs ausgeführt werden.<br />
    ''' Drucktreiber wird in den Ruhezustand versetzt, jedoch nicht entladen, solange mehr already one Printmanager ist
    ''' </summary>
    Public Function Close() As Boolean
        Return _pdfCreator.cClose()
    End Function

    Public Sub CombineAll()
        _pdfCreator.cCombineAll()
    End Sub

    ''' <summary>
    ''' Leitet ein Auftrag an PDFCreator weiter<br />
    ''' Prüft, ob von PDFCreator druckbar
    ''' </summary>
    ''' <param name="FilePath">Voller Dateipfad</param>
    ''' <returns>True oder False</returns>
    Public Function IsPrintable(filePath As String) As Boolean
        Return _pdfCreator.cIsPrintable(filePath)
    End Function

    ''' <summary>
    ''' Leitet einen Druckauftrag von Option, Print weiter
    ''' </summary>
    ''' <param name="FilePath">Voller Dateipfad</param>
    Public Sub PrintFile(filePath As String)
        _pdfCreator.cPrintFile(filePath)
    End Sub

    ''' <summary>
    ''' Prüfung, ob das Profil noch existiert
    ''' </summary>
    ''' <param name="ProfileName">Profilname</param>
    ''' <returns>True oder False</returns>
    Public Function ProfileExists(profileName As String) As Boolean
        Return _pdfCreator.cProfileExists(profileName)
    End Function

    ''' <summary>
    ''' Starten des Druckertreibers
    ''' </summary>
    ''' <param name="Params">"/NoProcessingAtStartup" - lead to welcomepage</param>
    ''' <returns>Returns TRUE if successfully started, otherwise FALSE</returns>
    Public Function Start(Optional params As String = "") As Boolean
        Try
            Dim cStartresult As Boolean = _pdfCreator.cStart(params)

            If cStartresult Then
                Return True
            End If
            Return False
        Finally
            If _pdfCreator IsNot Nothing Then
                ' Captured in Finally, so it is set even if cStart fails or throws. Initialize
                ' calls Start before it makes PDFCreator the default printer. That order keeps
                ' the original printer as the restore target.
                _defaultSystemPrinter = _pdfCreator.cDefaultPrinter
            End If
        End Try
    End Function
#End Region

#Region "Specific Nugets"

    Dim _defaultSystemPrinter As String
    Public ReadOnly Property DefaultSystemPrinter As String
        Get
            Return _defaultSystemPrinter
        End Get
    End Property

    Private ReadOnly _pdfCreator As Object
    Public ReadOnly Property COMInstance As Object
        Get
            Return _pdfCreator
        End Get
    End Property

    ''' <summary>
    ''' Visibility on "False", "PDFCreator" as default Printer
    ''' </summary>
    Public Function Initialize() As Boolean
        ' PDFCreator starten. WICHTIG: /NoProcessingAtStartup - kein Fenster beim Start öffnen, Visibility on "False" vorher, kein Trockenlauf
        If Not Start("/NoProcessingAtStartup") Then
            Return False
        End If
        ' Clears leftover jobs and unpauses the printer before PDFCreator becomes the default.
        ClearCache()
        StartPrinter()

        ' PDFCreator als Standarddrucker
        DefaultPrinter = "PDFCreator"
        Return True
    End Function

    ''' <summary>
    ''' Changes of default printer to the original default printer
    ''' </summary>
    Public Sub SetDefaultSystemPrinter()
        ' VB treats Nothing as equal to "", so the restore is skipped both when Start never
        ' ran and when it returned no name.
        If DefaultSystemPrinter <> "" Then
            DefaultPrinter = DefaultSystemPrinter
        End If
    End Sub

    ''' <summary>
    ''' Printer active
    ''' </summary>
    Public Sub StartPrinter()
        PrinterStop = False
    End Sub

    Public Sub StopPrinter()
        PrinterStop = True
    End Sub

    ''' <summary>
    ''' PDFCreator drückt manchmal zu früh ab und lässt Files dann offen
    ''' </summary>
    Private WithEvents acroRd32TaskTimer As New Timers.Timer(750)

    Private Sub acroRd32TaskTimer_Elapsed(sender As Object, e As Timers.ElapsedEventArgs) Handles acroRd32TaskTimer.Elapsed
        ClosePDFToolProcess("GaaihoDoc")
        ClosePDFToolProcess("Acrobat")
        ClosePDFToolProcess("AcroRd32")

        ' After the first tick the interval drops from 750 to 250 ms and is never set back.
        If acroRd32TaskTimer.Interval > 250 Then acroRd32TaskTimer.Interval = 250
    End Sub

    Public Sub ClosePDFToolProcess(processName As String)
        Try
            For Each Proc As Process In Process.GetProcessesByName(processName)
                Try
                    ' StartTime can throw for processes that cannot be accessed. Such a
                    ' process is skipped.
                    Dim processingTime As TimeSpan = Now().Subtract(Proc.StartTime)
                    ' Only windows of processes started in the last 15 s are asked to close,
                    ' so viewers opened earlier are left alone. CloseMainWindow only requests
                    ' the close; it does not kill the process.
                    If processingTime.TotalMilliseconds < 15000 Then
                        Proc.CloseMainWindow()
                    End If
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try
    End Sub

    Public Sub CombineAllAndPrintPDF(destFileName As String, files As ICollection(Of String), Optional copyNoPrintableFilesToSubFolder As Boolean = True)
        Dim fiDestFileName As New FileInfo(destFileName)
        Dim fileNameWithoutExt As String = Path.GetFileNameWithoutExtension(fiDestFileName.Name)

        ' If no file should successfully be printed to the default printer try to copy it to an "special" * folder if that is wanted. Will only be created if there are files which have to be copied.
        Dim diNoPrintFiles As DirectoryInfo = Nothing
        ' Side folder sits next to the output and is named after it. For example,
        ' C:\out\report.pdf gives C:\out\report.
        If copyNoPrintableFilesToSubFolder Then diNoPrintFiles = New DirectoryInfo(Path.Combine(fiDestFileName.DirectoryName, RemoveInvalidDirectoryNameChars(fileNameWithoutExt)))

        ' Options returns a fresh wrapper on each read. The settings are made on one wrapper
        ' and assigned back in one step.
        Dim pdfOptions As PDFPrinterOptionsV173 = Options
        Dim anyPrintable As Boolean
        Dim firstPrintJobName As String
        Dim exitCounter As Integer

        With pdfOptions
            .UseAutoSave = True
            .UseAutoSaveDirectory = True
            .AutoSaveDirectory = fiDestFileName.DirectoryName
            .AutoSaveFormat = 0 ' PDF
            .AutoSaveFileName = fileNameWithoutExt
        End With
        Options = pdfOptions

        ClearCache()
        DefaultPrinter = "PDFCreator"
        ' The printer is paused so each printed file stays in the queue and can be combined.
        ' StartPrinter further down releases the combined job.
        StopPrinter()
        Visible = True
        WindowState = 0 ' WindowState.Normal

        For Each sourceFile In files
            If IsPrintable(sourceFile) Then
                anyPrintable = True
                ' Matches any extension containing "pdf". The timer closes viewer windows
                ' while the PDF is printed.
                If Path.GetExtension(sourceFile).ToLower.Contains("pdf") Then acroRd32TaskTimer.Start()
                PrintFile(sourceFile)
                ' Wait after the print try not at the last printed file
                acroRd32TaskTimer.Stop()
            Else
                ' A PDF is printed even when IsPrintable rejects it.
                If Path.GetExtension(sourceFile).ToLower.Contains("pdf") Then
                    acroRd32TaskTimer.Start()
                    PrintFile(sourceFile)
                    anyPrintable = True
                    acroRd32TaskTimer.Stop()
                ElseIf copyNoPrintableFilesToSubFolder And (diNoPrintFiles IsNot Nothing) Then
                    Try
                        If File.Exists(sourceFile) Then
                            ' If there is one no-printable file, create that folder else not
                            If Not diNoPrintFiles.Exists Then diNoPrintFiles.Create()
                            ' Paths shorter than 211 characters keep their name. If the target
                            ' already exists, a "(n)" index is added to the name. An empty
                            ' result from CheckFilePathLen throws here.
                            File.Copy(sourceFile, CheckFilePathLen(CheckFileExists(Path.Combine(diNoPrintFiles.FullName, Path.GetFileName(sourceFile)))))
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If
            ' Gives each file 500 ms before the next one is sent.
            System.Threading.Thread.Sleep(500)
        Next

        ' Records the first queued job's file name before combining, so the loop below can
        ' tell whether the head of the queue is still the same job.
        firstPrintJobName = TryCast(COMInstance.cPrintjobFilename(1), String)
        System.Threading.Thread.Sleep(1000)

        CombineAll()
        System.Threading.Thread.Sleep(1000)

        If anyPrintable Then
            ' Runs until only one print job is left or after 240 rounds. Each round sleeps 750
            ' ms (500 + 250), so this waits about 180 s at most. A head job that is not the
            ' job recorded before combining is moved to the bottom; otherwise CombineAll is
            ' tried again.
            Do While Not Me.PrintJobsCount = 1 And exitCounter < 240
                Dim actualfirstPrintJobName As String = TryCast(COMInstance.cPrintjobFilename(1), String)

                If actualfirstPrintJobName <> firstPrintJobName Then
                    COMInstance.cMovePrintjobBottom(1)
                    System.Threading.Thread.Sleep(500)
                Else
                    CombineAll()
                    System.Threading.Thread.Sleep(500)
                End If
                System.Threading.Thread.Sleep(250)
                exitCounter += 1
            Loop
        End If

        StartPrinter()
        System.Threading.Thread.Sleep(500)

        ' PDFCreator waiting if PrintJobsCount is zero, but printing not done
        exitCounter = 0
        ' Waits at most 600 × 100 ms = 60 s for the queue to drain.
        Do While (Me.PrintJobsCount > 0) And (exitCounter < 600)
            System.Threading.Thread.Sleep(100)
            exitCounter += 1
        Loop
        System.Threading.Thread.Sleep(500)

        ' Raised even when either wait loop ran out of rounds.
        OnPrintCompleted()
        ClearCache()

        StopPrinter()
        Visible = False
    End Sub

    Private Shared Function CheckFileExists(filePath As String) As String
        Dim fileName As String = Path.GetFileName(filePath)

        Do While File.Exists(filePath)
            Try
                ' Takes the last "(n)" in the name as the index. For example, "report(3).doc"
                ' becomes "report(4).doc", and "report.doc" becomes "report(1).doc". Repeats
                ' until no file of that name exists.
                Dim fileMatch As Match = Regex.Match(Path.GetFileNameWithoutExtension(filePath), "(?'baseName'.*)(\((?'index'\d+)\)){1}")
                ' An existing index or no index?
                If fileMatch.Success Then
                    ' Implicit string-to-Integer conversion. An index too large for Integer
                    ' throws, and the Catch then appends "(1)".
                    Dim index As Integer = fileMatch.Groups("index").Value
                    fileName = String.Format("{0}({1}){2}", fileMatch.Groups("baseName").Value, index + 1, Path.GetExtension(filePath))
                    filePath = Path.Combine(Path.GetDirectoryName(filePath), fileName)
                Else
                    fileName = String.Format("{0}(1){1}", Path.GetFileNameWithoutExtension(filePath), Path.GetExtension(filePath))
                    filePath = Path.Combine(Path.GetDirectoryName(filePath), fileName)
                End If
            Catch
                fileName = String.Format("{0}(1){1}", Path.GetFileNameWithoutExtension(filePath), Path.GetExtension(filePath))
                filePath = Path.Combine(Path.GetDirectoryName(filePath), fileName)
            End Try
        Loop

        Return filePath
    End Function

    Private Shared Function RemoveInvalidDirectoryNameChars(filePath As String) As String
        Try
            ' An empty or Nothing name is returned unchanged.
            If filePath = "" Then Return filePath

            If filePath <> "" Then
                ' Replace invalid chars    
                For Each oneInvalidChar In IO.Path.GetInvalidPathChars()
                    ' Replaces only characters from GetInvalidPathChars, the path set, with
                    ' "-".
                    filePath = filePath.Replace(oneInvalidChar, "-")
                Next
            End If
        Catch ex As Exception
        End Try

        Return filePath
    End Function

    Private Shared Function CheckFilePathLen(filePath As String) As String
        ' Len of Nothing is 0, so Nothing is returned as is.
        If Len(filePath) < 211 Then
            Return filePath
        Else
            Try
                Dim folderName As String = filePath.Substring(0, filePath.LastIndexOf("\"))
                Dim fileName As String = filePath.Substring(filePath.LastIndexOf("\") + 1)
                Dim fileExt As String = Path.GetExtension(fileName)
                ' Shortens the file name so the whole path stays under 211 characters. For
                ' example, a 150-character folder with ".docx" gives 211 − 150 − 5 − 5 = 51
                ' name characters, which makes 150 + 1 + 51 + 5 = 207 before any "(n)" suffix.
                Dim counter As Integer = 211 - folderName.Length - fileExt.Length - 5
                Dim newFileName As String = ""

                ' Trims one more character per round until the de-duplicated path is below
                ' 211.
                Do
                    Dim filePathTmp As String = Path.Combine(folderName, fileName.Substring(0, counter))
                    newFileName = CheckFileExists(Path.ChangeExtension(filePathTmp, fileExt))
                    counter -= 1
                Loop While newFileName.Length >= 211

                Return newFileName
            Catch ex As Exception
            End Try
        End If

        ' Returned when shortening fails. That happens with no backslash in the path or with a
        ' folder so long that the name length goes negative.
        Return ""
    End Function

#End Region

End Class

Public Class PDFPrinterError
    Private _number As Integer
    Private _description As String

    Public Sub New(ByVal pdfCreatorError As Object)
        ' Without an error object, Number stays 0 and Description stays Nothing.
        If pdfCreatorError Is Nothing Then Return
        _description = pdfCreatorError.Description
        _number = pdfCreatorError.Number
    End Sub

    Public ReadOnly Property Description As String
        Get
            Return _description
        End Get
    End Property

    Public ReadOnly Property Number As Integer
        Get
            Return _number
        End Get
    End Property
End Class

Public Class PDFPrinterOptionsV173
    Private ReadOnly _options As Object

    Public Sub New(ByVal options As Object)
        _options = options
    End Sub

    ''' <summary>
    ''' Base-Path<br />
    ''' dispidAutosaveDirectory = dispidBaseClass + 14
    ''' </summary>
    Public Property AutoSaveDirectory As String
        Get
            Return CType(_options.AutosaveDirectory, String)
        End Get
        Set(value As String)
            _options.AutosaveDirectory = value
        End Set
    End Property

    ''' <summary>
    ''' File Base Name (Output Filename)<br />
    ''' dispidAutosaveFilename = dispidBaseClass + 15
    ''' </summary>
    Public Property AutoSaveFileName As String
        Get
            Return _options.AutosaveFilename
        End Get
        Set(value As String)
            _options.AutosaveFilename = value
        End Set
    End Property

    ''' <summary>
    ''' dispidAutosaveFormat = dispidBaseClass + 16<br />
    ''' 0 : PDFFormat<br />
    ''' 1 : BMPFormat<br />
    ''' 2 : JPEGFormat<br />
    ''' 3 : PNGFormat<br />
    ''' 4 : PCXFormat<br />
    ''' 5 : TIFFFormat    
    ''' </summary>
    Public Property AutoSaveFormat As Integer
        Get
            Return _options.AutosaveFormat
        End Get
        Set(value As Integer)
            _options.AutosaveFormat = value
        End Set
    End Property

    Public ReadOnly Property COMInstance As Object
        Get
            Return _options
        End Get
    End Property

    ''' <summary>
    ''' Aktiviert das Speicherverzeichnis für das Autospeichern von Druckerzeugnissen (AutosaveDirectory)<br />
    ''' Setzt fest, dass das Autosavedirectory benutzt werden soll<br />
    ''' dispidUseAutosaveDirectory = dispidBaseClass + 17<br />
    ''' 0 : False False (No Autosave Directory)<br />
    ''' 1 : Path False (Autosave Directory Enabled)    
    ''' </summary>
    Public Property UseAutoSaveDirectory As Boolean
        Get
            ' The COM side stores this flag as 0 or 1.
            Return Convert.ToBoolean(_options.UseAutosaveDirectory)
        End Get
        Set(value As Boolean)
            ' True is written as 1 and False as 0.
            _options.UseAutosaveDirectory = Convert.ToInt32(value)
        End Set
    End Property

    ''' <summary>
    ''' Setzt fest, dass autosave benutzt werden soll<br />
    ''' dispidUseAutosave = dispidBaseClass + 18<br />
    ''' 0 : False False (Speichern im Temp-Verzeichnis)<br />
    ''' 1 : Path False (Speichern im Autospeicherverzeichnis)<br />
    ''' 2 : False True (Speicherdialge anzeigen)    
    ''' </summary>
    Public Property UseAutoSave As Boolean
        Get
            Return Convert.ToBoolean(_options.UseAutosave)
        End Get
        Set(value As Boolean)
            _options.UseAutosave = Convert.ToInt32(value)
        End Set
    End Property

End Class
