' Hooks the Visual Basic application-model events to set up the process before the main form
' appears, to handle a second launch, and to route unhandled exceptions. Startup reads the
' command-line switches first. It then installs exception handlers, loads the per-user
' configuration and applies its touch, font, skin and scrolling settings to the DevExpress
' defaults, shows the splash screen and calls Common.StartOutlook. Command-line arguments are kept
' on the shared app instance and replaced on each later launch. Shutdown tears down the IPC
' channel, session, indexer and mail worker in that order.
Imports System.Deployment.Application
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Threading
Imports DevExpress.Dashboard.Win
Imports DevExpress.Data
Imports Elledex.Core
Imports Elledex.Core.Items
Imports Elledex.Forms
Imports DevExpress.Utils
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraSplashScreen
Imports ParallelExtensionsExtras

Namespace My

Partial Friend Class MyApplication

    ''' <summary>
    ''' Serialises appends to the desktop error log when several threads raise first-chance
    ''' exceptions at once; the logging lambda captures this instance, so every thread locks the
    ''' same object.
    ''' </summary>
    Private ReadOnly lockObj As Object = New Object()

    ''' <summary>
    ''' Per-thread re-entrancy guard: building or writing a log entry can itself throw, which raises
    ''' another first-chance exception on the same thread, and the flag makes that nested call
    ''' return at once instead of recursing. ThreadStatic keeps one thread's logging from
    ''' suppressing another's.
    ''' </summary>
    <ThreadStatic>
    Private Shared fceLogActive As Boolean

    ''' <summary>
    ''' Win32 LoadLibrary; it returns IntPtr.Zero on failure, and SetLastError lets
    ''' Marshal.GetLastWin32Error report why.
    ''' </summary>
    <DllImport("kernel32", EntryPoint:="LoadLibrary", CharSet:=CharSet.Unicode, SetLastError:=True)>
    Public Shared Function LoadLibrary(lpFileName As String) As IntPtr
    End Function


    ''' <summary>
    ''' Gets the main ElledexApp class instance
    ''' </summary>
    Public ReadOnly Property ElledexApp() As Global.Elledex.Application.ElledexApp
        Get
           Return Global.Elledex.Application.ElledexApp.GetInstance()
        End Get
    End Property

    Private Sub MyApplication_Shutdown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shutdown
        ' All four steps share one Try, so a failure skips the remaining steps and the exception
        ' is swallowed instead of blocking shutdown.
        Try
            ElledexApp.DisconnectIPCChannel()
            Common.ReleaseRDOSession(1500)
            Indexer.GetInstance().Dispose()
            MailWorker.Stop()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fires first on startup, before the SplashScreen is servered, so here we place
    ''' code that needs to run before the Splashscreen is drawn.
    ''' </summary>
    Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
        ' With /fce, first-chance exceptions in the AppDomain, including ones that are caught
        ' later, are appended to a text file on the user's desktop, apart from those filtered
        ' below.
        If e.CommandLine.Any(Function(x) x.EquivalentTo("/fce")) Then

            AddHandler AppDomain.CurrentDomain.FirstChanceException, Sub(appSender, eArgs)
                                                                         If fceLogActive Then Return
                                                                         fceLogActive = True
                                                                         Try
                                                                             Dim ex = eArgs.Exception
                                                                             ' Messages containing XmlSerializers and any
                                                                             ' InvalidDeploymentException are skipped, since both
                                                                             ' are raised and handled during ordinary runs and
                                                                             ' would flood the file.
                                                                             If ex.Message.ContainsAny("XmlSerializers") Or ex.IsOfType(Of InvalidDeploymentException)() Then Return
                                                                             Dim logs As New StringBuilder

                                                                             logs.AppendLine(CStr(Now))
                                                                             logs.AppendLine(ex.GetType().FullName)
                                                                             logs.AppendLine(ex.Message)
                                                                             ' The exception's own stack trace is not yet filled
                                                                             ' in when the first-chance notification fires, so
                                                                             ' the thread's current stack is logged instead.
                                                                             logs.AppendLine(Environment.StackTrace)
                                                                             logs.AppendLine()
                                                                             logs.AppendLine("-".Repeat(40))
                                                                             logs.AppendLine()

                                                                             Dim errorfilepath = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), "ElledexErrorLog.txt")

                                                                             SyncLock lockObj
                                                                                 IO.File.AppendAllText(errorfilepath, logs.ToString())
                                                                             End SyncLock
                                                                         Catch ex As Exception
                                                                             ex.ToString()
                                                                         Finally
                                                                             ' Reset in Finally so a failed write does not leave
                                                                             ' logging switched off for the rest of this thread's
                                                                             ' life.
                                                                             fceLogActive = False
                                                                         End Try
            End Sub
        End If

        ' /q on the first instance cancels startup before any form is shown; it is checked after
        ' the /fce hook but before logging and handlers are set up.
        If e.CommandLine.Any(Function(x) x.EquivalentTo("/q")) Then
            'End the application
            e.Cancel = True
            Return
        End If
        Dim logginghasbeenset As Boolean
        ' /log turns logging on directly; the flag then keeps the user configuration's
        ' DebugLogging setting from being applied below.
        If e.CommandLine.Any(Function(x) x.EquivalentTo("/log")) Then
            LoggingHelper.InitLogging("")
            logginghasbeenset = True
        End If
        ' Both handlers are registered before the steps that can fail: ThreadException covers
        ' Windows Forms message loops, and the AppDomain handler covers other threads.
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf AppDomain_UnhandledException
        AddHandler System.Windows.Forms.Application.ThreadException, AddressOf App_ThreadException
        Thread.CurrentThread.Name = "MainGUI"
        Common.InitVisualStyles()
        Try
            Using warmUpRichTextBox = New RichTextBox
            End Using
            ' Registers the assemblies that hold the indexer, the activity entries and the forms
            ' as trusted for DevExpress deserialization, so their types may be deserialized.
            DeserializationSettings.RegisterTrustedAssembly(GetType(Indexer).Assembly)
            DeserializationSettings.RegisterTrustedAssembly(GetType(ActivityEntries).Assembly)
            DeserializationSettings.RegisterTrustedAssembly(GetType(ActivityForm).Assembly)
            ' Must come first in this block because every step after it reads Common.OIConfigUser.
            Initializations.LoadOIConfigUser()
            If Not logginghasbeenset Then
                LoggingHelper.CheckDebuggLogging(Common.OIConfigUser.DebugLogging)
            End If
            If Not Common.OIConfigUser.IsAutoTouchDisabled AndAlso Common.GetIsTouchDevice() Then
                WindowsFormsSettings.TouchUIMode = TouchUIMode.[True]
            End If

            ' A size of 8 leaves the default font alone; any other value, e.g. 10, makes the
            ' DevExpress default font Tahoma at 10 points with TrueType metrics.
            If Common.OIConfigUser.FontSize <> 8 Then
                WindowsFormsSettings.DefaultFont = New System.Drawing.Font("Tahoma", Common.OIConfigUser.FontSize)
                WindowsFormsSettings.FontBehavior = WindowsFormsFontBehavior.UseTrueTypeFontMetrics
            End If
            ' An empty skin name falls back to Basic, and an empty palette name falls back to
            ' Office Colorful.
            UserLookAndFeel.Default.SetSkinStyle(Common.OIConfigUser.SkinName.IfEmpty("Basic"), Common.OIConfigUser.SkinSvgPaletteName.IfEmpty("Office Colorful"))
            If Common.OIConfigUser.AllowPixelScrolling Then
                WindowsFormsSettings.AllowPixelScrolling = DevExpress.Utils.DefaultBoolean.True
            End If
            If Not Common.OIConfigUser.NoLogo Then
                SplashScreenManager.ShowForm(GetType(SplashScreen1))
                SplashScreen1.SetState("Starte Outlook Elledex")
            End If
        Catch ex As Exception
            ' A failure anywhere in this block is saved and startup continues, so the settings
            ' after the failing step stay at their defaults.
            ex.Save("")
        End Try
        ' Sits outside the Try above, so a failure here is not caught by it.
        Common.StartOutlook()
        ' Appends to the list; StartupNextInstance clears it first.
        ElledexApp.CommandLineArgs.AddRange(e.CommandLine)
    End Sub

    Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
        ' /q on a later launch closes the running instance without bringing it to the front.
        If e.CommandLine.Any(Function(x) x.Equals("/q", StringComparison.CurrentCultureIgnoreCase)) Then
            e.BringToForeground = False
            Global.Elledex.Application.ElledexApp.ExitApplication()
            Return
        End If
        ' For any other arguments the window is not activated either. The new arguments replace
        ' the old ones and are acted on at once only if the app has finished initializing;
        ' otherwise they are just stored.
        e.BringToForeground = False

        ElledexApp.CommandLineArgs.Clear()
        ElledexApp.CommandLineArgs.AddRange(e.CommandLine)

        If Common.IsAppInitialized Then
            ElledexApp.CheckCommandLineArgs()
        End If
    End Sub

    Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
        ' These four exception types are saved without a message and the app keeps running; any
        ' other exception is shown and the application exits.
        If e.Exception.IsOfType(Of ObjectDisposedException)() Or e.Exception.IsOfType(Of InvalidOperationException)() Or e.Exception.IsOfType(Of ArgumentOutOfRangeException)() Or e.Exception.IsOfType(Of ArgumentException)() Then
            e.Exception.Save("")
            e.ExitApplication = False
        Else
            e.Exception.Show("")
            e.ExitApplication = True
        End If
    End Sub

    Private Sub App_ThreadException(sender As Object, e As Threading.ThreadExceptionEventArgs)
        ' Off the UI thread, the handler calls itself again on the main form's thread through the
        ' delegate below. If MainForm is Nothing, the null-conditional gives Nothing, which If
        ' treats as False, so the exception is handled on the current thread.
        If Me.MainForm?.InvokeRequired Then
            Me.MainForm?.Invoke(New SafeApplicationThreadException(AddressOf Me.App_ThreadException), sender, e)
        Else
            If e.Exception.IsOfType(Of ObjectDisposedException)() Or e.Exception.IsOfType(Of InvalidOperationException)() Or e.Exception.IsOfType(Of ArgumentOutOfRangeException)() Or e.Exception.IsOfType(Of ArgumentException)() Then
                e.Exception.Save("")
            Else
                e.Exception.Show("")
            End If
        End If
    End Sub

    Private Sub AppDomain_UnhandledException(sender As Object, e As System.UnhandledExceptionEventArgs)
        ' Covers exceptions the Windows Forms handlers do not receive; ExceptionObject is cast to
        ' Exception before being passed to Common.ShowError.
        If e.ExceptionObject.GetType().Name.ContainsAny("ObjectDisposedException", "InvalidOperationException", "ArgumentOutOfRangeException", "ArgumentException") Then
            Common.ShowError(CType(e.ExceptionObject, System.Exception), False, "")
        Else
            Common.ShowError(CType(e.ExceptionObject, System.Exception), False, "")
        End If
    End Sub

    ''' <summary>
    ''' Builds and disposes a ViewsForm and an ActivityForm on two thread-pool tasks without showing
    ''' them. Construction errors are swallowed, and each task ends with Common.GCCollect(0) whether
    ''' construction succeeded or not.
    ''' </summary>
    Private Sub CompileForm()
        Task.Run(
            Sub()
                Try
                    Using temp = New ViewsForm(ViewsForm.ViewType.ShowOnlyMails, False)
                    End Using
                Catch ex As Exception
                    ex.ToString()
                Finally
                    Common.GCCollect(0)
                End Try
            End Sub)
        Task.Run(
            Sub()
                Try
                    Using temp = New ActivityForm
                    End Using
                Catch ex As Exception
                    ex.ToString()
                Finally
                    Common.GCCollect(0)
                End Try
            End Sub)
    End Sub

    ''' <summary>
    ''' Has the same signature as App_ThreadException, so Invoke can pass the original sender and
    ''' arguments through unchanged.
    ''' </summary>
    Private Delegate Sub SafeApplicationThreadException(sender As Object, e As ThreadExceptionEventArgs)

End Class
End Namespace
