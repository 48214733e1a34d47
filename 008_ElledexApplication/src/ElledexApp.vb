' Acts as the application object: a single shared instance that runs start-up, turns command-line
' arguments into actions and runs shutdown, and is registered with an IPC provider keyed to this
' type. InitializeConfig starts an Initializations run whose events come back to the handlers
' here. The completion handler checks the licence and the user, sets module flags, opens the IPC
' channel, starts the indexer and background jobs, and then opens the start forms. Once those
' forms have an active control, CheckCommandLineArgs runs the collected arguments against Forms
' and Outlook. ExitApplication saves the appointment cache and, on the UI thread, closes the other
' forms before ending the application context. Most steps catch their own exceptions and log or
' show them instead of passing them on.
Imports DevExpress.Xpo.DB.Helpers
Imports Elledex.Contracts
Imports Elledex.Core
Imports Elledex.Core.Configuration
Imports Elledex.Core.Items
Imports Elledex.Core.Items.MasterData
Imports Elledex.Forms
Imports Elledex.Helpers

''' <summary>
''' Inherits MarshalByRefObject so that the shared instance can be reached across processes through
''' the IPC channel opened in RegisterIPCChannel. NotInheritable with a private constructor keeps it
''' to the one instance held in _ElledexApp.
''' </summary>
Public NotInheritable Class ElledexApp
    Inherits MarshalByRefObject
    Implements IApplication


#Region "Declarations"

    ''' <summary>
    ''' Created the first time the class is used. The constructor therefore runs once and registers
    ''' this object with the form connector, so GetInstance and FormConnector refer to the same
    ''' instance.
    ''' </summary>
    Private Shared ReadOnly _ElledexApp As New ElledexApp()

    Private flagInitialized As Boolean
    Private flagConfigLoaded As Boolean
    ''' <summary>
    ''' Limits the licence retry in Init_InitializiationCompleted to one attempt. After the first
    ''' quiet check fails, the flag is set, the local configuration is deleted and loading starts
    ''' again. The second completion then goes straight to Check(True).
    ''' </summary>
    Private flagLicCheckRetry As Boolean = False
    ''' <summary>
    ''' Declared WithEvents so that the Handles clauses below follow whichever Initializations
    ''' object is assigned. InitializeConfig assigns a new one on every call, which detaches the
    ''' handlers from the previous instance and attaches them to the new one.
    ''' </summary>
    Private WithEvents Init As Initializations
    Private flagCreateFSContact As Boolean
    ''' <summary>
    ''' The CommandLineArgs property hands out this list itself, so arguments added by callers are
    ''' what CheckCommandLineArgs reads later. Order matters, because a token that is not a switch
    ''' is glued onto the switch before it.
    ''' </summary>
    Private _CommandLineArgs As New List(Of String)

    ''' <summary>
    ''' Fixed in the constructor to the FormConnector singleton and exposed through the Forms
    ''' property; every form action in CheckCommandLineArgs goes through it.
    ''' </summary>
    Private ReadOnly _Forms As FormConnector
    ''' <summary>
    ''' Assigned only in RegisterIPCChannel and left Nothing until then; DisconnectIPCChannel relies
    ''' on that Nothing check.
    ''' </summary>
    Private _ipcProvider As IpcDataProvider(Of ElledexApp)

#End Region

    ''' <summary>
    ''' Private, so the shared field holds the only instance. Passing Me to the form connector lets
    ''' forms call back into the application through IApplication.
    ''' </summary>
    Private Sub New()
        _Forms = FormConnector.GetInstance()
        _Forms.SetIApplication(Me)
    End Sub

#Disable Warning BC42109
    ''' <summary>
    ''' Returning Nothing gives the remoted object an infinite lease. Other processes can then reach
    ''' it through the IPC channel for the life of the process, instead of losing it when the
    ''' default lease runs out.
    ''' </summary>
    Public Overrides Function InitializeLifetimeService() As Object
#Enable Warning BC42109
        Return Nothing
    End Function

#Region "Properties"

    ''' <summary>
    ''' Returns the backing list itself, typed as ICollection, so callers can add arguments that
    ''' CheckCommandLineArgs will see later.
    ''' </summary>
    Public ReadOnly Property CommandLineArgs As ICollection(Of String) Implements IApplication.CommandLineArgs
        Get
            Return _CommandLineArgs
        End Get
    End Property

    Public ReadOnly Property Forms As IFormConnector Implements IApplication.Forms
        Get
            Return _Forms
        End Get
    End Property

    ''' <summary>
    ''' Asks OutlookConnector for its instance on every read instead of caching it in a field.
    ''' </summary>
    Public ReadOnly Property Outlook As IOutlookConnector Implements IApplication.Outlook
        Get
            Return OutlookConnector.GetInstance()
        End Get
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Returns the instance built by the shared field initializer; every call gives the same
    ''' object.
    ''' </summary>
    Public Shared Function GetInstance() As ElledexApp
        Return _ElledexApp
    End Function

    ''' <summary>
    ''' Entry point of start-up and also its restart path, because the licence retry calls it again.
    ''' It records the version, then creates and starts a new Initializations object. Progress,
    ''' abort and completion come back through the Init event handlers below. Any exception here
    ''' goes to Common.ShowError with True.
    ''' </summary>
    Public Sub InitializeConfig() Implements IApplication.InitializeConfig
        Try
            SplashScreen1.SetState("Lade Konfiguration")
            Common.OIVersion = My.Application.Info.Version.ToString()
            Init = New Initializations()
            Init.Start()
        Catch ex As Exception
            Common.ShowError(ex, True, "")
        End Try
    End Sub

    ''' <summary>
    ''' Raised when initialization asks for the install wizard. The session is released first, with
    ''' 1500 as the argument. The installer in this program's directory is started with -i, and the
    ''' application then exits in every case, even if starting that process failed. An exception
    ''' from Exit itself is ignored.
    ''' </summary>
    Private Sub Init_ShowInstallWizard(ByVal sender As Object, ByVal e As EventArgs) Handles Init.ShowInstallWizard
        Try
            Common.ReleaseRDOSession(1500)
            Process.Start(IO.Path.Combine(My.Application.Info.DirectoryPath, "Outlook AlroNex.exe"), "-i")

        Catch ex As Exception
            ex.Show("")
        Finally
            Try
                System.Windows.Forms.Application.Exit()
            Catch
            End Try
        End Try


    End Sub

    ''' <summary>
    ''' Forwards each progress text to the splash screen. A failure to update it must not break
    ''' initialization, so the exception only goes to SaveIfDebugmodus.
    ''' </summary>
    Private Sub Init_InitializiationNewState(ByVal state As String) Handles Init.InitializiationNewState
        Try
            SplashScreen1.SetState(state)
        Catch ex As Exception
            ex.SaveIfDebugmodus("")
        End Try
    End Sub

    ''' <summary>
    ''' Runs when initialization finishes and performs the rest of start-up in a fixed order. The
    ''' licence is checked first, then the Outlook folders, then the user against the master data,
    ''' because the module flags and the indexer depend on the user record. Each failing check ends
    ''' the application. Slow jobs go to unawaited background tasks, and IsAppInitialized is set
    ''' before the indexer chain and the start forms begin. Any exception here ends the application
    ''' after a message.
    ''' </summary>
    Private Sub Init_InitializiationCompleted(ByVal sender As Object, ByVal e As EventArgs) Handles Init.InitializiationCompleted

        Try

            ' Runs on the first pass only. If Check(False) fails, the local configuration file is
            ' deleted and InitializeConfig runs again. That starts a new Initializations, which
            ' raises this handler anew. By then flagLicCheckRetry is True, so the second pass
            ' skips this block.
            If flagLicCheckRetry = False Then
                If LicenceInfo.GetLicenceInfo.Check(False) = False Then
                    flagLicCheckRetry = True
                    IO.File.Delete(Common.LocalConfigPath)
                    Me.InitializeConfig()
                    Return
                End If
            End If


            ' Check(True) decides whether start-up continues. A False result falls to the last
            ' Else of this block and closes the application.
            If LicenceInfo.GetLicenceInfo.Check(True) = True Then

                'Benutzer-Gruppen aus AD einlesen
                If Common.OIConfig.UseADSecurityGroups Then
                    SplashScreen1.SetState("Lese Benutzer-Gruppen")
                    ' Runs only when AD security groups are configured. If it throws with a Source
                    ' from System.DirectoryServices, the catch below shows a specific message
                    ' about the domain.
                    SqlQueryCreatorHelper.Init()
                End If

                SplashScreen1.SetState("Lese Outlook-Ordner")
                ' A False result from the folder initializer ends the application here, before any
                ' user or index work starts.
                If OutlookFolderInitializer.Initialize(Common.OIConfig, Common.OIConfigUser, True) = False Then
                    System.Windows.Forms.Application.Exit()
                    Exit Sub
                End If


                ' CheckUserInMDB returns False for a user who is unknown, a dummy or inactive. The
                ' matching Else then closes the application, and none of the module, indexer or
                ' form steps run.
                If CheckUserInMDB() Then
                    CheckModule()
                    ItemPropList.InitializeMappings()
                    SplashScreen1.SetState("Lese Index")
                    ' Set before InitDataLayer runs, so the flag is already in place when the data
                    ' layer is initialized.
                    Indexer.IsIndexerDisabled = Common.MDB.Users.IsIndexerDisabled(Common.BenutzerAbs)
                    Indexer.InitDataLayer()
                    SetCanAutoRefresh()

                    ' The IPC channel is opened before the background jobs and forms start.
                    ' Another process can therefore reach this instance while Outlook is still
                    ' being initialized.
                    RegisterIPCChannel()
                    ' These Task.Run blocks run alongside the rest of this handler and are not
                    ' awaited. IgnoreExceptions keeps their failures from reaching the catch
                    ' below.
                    Task.Run(Sub()
                                 Common.InitializeOL() 'löst Outlook-Events aus (z.B. AdvAgent)
                             End Sub).IgnoreExceptions()

                    ' Signature copying is skipped while Common.IsOffline is True.
                    Task.Run(Sub()
                                 If Common.IsOffline = False Then
                                     CopySignatures()
                                 End If
                             End Sub).IgnoreExceptions()

                    ' Exports a throwaway activity with the subject Test to RTF, unless RTF export
                    ' is turned off in the configuration. The result is discarded.
                    Task.Run(Sub()
                                 If Common.OIConfig.DisableActivityRTFExport = False Then
                                     ActivityExtension.ExportToRtf(New ActivityItem With {.Subject = "Test"}, True)
                                 End If
                             End Sub).IgnoreExceptions()

                    ' Set after the background jobs have been launched but before the indexer and
                    ' the forms start. The jobs above may still be running at this point.
                    Common.IsAppInitialized = True
                    If flagCreateFSContact Then
                        OutlookHelper.OutlookController.CreatePelnenixSoftwareConatct()
                    End If

                    ' The appointment cache loaded here is written back by ExitApplication.
                    Indexer.LoadAppointmentsCache()

                    ' Deleted-item checking follows the configuration from the start. The last
                    ' continuation below sets it to True again after the indexing chain, under the
                    ' same condition.
                    Indexer.CheckDeletedItems = Not Common.OIConfig.DisableCheckDeletedOutlookItems

                    ' Delay passed to StartIndexAll: 15000 normally, and 600000 (60000 × 10) while
                    ' a debugger is attached.
                    Dim rt As Integer = 15000
                    If Debugger.IsAttached Then
                        rt = 60000 * 10
                    End If

                    ' StartIndexAll returns a task. Each ContinueWith runs after the step before
                    ' it completes, whether that step succeeded or failed, because no continuation
                    ' options are given. The order is: the appointments table (only with the time
                    ' module or the due-date controller), the contact export, the automatic
                    ' import, and then the deleted-items flag. The chain is not awaited, so
                    ' LoadForms below runs at once.
                    Indexer.GetInstance.StartIndexAll(rt) _
                          .ContinueWith(  _
                                        Sub(a)
                                            If Common.ModulElledexTime OrElse Common.OIConfig.IsDateEditDueDateControllerActive Then
                                                Common.LoadTblAppointments(False)
                                            End If
                                        End Sub) _
                          .ContinueWith(  _
                                        Sub(a)
                                            ContactExporter.StartExport()
                                        End Sub) _
                          .ContinueWith(  _
                                        Sub(a)
                                            ' The automatic import runs only when auto-import
                                            ' profiles exist. Its per-import callback comes from
                                            ' the continuation, not from the UI thread, so the
                                            ' duplicate check is marshalled onto the main form's
                                            ' UI thread before DuplicateCheckForm is shown.
                                            If Importer.CheckAutoProfilesExsists Then
                                                Importer.StartAutoImportInAllFolderInbox(Sub(x)
                                                                                             SynchronizationContextExtension.RunInUIThread(Common.MainForm, Sub()
                                                                                                                                                                DuplicateCheckForm.CheckForImport(x, Common.MainForm)
                                                                                                                                                            End Sub)
                                                                                         End Sub)
                                            End If
                                        End Sub) _
                          .ContinueWith(  _
                                        Sub(a)
                                            If Not Common.OIConfig.DisableCheckDeletedOutlookItems Then
                                                Indexer.CheckDeletedItems = True
                                            End If
                                        End Sub)

                    ' Opens the configured start forms. Command-line handling happens inside
                    ' LoadForms, once those forms are ready.
                    LoadForms()

                    ' Both importers are fetched only through GetInstance here; the returned
                    ' objects are not kept.
                    FileImporter.GetInstance()
                    TransferFileImporter.GetInstance()

                    Task.Run(Sub() Initializations.CleanupContactPictures()).IgnoreExceptions()

                    Task.Run(Sub() Common.CheckForUpdates())
                    MailWorker.Start()

                    Task.Run(Sub() Feiertage.SetUserNameBundeslandCache(Common.OIConfig.Bundesland))
                    Task.Run(Sub()
                                 ' The version log is written here only when the configuration
                                 ' path from the registry does not start with https. For an https
                                 ' path, LoadForms writes it after APIOI.InitAPI instead, so
                                 ' exactly one of the two places writes it.
                                 If Common.OIConfig.StartProtocol AndAlso Not Initializations.GetOIConfigPathFromRegisty.ToLower.StartsWith("https") Then  ' Muss nach dem laden der Forms und OL passieren oder
                                     Common.WriteCurrentVersionLog()
                                 End If
                             End Sub)

                Else
                    System.Windows.Forms.Application.Exit()
                End If
            Else
                System.Windows.Forms.Application.Exit()
            End If

        Catch ex As Exception
            ' A SqlException wrapped as the inner exception gets its own message. FormatWith fills
            ' {1} with the inner message and {0} with a line break, so the text reads
            ' "…hergestellt werden: <message>", then two line breaks, then the restart hint. The
            ' exception is also saved.
            If ex.InnerException.IsNotNull AndAlso ex.InnerException.IsOfTypeOrInherits(Of SqlClient.SqlException) Then
                ControlExtension.ShowMsgBox( _
                        ("Es konnte keine Verbindung zum SQL-Server hergestellt werden: {1} {0}{0}" &
                        "Versuchen Sie Outlook Elledex neu zu starten.").FormatWith(vbNewLine, ex.InnerException.Message), _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
                ex.Save("")
            Else
                Dim msg As String
                ' An exception whose Source mentions System.DirectoryServices comes from reading
                ' the AD groups and gets an explanatory text. Other exceptions are shown without
                ' that text.
                If ex.Source.IfEmpty("").ContainsEquivalenceTo("System.DirectoryServices") Then
                    msg = "Die Benutzer-Gruppen aus dem Active Directory konnten nicht eingelesen werden. Der aktuelle Benutzer ist vermutlich nicht an einer Domäne angemeldet."
                End If
                ex.Show(msg)
            End If
            ' Every exception during start-up ends the application once it has been reported.
            System.Windows.Forms.Application.Exit()
        End Try
    End Sub

    ''' <summary>
    ''' Shows the start forms chosen in the user configuration and counts them in stepnum, which
    ''' starts at 1 and grows by one for each form opened. A background task then polls every 500 ms
    ''' until at least stepnum open forms have an ActiveControl. Only then does it run
    ''' CheckCommandLineArgs on the UI thread, so command-line actions find the start forms already
    ''' up. Example: contacts and activities at start give stepnum 3, so the loop waits for three
    ''' forms with an active control.
    ''' </summary>
    Private Sub LoadForms()

        SplashScreen1.SetState("Lese Benutzerkonfiguration")
        Dim stepnum As Integer = 1
        ' The WV form is skipped for contact-module licences, even when the user configuration
        ' asks for it.
        If Common.OIConfigUser.WVShowStart AndAlso Common.LicInfo.IsContactModule = False Then
            GetInstance.Forms.ShowWV()
            stepnum += 1
        End If
        If Common.OIConfigUser.ShowContactsAtStart Then
            GetInstance.Forms.ShowContactsForm()
            stepnum += 1
        End If
        If Common.OIConfigUser.ShowActivitiesAtStart Then
            GetInstance.Forms.ShowActivitiesForm()
            stepnum += 1
        End If

        ' Runs off the UI thread so that the forms can finish loading while it waits. The async
        ' lambda is not awaited by LoadForms.
        Task.Run(Async Function()
                     Await Task.Delay(500)

                     While GetOpenForms().Count(Function(x) x.ActiveControl.IsNotNull) < stepnum
                         Await Task.Delay(500)
                     End While

                     SynchronizationContextExtension.RunInUIThread(GetInstance(), Sub()
                                                                                      GetInstance().CheckCommandLineArgs()

                                                                                      ' For an https configuration path, the API is
                                                                                      ' initialized two seconds later on a background
                                                                                      ' task. The version log that
                                                                                      ' Init_InitializiationCompleted skips for https
                                                                                      ' paths is written after it. Errors in that task are
                                                                                      ' swallowed.
                                                                                      If Initializations.GetOIConfigPathFromRegisty.ToLower.StartsWith("https") Then  ' Muß nach dem laden der Forms passieren

                                                                                          Task.Run(Async Sub()
                                                                                                       Try
                                                                                                           Await Task.Delay(2000)
                                                                                                           APIOI.InitAPI(False)
                                                                                                           Common.WriteCurrentVersionLog()
                                                                                                       Catch
                                                                                                       End Try
                                                                                                   End Sub).IgnoreExceptions()
                                                                                      End If
                                                                                  End Sub)
                 End Function)

    End Sub

    ''' <summary>
    ''' Initialization gave up. The user is told that the program will end, and the application
    ''' exits.
    ''' </summary>
    Private Sub Init_InitializiationAborted(ByVal sender As Object, ByVal e As EventArgs) Handles Init.InitializiationAborted
        ControlExtension.ShowMsgBox("Outlook Elledex wird beendet!")
        System.Windows.Forms.Application.Exit()
    End Sub

    ''' <summary>
    ''' Opens the IPC endpoint under a channel name built from the Windows user name, so instances
    ''' run by different users use different names. Any exception other than RemotingException
    ''' leaves the loop at once and goes to Common.ShowError.
    ''' </summary>
    Private Sub RegisterIPCChannel()
        Try
            _ipcProvider = New IpcDataProvider(Of ElledexApp)
            Dim DefaultName As String = "ElledexApp-{0}".FormatWith(Environment.UserName)
            Dim ChannelName As String = DefaultName

            ' Up to eleven channel names are tried. For user "jdoe" these are
            ' "ElledexApp-jdoe", then "ElledexApp-jdoe1" through "ElledexApp-jdoe10". A
            ' RemotingException moves on to the next name. If all eleven fail, no channel
            ' exists and nothing is shown to the user.
            For i As Integer = 0 To 10
                Try
                    If i > 0 Then
                        ChannelName = "{0}{1}".FormatWith(DefaultName, i.ToString())
                    End If

                    ' Exit For on the first name that initializes, so later names are not tried.
                    _ipcProvider.Initialize(ChannelName)

                    Exit For
                Catch ex As Runtime.Remoting.RemotingException
                    ex.Save("ChannelName: {0}".FormatWith(ChannelName))
                End Try
            Next
        Catch ex As Exception
            Common.ShowError(ex, True, "")
        End Try
    End Sub

    ''' <summary>
    ''' Releases the channel opened by RegisterIPCChannel and does nothing when it was never opened.
    ''' A NullReferenceException from Disconnect is swallowed without logging; other exceptions are
    ''' saved.
    ''' </summary>
    Public Sub DisconnectIPCChannel()
        Try
            If _ipcProvider IsNot Nothing Then
                _ipcProvider.Disconnect()
            End If
        Catch ex As NullReferenceException

        Catch ex As Exception
            ex.Save("")
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the E-Mail-Vorlagen folder under the configured template path into the
    ''' Microsoft\Signatures folder in the user's AppData. Despite their names, the Dest variables
    ''' point at the template folder that files are copied from, and the Source variables at the
    ''' AppData folder they are copied into. Both folders are created if missing. If the template
    ''' folder cannot be created, the method ends without copying. Other errors are saved.
    ''' </summary>
    Private Shared Sub CopySignatures()
        Try
            Dim OutlookSignatureSourcePath As String = String.Format("{0}\Microsoft\Signatures", Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData))
            Dim OutlookSignatureSourceDir As New IO.DirectoryInfo(OutlookSignatureSourcePath)
            Dim OutlookSignatureDestPath As String = IO.Path.Combine(Common.OIConfig.Documents.TemplatePath, "E-Mail-Vorlagen")

            If IO.Directory.Exists(OutlookSignatureSourcePath) = False Then
                IO.Directory.CreateDirectory(OutlookSignatureSourcePath)
            End If
            Dim OutlookSignatureDestDir As New IO.DirectoryInfo(OutlookSignatureDestPath)

            Try
                If Not OutlookSignatureDestDir.Exists Then OutlookSignatureDestDir.Create()

            Catch ex As Exception
                Exit Sub
            End Try

            ' With SignatureDelete on and at least one file in the template folder, the AppData
            ' signature folder is emptied before copying. An empty template folder never triggers
            ' the delete, so existing signatures stay in that case.
            If Common.OIConfig.SignatureDelete AndAlso
                   OutlookSignatureDestDir.Exists AndAlso
                   OutlookSignatureDestDir.EnumerateFiles.Any Then
                DeleteSignatures()
            End If

            ' Files are copied only where date or size differ. DeleteDiffFilesInSubDirectories is
            ' then called on the AppData folder against the template folder, with the names
            ' -Dateien and images passed to it.
            OutlookSignatureDestDir.CopyTo(OutlookSignatureSourcePath, OverwriteOption.IfDateOrSizeNotEqual)
            OutlookSignatureSourceDir.DeleteDiffFilesInSubDirectories(OutlookSignatureDestDir, New String() {"-Dateien", "images"})
            ' With roaming signatures on, each top-level file in the AppData folder is copied once
            ' per Outlook account name, next to the original. Because x.Name already includes the
            ' extension, Standard.htm and the account Work give "Standard.htm (Work).htm".
            If Common.OIConfig.EnableMSRoamingSignatures Then
                OutlookSignatureSourceDir.GetFiles.ForEach(Sub(x)
                                                               For Each accName As String In Common.GetAllOLAccountsNames
                                                                   x.CopyTo(IO.Path.Combine(x.DirectoryName, String.Format("{0} ({1}){2}", x.Name, accName, x.Extension)))
                                                               Next
                                                           End Sub)

            End If

        Catch ex As Exception
            ex.Save("")
        End Try
    End Sub
    ''' <summary>
    ''' Empties the AppData signature folder. Top-level files are deleted in parallel with errors
    ''' ignored. Next, the files in every subdirectory at any depth are deleted. Finally, each
    ''' top-level subdirectory is deleted recursively. The template folder is not touched, and any
    ''' error ends the method silently.
    ''' </summary>
    Private Shared Sub DeleteSignatures()
        Try
            Dim OutlookSignatureSourcePathWww As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Microsoft\Signatures"
            Dim OutlookSignatureSourceDirWww As New IO.DirectoryInfo(OutlookSignatureSourcePathWww)

            Dim SignatureSourceDirWwwFiles = OutlookSignatureSourceDirWww.GetFiles
            Parallel.ForEach(SignatureSourceDirWwwFiles, Sub(x) x.DeleteIgnoreException())
            Dim SignatureSourceDirWwwFolders = OutlookSignatureSourceDirWww.GetDirectories("*", IO.SearchOption.AllDirectories)
            Parallel.ForEach(SignatureSourceDirWwwFolders, Sub(folder)
                                                               Try
                                                                   folder.GetFiles.Delete(True)
                                                               Catch
                                                               End Try
                                                           End Sub)
            OutlookSignatureSourceDirWww.GetDirectories.ForEach(Sub(x) x.Delete(True))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets the licence-dependent module flags in Common for the current user and records them in
    ''' info.dat. A module with a seat count needs three conditions: a count above zero, a count at
    ''' least as large as the number of users assigned to that module, and the module flag on the
    ''' current user's record. Example: ModulTime 5 with 5 time users and the user flagged turns the
    ''' module on; with 6 assigned users it stays off for every user. The user lookup sits outside
    ''' the Try, so an error there reaches the caller's catch.
    ''' </summary>
    Private Sub CheckModule()
        Dim currUser As User = Common.MDB.GetUserFromName(Common.Benutzer)

        Try
            ' info starts as a fixed seven-character string whose last character becomes 1 when
            ' the time module is on. Four more characters follow: two for categories and two for
            ' import.
            Dim info As String = "7806240"

            '    '' Modulstart - Admin Bereich
            If Common.LicInfo.ModulTime > 0 And Common.LicInfo.ModulTime >= Common.MDB.GetModuleTimeUsers.Count And currUser.ElledexTime Then
                Common.ModulElledexTime = True
                info = "7806241"
            End If
            '    '' Modulende - Admin Bereich

            Common.ModulResources = Common.LicInfo.ModulResources > 0 And Common.LicInfo.ModulResources >= Common.MDB.GetModuleResourcesUsers.Count And currUser.ModuleResources

            '    '' Modulstart - Admin Bereich
            If Common.LicInfo.ModulSeminar > 0 And Common.LicInfo.ModulSeminar >= Common.MDB.GetModuleEventManagementUsers.Count And currUser.Seminarverwaltung Then
                Common.ModulSeminar = True
                ' Only when the seminar module is on is Documents.GetSeminarDauerString answered
                ' by Utils.GetSeminarDauerString.
                AddHandler Documents.GetSeminarDauerString, AddressOf Utils.GetSeminarDauerString
            End If

            '    '' Modulende - Admin Bereich

            If Common.LicInfo.ModulCategories Then
                ' Categories add "10" when licensed and "00" otherwise.
                info &= "1" & "0"
                Common.ModulCategories = True
            Else
                info &= "0" & "0"
            End If


            ' Import adds "1" when licensed, followed by "1" or "0" depending on whether
            ' auto-import profiles exist; without the licence it adds "00". Example: time module
            ' on, categories off, import with profiles gives "7806241" & "00" & "11" =
            ' "78062410011".
            If Common.LicInfo.ModulImport Then
                info &= "1"
                If Importer.CheckAutoProfilesExsists Then
                    info &= "1"
                Else
                    info &= "0"
                End If
            Else
                info &= "00"

            End If

            Try
                Dim infofile As String = IO.Path.Combine(Common.LocalWorkingPath, "info.dat")

                ' info.dat is deleted on every start and rewritten only when some flag added a
                ' "1"; the starting string contains none. With no module active, the file is
                ' therefore absent. File errors are ignored.
                If IO.File.Exists(infofile) Then
                    IO.File.Delete(infofile)
                End If

                If info.Contains("1") Then
                    My.Computer.FileSystem.WriteAllText(infofile, info, False)
                End If
            Catch ex As Exception
            End Try


        Catch ex As Exception
            Common.ShowError(ex, True, "")
        End Try

    End Sub

    ''' <summary>
    ''' Decides whether the current user may start the application; True lets start-up continue. An
    ''' empty user table is first filled with the current Outlook user as an administrator, with
    ''' placeholder text for empty fields. False comes back after a dialog for a user who is not in
    ''' the master data, a dummy user or an inactive user. True comes back when MDB or the
    ''' configuration is Nothing, or after an exception.
    ''' </summary>
    Private Function CheckUserInMDB() As Boolean
        Try

            If Common.MDB.IsNotNull And Common.OIConfig.IsNotNull Then

                If Common.MDB.Users.Count = 0 Then
                    Try

                        ' Adding the user requires an existing master-data file. Any error while
                        ' creating the user is ignored, and the checks below still run.
                        If Common.OIConfig.MasterDataPath.IsNotEmpty() AndAlso IO.File.Exists(Common.OIConfig.MasterDataPath) Then
                            Dim newUser As User = OutlookHelper.OutlookController.GetUserFromCurrentUser()

                            newUser.CompanyName = newUser.CompanyName.IfEmpty("Test AG")
                            newUser.Department = newUser.Department.IfEmpty("IT-Administration")
                            newUser.Street = newUser.Street.IfEmpty("Musterstrasse 1a")
                            newUser.PLZCity = newUser.PLZCity.IfEmpty("12345 Berlin")
                            newUser.Telephone = newUser.Telephone.IfEmpty("+49 (30) 123 456 - 0")
                            newUser.Fax = newUser.Fax.IfEmpty("+49 (30) 123 456 - 99")
                            newUser.EMail = newUser.EMail.IfEmpty("EMail@www.de")
                            newUser.Signature = "unterschrift.png"

                            newUser.AdminModus = True
                            newUser.AccountName = Environment.UserName.Split("\\").Last

                            Common.MDB.Users.Add(newUser)
                            Common.MDB.SavePublic()
                        End If

                    Catch ex As Exception
                    End Try
                End If

                Dim CurrentUser As User = Common.MDB.GetUserFromName(Common.Benutzer)
                ' A user who is not marked inactive has OIDeactivate reset to False on every
                ' start, which undoes an earlier deactivation.
                If Not CurrentUser.Inactiv Then My.Computer.Registry.CurrentUser.CreateSubKey("Software\Outlook Elledex").SetValue("OIDeactivate", False)

                ' Shared tail for the dialogs below: two line breaks, the exit notice, two line
                ' breaks, the question about permanent deactivation, one line break and the hint
                ' on how to re-enable.
                Dim msg As String = String.Format("{0}Outlook Elledex wird nun beendet!{1}Soll Outlook Elledex dauerhaft deaktiviert werden?{2}(Sie können Outlook Elledex wieder aktivieren über Start -> Programme -> Outlook Elledex -> Benutzer-Einstellungen.)", StringExtensions.Repeat(vbNewLine, 2), StringExtensions.Repeat(vbNewLine, 2), vbNewLine)

                ' Yes deactivates permanently. Cancel offers to change the user name stored in the
                ' local user configuration, unless the configuration forbids it. No simply ends.
                ' Every answer returns False.
                If CurrentUser.IsNotInMDB Then

                    Dim result As DialogResult = ControlExtension.ShowMsgBox(String.Format( _
                                                                                 "Der aktuelle Benutzer kann nicht zum Starten genutzt werden, " & _
                                                                                 "da er nicht in den Stammdaten hinterlegt ist.{0}{1}" & _
                                                                                 "Klicken Sie auf 'Abbrechen' um die Benutzerkonfiguration nun zu öffnen.", msg, StringExtensions.Repeat(vbNewLine, 2)), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

                    If result = DialogResult.Yes Then
                        My.Computer.Registry.CurrentUser.CreateSubKey("Software\Outlook Elledex").SetValue("OIDeactivate", True)
                    ElseIf result = DialogResult.Cancel Then
                        If Common.OIConfig.IgnoreUserNameInUserConfig Then
                            ControlExtension.ShowMsgBox(String.Format("Sie sind nicht berechtigt Ihren Benutzernamen anzupassen.{0}Bitte wenden Sie sich an Ihren Administrator.", StringExtensions.Repeat(vbNewLine, 2)))
                        Else
                            Dim userConfiguration As UserConfig = UserConfig.Load(Common.LocalUserConfigPath)
                            Dim newname As String = Inputbox.Prompt("Bitte geben Sie den neuen Benutzernamen ein:", "Outlook Elledex", "", Nothing, False)
                            ' An empty or whitespace-only name leaves the user configuration
                            ' unchanged.
                            If newname.IsNotEmptyOrWhiteSpace Then
                                userConfiguration.UserName = newname
                                userConfiguration.Save(Common.LocalUserConfigPath)
                            End If

                        End If
                    End If
                    Return False
                End If


                ' Dummy users and inactive users are both refused, and Yes in either dialog sets
                ' OIDeactivate to True.
                If CurrentUser.DummyUser Then


                    ' Only {1} is used, so msg becomes the first sentence followed by the shared
                    ' tail.
                    msg = String.Format(
                            "Der aktuelle Benutzer kann nicht zum Starten genutzt werden.{1}",
                            vbNewLine, msg)

                    Dim result As DialogResult = ControlExtension.ShowMsgBox(msg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

                    If result = DialogResult.Yes Then
                        My.Computer.Registry.CurrentUser.CreateSubKey("Software\Outlook Elledex").SetValue("OIDeactivate", True)
                    End If

                    Return False
                ElseIf CurrentUser.Inactiv Then

                    msg = String.Format(
                        "Der aktuelle Benutzer wurde deaktiviert.{1}",
                        vbNewLine, msg)

                    Dim result As DialogResult = ControlExtension.ShowMsgBox(msg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

                    If result = DialogResult.Yes Then
                        My.Computer.Registry.CurrentUser.CreateSubKey("Software\Outlook Elledex").SetValue("OIDeactivate", True)
                    End If

                    Return False
                End If

            End If

        Catch ex As Exception
            ' The exception is shown and the method still returns True below, so start-up
            ' continues.
            ex.Show("")
        End Try
        Return True

    End Function

    ''' <summary>
    ''' IApplication entry for closing; it delegates to the shared ExitApplication.
    ''' </summary>
    Public Sub ShutDown() Implements IApplication.ShutDown
        ExitApplication()
    End Sub

    ''' <summary>
    ''' Saves the appointment cache, then closes every other form on the main form's UI thread and
    ''' ends the application context. Shutdown is abandoned without closing the main form if the
    ''' splash screen is still open, or if a form is still visible after Close. IsAppClosing stays
    ''' True in either case.
    ''' </summary>
    Public Shared Sub ExitApplication()
        Try
            Indexer.SaveAppointmentsCache()

            Dim currentMainForm As Form = Common.MainForm
            SynchronizationContextExtension.RunInUIThread(currentMainForm, Sub()
                                                                               Try
                                                                                   Common.IsAppClosing = True
                                                                                   ' OpenForms is copied first, because closing forms
                                                                                   ' changes that collection while it is being walked.
                                                                                   Dim openForms As New List(Of Form)

                                                                                   For Each openForm As Form In My.Application.OpenForms
                                                                                       openForms.Add(openForm)
                                                                                   Next

                                                                                   ' While the splash screen is still listed, start-up
                                                                                   ' has not finished, and closing is refused.
                                                                                   If openForms.Any(Function(x) x.IsOfType(Of SplashScreen1)()) Then Exit Sub

                                                                                   ' The status mail worker is stopped and given a
                                                                                   ' second before the session is released.
                                                                                   MailItemController.StopStatusMailWorker()
                                                                                   Threading.Thread.Sleep(1000)

                                                                                   Dim buggyOutlook As Boolean = False

                                                                                   ' Outlook counts as unusable when no outlook process
                                                                                   ' exists or its process has no main window handle.
                                                                                   ' Using disposes the Process object and also accepts
                                                                                   ' a Nothing result.
                                                                                   Using outlookProcess = Process.GetProcesses().FirstOrDefault(Function(x)
                                                                                                                                                    Try
                                                                                                                                                        Return x.ProcessName.EquivalentTo("outlook")
                                                                                                                                                    Catch ex As InvalidOperationException
                                                                                                                                                        Return False ' ended since the list was taken: passed over
                                                                                                                                                    End Try
                                                                                                                                                End Function)
                                                                                       If outlookProcess.IsNull Then
                                                                                           buggyOutlook = True
                                                                                       Else
                                                                                           buggyOutlook = outlookProcess.MainWindowHandle = IntPtr.Zero
                                                                                       End If
                                                                                   End Using

                                                                                   Common.ReleaseRDOSession(1500)

                                                                                   ' In that case, if a contact or activity form is
                                                                                   ' open, this process's main window is restored after
                                                                                   ' a 500 ms pause, before the forms are walked.
                                                                                   If buggyOutlook Then
                                                                                       If openForms.Any(Function(x) x.IsOfType(Of ContactForm)() Or x.IsOfType(Of ActivityForm)()) Then
                                                                                           Threading.Thread.Sleep(500)
                                                                                           Common.RestoreWindow(Process.GetCurrentProcess.MainWindowHandle)

                                                                                       End If
                                                                                   End If

                                                                                   ' OrderByDescending on Modal puts modal forms first,
                                                                                   ' because True sorts above False. The main form is
                                                                                   ' skipped. Modal, contact and activity forms are
                                                                                   ' brought to the front, and non-modal forms are
                                                                                   ' closed. A form still visible afterwards, such as a
                                                                                   ' modal one or one whose Close was cancelled, stops
                                                                                   ' the shutdown.
                                                                                   For Each frm In openForms.OrderByDescending(Function(x) x.Modal)
                                                                                       If Not frm Is My.Forms.MainForm Then

                                                                                           If frm.Modal OrElse frm.IsOfType(Of ContactForm)() OrElse frm.IsOfType(Of ActivityForm)() Then
                                                                                               frm.Activate()
                                                                                               frm.BringToFront()

                                                                                           End If

                                                                                           If Not frm.Modal Then
                                                                                               frm.Close()
                                                                                           End If

                                                                                           If frm.Visible Then
                                                                                               Exit Sub
                                                                                           End If

                                                                                       End If
                                                                                   Next

                                                                                   ' Reached only after all other forms are gone. The
                                                                                   ' API is shut down, the main form is closed and the
                                                                                   ' message loop of the application context is ended.
                                                                                   APIOI.Shutdown()
                                                                                   Common.MainForm.Close()
                                                                                   My.Application.ApplicationContext.ExitThread()
                                                                               Catch ex As Exception
                                                                                   ex.Save("")
                                                                               End Try
                                                                           End Sub)
        Catch ex As Exception
            ex.Save("")
        End Try
    End Sub

    ''' <summary>
    ''' Turns CommandLineArgs into actions. An oiopen: link is handled first. The /si and /sic
    ''' switches then end processing on their own. Otherwise, tokens are grouped into switches,
    ''' value switches fill local variables, and action switches run in order against Forms and
    ''' Outlook. Each stage catches and shows its own errors.
    ''' </summary>
    Public Sub CheckCommandLineArgs() Implements IApplication.CheckCommandLineArgs

        Try
            Dim oiStartCommandline = CommandLineArgs.
                                               FirstOrDefault(Function(x) x.StartsWith("oiopen:", StringComparison.CurrentCultureIgnoreCase))

            If oiStartCommandline.IsNotEmpty Then
                oiStartCommandline = oiStartCommandline.Replace("oiopen:", "").Replace("//", "")

                If oiStartCommandline.StartsWith("A") Then
                    Forms.ShowContactFromOIContactID(oiStartCommandline)
                ElseIf oiStartCommandline.StartsWith("T") Then
                    Forms.ShowActivityFromOITaskID(oiStartCommandline)
                Else
                    Forms.ShowActivityForm(oiStartCommandline, Nothing)
                End If

            End If
        Catch ex As Exception
            ex.Show("")
        End Try

        Try
            ' Matches /si or /sic exactly, ignoring case. /sic passes True to StartIndexer and /si
            ' passes False, and either one ends the method without looking at the other switches.
            Dim argumentToCheck = CommandLineArgs _
                .FirstOrDefault(Function(x) x.EqualsAny(StringComparison.CurrentCultureIgnoreCase, "/si", "/sic"))

            If argumentToCheck.IsNotEmpty Then
                Outlook.StartIndexer(argumentToCheck.ContainsEquivalenceTo("sic"))
                Exit Sub
            End If

            ' Value variables keep their defaults unless a switch sets them: strings are empty or
            ' Nothing, Booleans are False except showchk, dates are at Date's default year 1, and
            ' the enums are zero. The checks below rely on these defaults.
            Dim activityId As String = ""
            Dim taskId As String = ""
            Dim oiContactId As String = ""
            Dim companyName As String = ""
            Dim folderPath As String = ""
            Dim itemType As Integer

            Dim entryIds As ICollection(Of String)
            Dim index1 As String
            Dim index2 As String
            Dim index3 As String
            Dim index4 As String
            Dim index5 As String
            Dim index6 As String
            Dim eA_Subject As String
            Dim eA_Special_Feature As String
            Dim eA_Mailing_Typ As String
            Dim eA_Firstname As String
            Dim eA_Lastname As String
            Dim eA_Firma As String
            Dim eA_Entry_Text As String
            Dim eA_Data_Content As String
            Dim eA_Marked As Boolean
            Dim eA_Filepath As String
            Dim filemovechk As Boolean
            Dim eA_SenderEmailAddress As String
            Dim eA_To As String
            Dim PhoneNumber As String
            Dim showchk As Boolean = True
            Dim eA_EntryType_value As Elledex.Core.Items.ActivityEntry.ActivityEntryType
            Dim eA_EntryType As String
            Dim eA_EntryDirection As Elledex.Core.Items.ActivityEntry.ActivityEntryDirectionType
            Dim eA_RecievDate As Date
            Dim eA_SendOn As Date
            Dim eA_CreationTime As Date
            Dim propname As String
            Dim propvalue As Object
            Dim exitCodeFile As String
            Dim WorkList As New List(Of String)
            Dim curentArgument As String

            ' A token starting with / or \ starts a new argument, and any other token is appended
            ' with a space. So {"/subject:Order", "42", "/saf"} becomes "/subject:Order 42" and
            ' "/saf". Tokens before the first switch are collected with a leading space and match
            ' nothing below.
            Try
                For Each tmpitem In CommandLineArgs
                    If tmpitem.StartsWith("\") OrElse tmpitem.StartsWith("/") Then
                        If curentArgument IsNot Nothing Then
                            WorkList.Add(curentArgument)
                        End If

                        curentArgument = tmpitem
                    Else
                        curentArgument &= " " & tmpitem
                    End If
                Next

                ' The last argument is added after the loop, because only a following switch would
                ' otherwise have pushed it.
                If curentArgument IsNot Nothing Then
                    WorkList.Add(curentArgument)
                End If
            Catch
            End Try

            For Each item As String In WorkList


                ' Underscores stand for spaces in every argument. /entryfilepath: can restore real
                ' underscores written as (#Unterstrich).
                item = item.Replace("_", " ")


                ' Each prefix is tested ignoring case and then removed from the value. If a switch
                ' appears again later, its value overwrites the earlier one.
                If item.StartsWith("/eid:", StringComparison.CurrentCultureIgnoreCase) Then
                    activityId = item.Replace("/eid:", "")
                ElseIf item.StartsWith("/eids:", StringComparison.CurrentCultureIgnoreCase) Then
                    item = item.Replace("/eids:", "").Trim()
                    ' /eids: takes a comma-separated list, so "a,b" gives two IDs and a single ID
                    ' gives a one-element array. Only the single ID is trimmed.
                    If item.Contains(",") Then
                        entryIds = item.Split(",")
                    Else
                        entryIds = New String() {item.Trim}
                    End If
                ElseIf item.StartsWith("/taskid:", StringComparison.CurrentCultureIgnoreCase) Then
                    taskId = item.Replace("/taskid:", "")
                ElseIf item.StartsWith("/contactid:", StringComparison.CurrentCultureIgnoreCase) Then
                    oiContactId = item.Replace("/contactid:", "")
                ElseIf item.StartsWith("/companyname:", StringComparison.CurrentCultureIgnoreCase) Then
                    companyName = item.Replace("/companyname:", "")
                ElseIf item.StartsWith("/folderPath:", StringComparison.CurrentCultureIgnoreCase) Then
                    ' The folder path is cut off by prefix length instead of with Replace, so the
                    ' rest of the argument is kept as written.
                    folderPath = item.Substring("/folderPath:".Length)
                ElseIf item.StartsWith("/itemtype:", StringComparison.CurrentCultureIgnoreCase) Then
                    ' An /itemtype: value that is not a number leaves itemType at 0.
                    Integer.TryParse(item.Replace("/itemtype:", ""), itemType)

                ElseIf item.StartsWith("/index1:", StringComparison.CurrentCultureIgnoreCase) Then
                    index1 = item.Replace("/index1:", "")
                ElseIf item.StartsWith("/index2:", StringComparison.CurrentCultureIgnoreCase) Then
                    index2 = item.Replace("/index2:", "")
                ElseIf item.StartsWith("/index3:", StringComparison.CurrentCultureIgnoreCase) Then
                    index3 = item.Replace("/index3:", "")
                ElseIf item.StartsWith("/index4:", StringComparison.CurrentCultureIgnoreCase) Then
                    index4 = item.Replace("/index4:", "")
                ElseIf item.StartsWith("/index5:", StringComparison.CurrentCultureIgnoreCase) Then
                    index5 = item.Replace("/index5:", "")
                ElseIf item.StartsWith("/index6:", StringComparison.CurrentCultureIgnoreCase) Then
                    index6 = item.Replace("/index6:", "")


                ElseIf item.StartsWith("/subject:", StringComparison.CurrentCultureIgnoreCase) Then
                    eA_Subject = item.Replace("/subject:", "")
                ElseIf item.StartsWith("/entryspecialfeature:", StringComparison.CurrentCultureIgnoreCase) Then
                    eA_Special_Feature = item.Replace("/entryspecialfeature:", "")
                ElseIf item.StartsWith("/entrymailingtyp:", StringComparison.CurrentCultureIgnoreCase) Then
                    eA_Mailing_Typ = item.Replace("/entrymailingtyp:", "")

                ElseIf item.StartsWith("/firstname:", StringComparison.CurrentCultureIgnoreCase) Then
                    eA_Firstname = item.Replace("/firstname:", "")
                ElseIf item.StartsWith("/lastname:", StringComparison.CurrentCultureIgnoreCase) Then
                    eA_Lastname = item.Replace("/lastname:", "")
                ElseIf item.StartsWith("/firmaAP:", StringComparison.CurrentCultureIgnoreCase) Then
                    eA_Firma = item.Replace("/firmaAP:", "")

                ElseIf item.StartsWith("/entrytext:", StringComparison.CurrentCultureIgnoreCase) Then
                    eA_Entry_Text = item.Replace("/entrytext:", "")
                ElseIf item.StartsWith("/entrydatacontent:", StringComparison.CurrentCultureIgnoreCase) Then
                    eA_Data_Content = item.Replace("/entrydatacontent:", "")

                ElseIf item.StartsWith("/entrymarked:", StringComparison.CurrentCultureIgnoreCase) Then
                    ' Boolean and date conversions that fail leave their variable at its default.
                    Try
                        eA_Marked = CBool(item.Replace("/entrymarked:", ""))
                    Catch ex As Exception
                    End Try
                ElseIf item.StartsWith("/entryfilepath:", StringComparison.CurrentCultureIgnoreCase) Then
                    eA_Filepath = item.Replace("/entryfilepath:", "").Replace("(#Unterstrich)", "_")

                ElseIf item.StartsWith("/filemove:", StringComparison.CurrentCultureIgnoreCase) Then
                    Try
                        filemovechk = CBool(item.Replace("/filemove:", ""))
                    Catch ex As Exception
                    End Try
                ElseIf item.StartsWith("/entrysenderemailaddress:", StringComparison.CurrentCultureIgnoreCase) Then
                    eA_SenderEmailAddress = item.Replace("/entrysenderemailaddress:", "")
                ElseIf item.StartsWith("/entryto:", StringComparison.CurrentCultureIgnoreCase) Then
                    eA_To = item.Replace("/entryto:", "")
                ElseIf item.StartsWith("/phonenumber:", StringComparison.CurrentCultureIgnoreCase) Then
                    PhoneNumber = item.Replace("/phonenumber:", "")


                ElseIf item.StartsWith("/show:", StringComparison.CurrentCultureIgnoreCase) Then
                    Try
                        showchk = CBool(item.Replace("/show:", ""))
                    Catch ex As Exception
                    End Try
                ElseIf item.StartsWith("/entrytype:", StringComparison.CurrentCultureIgnoreCase) Then
                    eA_EntryType = item.Replace("/entrytype:", "")
                    ' Entry types match exact lowercase text only. "call" and "phonecall" both map
                    ' to Phonecall. Any other value, including "Email", leaves the enum at its
                    ' default.
                    Select Case eA_EntryType
                        Case "post"
                            eA_EntryType_value = Core.Items.ActivityEntry.ActivityEntryType.Post
                        Case "call", "phonecall"
                            eA_EntryType_value = Core.Items.ActivityEntry.ActivityEntryType.Phonecall
                        Case "appointment"
                            eA_EntryType_value = Core.Items.ActivityEntry.ActivityEntryType.Appointment
                        Case "document"
                            eA_EntryType_value = Core.Items.ActivityEntry.ActivityEntryType.Document
                        Case "email"
                            eA_EntryType_value = Core.Items.ActivityEntry.ActivityEntryType.Email
                        Case "task"
                            eA_EntryType_value = Core.Items.ActivityEntry.ActivityEntryType.Task
                        Case "excel"
                            eA_EntryType_value = Core.Items.ActivityEntry.ActivityEntryType.Excel
                        Case "word"
                            eA_EntryType_value = Core.Items.ActivityEntry.ActivityEntryType.Word
                        Case "link"
                            eA_EntryType_value = Core.Items.ActivityEntry.ActivityEntryType.Link
                        Case "pdf"
                            eA_EntryType_value = Core.Items.ActivityEntry.ActivityEntryType.PDF
                        Case "recorder"
                            eA_EntryType_value = Core.Items.ActivityEntry.ActivityEntryType.Recorder
                        Case "text"
                            eA_EntryType_value = Core.Items.ActivityEntry.ActivityEntryType.Text
                    End Select
                ElseIf item.StartsWith("/entrydirection:", StringComparison.CurrentCultureIgnoreCase) Then
                    Dim entryDirection As String = item.Replace("/entrydirection:", "")
                    ' Directions accept short and long forms ("in"/"incoming", "int"/"intern",
                    ' "out"/"outgoing"). Matching is exact, so any other spelling leaves the
                    ' default.
                    Select Case entryDirection
                        Case "clarification"
                            eA_EntryDirection = Core.Items.ActivityEntry.ActivityEntryDirectionType.Clarification
                        Case "in", "incoming"
                            eA_EntryDirection = Core.Items.ActivityEntry.ActivityEntryDirectionType.Incoming
                        Case "int", "intern"
                            eA_EntryDirection = Core.Items.ActivityEntry.ActivityEntryDirectionType.Intern
                        Case "none"
                            eA_EntryDirection = Core.Items.ActivityEntry.ActivityEntryDirectionType.None
                        Case "out", "outgoing"
                            eA_EntryDirection = Core.Items.ActivityEntry.ActivityEntryDirectionType.Outgoing
                    End Select
                ElseIf item.StartsWith("/entryrecievedate:", StringComparison.CurrentCultureIgnoreCase) Then
                    Try
                        eA_RecievDate = CDate(item.Replace("/entryrecievedate:", ""))
                    Catch ex As Exception
                    End Try
                ElseIf item.StartsWith("/entrysenton:", StringComparison.CurrentCultureIgnoreCase) Then
                    Try
                        eA_SendOn = CDate(item.Replace("/entrysenton:", ""))
                    Catch ex As Exception
                    End Try
                ElseIf item.StartsWith("/entrydate:", StringComparison.CurrentCultureIgnoreCase) Then
                    Try
                        eA_CreationTime = CDate(item.Replace("/entrydate:", ""))
                    Catch ex As Exception
                    End Try

                ElseIf item.StartsWith("/propname:", StringComparison.CurrentCultureIgnoreCase) Then
                    propname = item.Replace("/propname:", "")
                ElseIf item.StartsWith("/propvalue:", StringComparison.CurrentCultureIgnoreCase) Then
                    propvalue = item.Replace("/propvalue:", "")

                ElseIf item.StartsWith("/exitcodefile:", StringComparison.CurrentCultureIgnoreCase) Then
                    exitCodeFile = item.Replace("/exitcodefile:", "")
                End If
            Next

            ' Action switches need a main form with a created handle; without one, the collected
            ' values are dropped. The /si switches above do not depend on this.
            If Common.MainForm.IsNull OrElse Common.MainForm.IsHandleCreated = False Then Exit Sub

            ' Actions run in WorkList order, so one call can trigger several of them. /addmta, and
            ' /scf when it prefills a contact, end the loop early.
            For Each item In WorkList
                If item.Equals("/addmta", StringComparison.CurrentCultureIgnoreCase) Then
                    ' /addmta adds the mails given by /eids: to an activity. It also passes
                    ' whether /cna appears anywhere among the arguments.
                    Forms.AddMailsToActivity(entryIds, WorkList.Any(Function(x) x.Equals("/cna", StringComparison.CurrentCultureIgnoreCase)), True)
                    Exit Sub

                ElseIf item.Equals("/cna", StringComparison.CurrentCultureIgnoreCase) Then
                    Forms.ShowNewActivityForm()
                ElseIf item.Equals("/chrep", StringComparison.CurrentCultureIgnoreCase) Then
                    Forms.CreateHourReport(activityId)
                ElseIf item.Equals("/csm", StringComparison.CurrentCultureIgnoreCase) Then
                    Forms.CreateSupportMail()
                ElseIf item.Equals("/sata", StringComparison.CurrentCultureIgnoreCase) Then
                    Forms.SetAppointmentToActivity(activityId, companyName)
                ElseIf item.Equals("/sjta", StringComparison.CurrentCultureIgnoreCase) Then
                    Forms.SetJournalToActivity(activityId, companyName)
                ElseIf item.Equals("/sasf", StringComparison.CurrentCultureIgnoreCase) Then
                    Forms.ShowActivitiesForm()
                ElseIf item.Equals("/saf", StringComparison.CurrentCultureIgnoreCase) Then
                    ' /saf without an activity or task ID builds a new activity in memory if any
                    ' index, subject or name value was given; otherwise it opens an empty new
                    ' activity. When both IDs are given, the activity ID takes precedence over the
                    ' task ID.
                    If activityId.IsEmpty() And taskId.IsEmpty() Then
                        If index1.IsNotEmptyOrWhiteSpace OrElse index2.IsNotEmptyOrWhiteSpace OrElse index3.IsNotEmptyOrWhiteSpace OrElse index4.IsNotEmptyOrWhiteSpace OrElse index5.IsNotEmptyOrWhiteSpace OrElse index6.IsNotEmptyOrWhiteSpace OrElse eA_Subject.IsNotEmptyOrWhiteSpace OrElse eA_Special_Feature.IsNotEmptyOrWhiteSpace OrElse eA_Mailing_Typ.IsNotEmptyOrWhiteSpace OrElse eA_Firstname.IsNotEmptyOrWhiteSpace OrElse eA_Lastname.IsNotEmptyOrWhiteSpace Then

                            Dim ac As New Items.ActivityItem

                            With ac
                                .Index.Index1 = index1
                                .Index.Index2 = index2
                                .Index.Index3 = index3
                                .Index.Index4 = index4
                                .Index.Index5 = index5
                                .Index.Index6 = index6

                                .Subject = eA_Subject
                                ' A contact found through /contactid: is used. Otherwise a new
                                ' contact is built from the company, the names and the phone
                                ' number as its business number.
                                .ContactItem = oiContactId.TryGetContactItemByContactID.IfNull(New ContactItem With {.CompanyName = companyName, .LastName = eA_Lastname, .FirstName = eA_Firstname, .ContactTelephonePhoneNumbers = New Properties.ContactTelephoneNumbers With {.BusinessTelephoneNumber = PhoneNumber}})


                                Dim ae As ActivityEntry = .ActivityEntries.AddNew


                                With ae


                                    ' Dates before 1995 count as not given, since an unparsed date
                                    ' stays at year 1. In that case the new entry's own
                                    ' CreationTime becomes its entry date.
                                    If eA_CreationTime.Year < 1995 Then
                                        eA_CreationTime = .CreationTime
                                        If eA_RecievDate.Year < 1995 Then
                                            eA_CreationTime = .CreationTime
                                        End If
                                        If eA_SendOn.Year < 1995 Then
                                            eA_CreationTime = .CreationTime
                                        End If
                                    End If

                                    .Subject = eA_Subject
                                    .Text = eA_Entry_Text
                                    .MailingType = eA_Mailing_Typ
                                    .SpecialFeature = eA_Special_Feature
                                    .DataContent = eA_Data_Content
                                    .Marked = eA_Marked
                                    .EntryDate = eA_CreationTime
                                    .Direction = eA_EntryDirection
                                    .Type = eA_EntryType_value
                                    .FilePath = eA_Filepath
                                    .User = Common.Benutzer


                                    ' The received and sent dates go onto a new MailItem. For
                                    ' incoming entries the phone-number value becomes the sender
                                    ' address, and for outgoing entries it becomes the recipient.
                                    .Mail = New MailItem With {.RecieveDate = eA_RecievDate, .SendDate = eA_SendOn}
                                    If .Direction = ActivityEntry.ActivityEntryDirectionType.Incoming Then
                                        .Mail.SenderEmailAddress = PhoneNumber
                                    ElseIf .Direction = ActivityEntry.ActivityEntryDirectionType.Outgoing Then
                                        .Mail.To = PhoneNumber
                                    End If

                                End With

                            End With

                            Forms.ShowActivityForm(Nothing, ac)

                        Else
                            Forms.ShowNewActivityForm()
                        End If
                    ElseIf activityId.IsNotEmpty() Then
                        Forms.ShowActivityForm(activityId, Nothing)
                    ElseIf taskId.IsNotEmpty() Then
                        Forms.ShowActivityFromOITaskID(taskId)
                    End If
                ElseIf item.Equals("/safs", StringComparison.CurrentCultureIgnoreCase) Then
                    ' /safs builds a single entry instead of a whole activity. It hands the entry
                    ' to AddEntryToActivity together with the contact, the task ID, the /show: and
                    ' /filemove: flags and the /firmaAP: value. If none of its text values is
                    ' given, it opens a new activity instead.
                    If eA_Subject.IsNotEmptyOrWhiteSpace OrElse eA_Special_Feature.IsNotEmptyOrWhiteSpace OrElse eA_Mailing_Typ.IsNotEmptyOrWhiteSpace OrElse eA_Firstname.IsNotEmptyOrWhiteSpace OrElse eA_Lastname.IsNotEmptyOrWhiteSpace OrElse eA_Entry_Text.IsNotEmptyOrWhiteSpace OrElse eA_Filepath.IsNotEmptyOrWhiteSpace Then

                        ' Unlike /saf, the phone number is passed through Common.Format_Nr before
                        ' it becomes the new contact's business number.
                        Dim activityContact As ContactItem = oiContactId.TryGetContactItemByContactID.IfNull(New ContactItem With {.CompanyName = companyName,
                                                                                               .LastName = eA_Lastname,
                                                                                               .FirstName = eA_Firstname,
                                                                                               .ContactTelephonePhoneNumbers = New Properties.ContactTelephoneNumbers With {.BusinessTelephoneNumber = Common.Format_Nr(PhoneNumber)}})
                        Dim ae As New ActivityEntry

                        With ae

                            'entryDatum versorgen
                            If eA_CreationTime.Year < 1995 Then
                                eA_CreationTime = .CreationTime
                                If eA_RecievDate.Year < 1995 Then
                                    eA_CreationTime = .CreationTime
                                End If
                                If eA_SendOn.Year < 1995 Then
                                    eA_CreationTime = .CreationTime
                                End If
                            End If

                            .Subject = eA_Subject
                            .Text = eA_Entry_Text
                            .MailingType = eA_Mailing_Typ
                            .SpecialFeature = eA_Special_Feature
                            .DataContent = eA_Data_Content
                            .Marked = eA_Marked
                            .EntryDate = eA_CreationTime
                            .Direction = eA_EntryDirection
                            .Type = eA_EntryType_value
                            .FilePath = eA_Filepath
                            .User = Common.Benutzer

                            .Mail = New MailItem With {.RecieveDate = eA_RecievDate, .SendDate = eA_SendOn, .SenderEmailAddress = eA_SenderEmailAddress, .To = eA_To}

                            .OIContactID = oiContactId
                            ' If the sender or recipient is empty, it is filled from the contact's
                            ' telephone entry, depending on the direction. Clarification, intern
                            ' and none leave both as given.
                            If .Direction = ActivityEntry.ActivityEntryDirectionType.Incoming Then
                                If .Mail.SenderEmailAddress.IsEmptyOrWhiteSpace Then
                                    .Mail.SenderEmailAddress = activityContact.GetTelephoneEntry("")
                                End If
                            ElseIf .Direction = ActivityEntry.ActivityEntryDirectionType.Outgoing Then
                                If .Mail.To.IsEmptyOrWhiteSpace Then
                                    .Mail.To = activityContact.GetTelephoneEntry("")
                                End If
                            End If

                        End With

                        Forms.AddEntryToActivity(ae, False, showchk, activityContact, taskId, filemovechk, eA_Firma)

                    Else
                        Forms.ShowNewActivityForm()
                    End If
                ElseIf item.Equals("/sab", StringComparison.CurrentCultureIgnoreCase) Then
                    Forms.ShowAddressBook()
                ElseIf item.Equals("/sappointment", StringComparison.CurrentCultureIgnoreCase) Then
                    Forms.ShowAppointmentsForm()
                ElseIf item.Equals("/scf", StringComparison.CurrentCultureIgnoreCase) Then
                    ' /scf without IDs: a /phonenumber: value containing @ prefills an e-mail
                    ' address, and any other value prefills a business phone number. The method
                    ' ends after that form opens. Without a value, an empty contact form opens.
                    ' When both IDs are given, the activity ID takes precedence over the contact
                    ' ID.
                    If activityId.IsEmpty() AndAlso oiContactId.IsEmpty() Then

                        If PhoneNumber.IsNotNull Then
                            Dim ci As ContactItem = ContactFormController.CreateContactItem()
                            If ci.IsNotNull Then
                                With ci
                                    If PhoneNumber.Contains("@") Then
                                        ci.Email1Address = PhoneNumber
                                    Else
                                        ci.ContactTelephonePhoneNumbers.BusinessTelephoneNumber = PhoneNumber
                                    End If
                                    .CompanyName = companyName
                                    .FirstName = eA_Firstname
                                    .LastName = eA_Lastname
                                End With
                                Forms.ShowNewContactForm(ci)
                            End If
                            Exit Sub
                        Else
                            Forms.ShowNewContactForm(Nothing)
                        End If

                    ElseIf activityId.IsNotEmpty() Then
                        Forms.ShowContactForm(activityId, Nothing)
                    ElseIf oiContactId.IsNotEmpty() Then
                        Forms.ShowContactFromOIContactID(oiContactId)
                    End If

                ElseIf item.Equals("/scsf", StringComparison.CurrentCultureIgnoreCase) Then
                    Forms.ShowContactsForm()

                ElseIf item.Equals("/simport", StringComparison.CurrentCultureIgnoreCase) Then
                    Forms.ShowImportForm(folderPath)
                ElseIf item.Equals("/sinfo", StringComparison.CurrentCultureIgnoreCase) Then
                    Forms.ShowInfo()
                ElseIf item.Equals("/smdb", StringComparison.CurrentCultureIgnoreCase) Then
                    Forms.ShowMDB()
                ElseIf item.Equals("/sconf", StringComparison.CurrentCultureIgnoreCase) Then
                    Forms.ShowConfig()
                ElseIf item.Equals("/suconf", StringComparison.CurrentCultureIgnoreCase) Then
                    Forms.ShowUserConfig()
                ElseIf item.Equals("/swv", StringComparison.CurrentCultureIgnoreCase) Then
                    Forms.ShowWV()
                ElseIf item.Equals("/spcv", StringComparison.CurrentCultureIgnoreCase) Then
                    Forms.StartPcvisit()
                ElseIf item.Equals("/setmtp", StringComparison.CurrentCultureIgnoreCase) Then
                    Outlook.SetMailTempleteProperties()
                ElseIf item.Equals("/additemtorefresh", StringComparison.CurrentCultureIgnoreCase) Then
                    ' /additemtorefresh passes the /eid: value and the /itemtype: number, which is
                    ' 0 when absent or not numeric.
                    Outlook.AddItemToRefresh(activityId, itemType)
                ElseIf item.Equals("/deleteitem", StringComparison.CurrentCultureIgnoreCase) Then
                    Outlook.DeleteItem(activityId)
                ElseIf item.Equals("/close", StringComparison.CurrentCultureIgnoreCase) Then
                    ' /close runs the full ExitApplication, which stops early if a form stays
                    ' open.
                    ElledexApp.ExitApplication()
                ElseIf item.Equals("/dashboard", StringComparison.CurrentCultureIgnoreCase) Then
                    Me.Show()
                ElseIf item.Equals("/siipv", StringComparison.CurrentCultureIgnoreCase) Then
                    ' /siipv writes propname and propvalue to the item named by /taskid:, or by
                    ' /contactid: when there is no task ID. The exit-code file path is passed
                    ' along as well.
                    If taskId.IsNotEmptyOrWhiteSpace Then
                        Forms.SetElledexItemPropertyValue(taskId, propname, propvalue, exitCodeFile)
                    ElseIf oiContactId.IsNotEmptyOrWhiteSpace Then
                        Forms.SetElledexItemPropertyValue(oiContactId, propname, propvalue, exitCodeFile)
                    End If
                ElseIf item.Equals("/sasm") AndAlso taskId.IsNotEmptyOrWhiteSpace AndAlso activityId.IsNotEmptyOrWhiteSpace Then
                    Forms.SendAppointmentStatusMail(taskId, activityId)
                End If
            Next

        Catch ex As Exception
            ex.Show("")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current user's CanStartIndexer into the CanAutoRefresh registry value. True is
    ''' written as a string. False, or a missing user (the null-conditional gives Nothing, which If
    ''' treats as False), removes the value, and DeleteValue with False does not throw when the
    ''' value is already absent.
    ''' </summary>
    Private Sub SetCanAutoRefresh()
        Try
            Using regkey As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Outlook Elledex", True)
                If Common.BenutzerAbs?.CanStartIndexer Then
                    regkey.SetValue("CanAutoRefresh", Common.BenutzerAbs?.CanStartIndexer, Microsoft.Win32.RegistryValueKind.String)
                Else
                    regkey.DeleteValue("CanAutoRefresh", False)
                End If
            End Using
        Catch ex As Exception
            ex.Show("")
        End Try
    End Sub

    ''' <summary>
    ''' Brings the main window to the front. TopMost is switched on briefly so the window appears
    ''' above other windows, and a minimized window is restored. The Finally block turns TopMost off
    ''' again, even when an error was swallowed.
    ''' </summary>
    Public Sub Show() Implements IApplication.Show
        Try
            With My.Forms.MainForm
                .TopMost = True
                If .WindowState = FormWindowState.Minimized Then
                    .WindowState = FormWindowState.Normal
                End If
                .Show()
                .Activate()
                .Focus()
            End With
        Catch ex As Exception
        Finally
            My.Forms.MainForm.TopMost = False
        End Try
    End Sub

#End Region

End Class
