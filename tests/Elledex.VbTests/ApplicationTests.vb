' 008's tests: the start of Elledex.Application on a configuration made by 017's wizard, and the command-line
' switches that a second instance hands on to the running one.
Imports System.Collections.ObjectModel
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports AlroNex
Imports Elledex.Core
Imports Elledex.Core.Configuration
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.Win32
Imports Xunit

<Collection("XpoDefault")>
Public Class ApplicationTests

    ''' <summary>
    ''' Runs action and closes each dialog (message box or modal screen) shown meanwhile; gives their form types
    ''' and texts.
    ''' </summary>
    Private Shared Function DialogsShownDuring(action As Action) As List(Of String)
        Dim shown As New List(Of String)
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each dialog In System.Windows.Forms.Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible AndAlso f.Modal).ToList()
                                       ' Mono's message box keeps its text in a field of its own.
                                       Dim text = dialog.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)?.GetValue(dialog)
                                       shown.Add(dialog.GetType().Name & ": " & CStr(text))
                                       dialog.Close()
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
        End Try
        Return shown
    End Function

    Private Shared Function NewWizardConfig() As String
        Return StartWizardForm.CreateConfig(Path.Combine(Path.GetTempPath(), "elledexapp-" & Guid.NewGuid().ToString("N")))
    End Function

    ' Job: the start on a configuration whose licence code is made up stops with the licence message (after
    ' its one retry on a fresh local copy) and never counts as initialised. The check stays in force.
    <Fact>
    Public Sub Start_StopsWithAMessage_WhenTheLicenceCodeIsWrong()
        WithConfigPath(Sub()
                           Dim configPath = NewWizardConfig()
                           Dim cfg = Config.Load(configPath)
                           cfg.LizenzName = "Muster GmbH"
                           cfg.LizenzCodeV13 = "1-2-3"
                           cfg.Save(configPath)
                           Core.Common.IsAppInitialized = False

                           Dim shown = DialogsShownDuring(Sub() Global.Elledex.Application.ElledexApp.GetInstance().InitializeConfig())
                           Assert.Contains(shown, Function(s) s.EndsWith("Der Lizenzcode von Outlook Elledex ist nicht gültig! Outlook Elledex wird beendet."))
                           Assert.False(Core.Common.IsAppInitialized)
                       End Sub)
    End Sub

    ' Job: with no configuration path the start hands over to the install wizard and goes no further.
    <Fact>
    Public Sub Start_GoesToTheWizard_WhenTheConfigPathIsEmpty()
        WithConfigPath(Sub()
                           Using key = Registry.CurrentUser.CreateSubKey("Software\Outlook Elledex")
                               key.DeleteValue("OIConfigPath", False)
                           End Using
                           Dim init As New Initializations()
                           Dim wizard = False, completed = False
                           AddHandler init.ShowInstallWizard, Sub() wizard = True
                           AddHandler init.InitializiationCompleted, Sub() completed = True

                           init.Start()

                           Assert.True(wizard)
                           Assert.False(completed)
                       End Sub)
    End Sub

    ' Job: switches that a second instance (or a jump-list task) passes reach the running program, which opens
    ' their screens through the FormConnector; before the start is complete they are only kept.
    <Fact>
    Public Sub SecondInstanceSwitches_OpenTheirScreens()
        WithConfigPath(Sub()
                           Core.Common.OIConfig = Config.Load(NewWizardConfig())
                           ' The program's own application class (Friend in 008) takes the second instance's switches.
                           Dim appType = GetType(Global.Elledex.Application.ElledexApp).Assembly.GetType("Elledex.Application.My.MyApplication")
                           Dim app = Activator.CreateInstance(appType)
                           Dim nextInstance = appType.GetMethod("MyApplication_StartupNextInstance", BindingFlags.Instance Or BindingFlags.NonPublic)
                           Dim pass = Function(switch As String) DialogsShownDuring(Sub() nextInstance.Invoke(app, {app, New StartupNextInstanceEventArgs(New ReadOnlyCollection(Of String)({switch}), False)}))
                           ' The switches are acted on once the main window is there.
                           Dim mainWindow As New Form()
                           Dim handle = mainWindow.Handle
                           Core.Common.MainForm = mainWindow
                           Try
                               Core.Common.IsAppInitialized = False
                               Assert.Empty(pass("/sinfo"))
                               Assert.Equal({"/sinfo"}, Global.Elledex.Application.ElledexApp.GetInstance().CommandLineArgs)

                               Core.Common.IsAppInitialized = True
                               Assert.Equal({"InfoForm: "}, pass("/sinfo"))
                               Assert.Equal({"UserConfigForm: "}, pass("/suconf"))
                           Finally
                               Core.Common.IsAppInitialized = False
                               Core.Common.MainForm = Nothing
                               mainWindow.Dispose()
                           End Try
                       End Sub)
    End Sub

    ' Job: a dashboard the administrator puts into the public Views folder (beside the configuration) reaches the
    ' user's local Views at the start, and the main window's viewer shows it with the number of contacts its data
    ' source reads from the index, and again when the index takes contacts or activities back.
    <Fact>
    Public Sub PublicDashboard_ReachesTheUser_AndShowsTheIndexedContacts_AlsoAfterTheIndexRun()
        WithConfigPath(Sub()
                           Dim configPath = NewWizardConfig()
                           Dim views = Directory.CreateDirectory(Path.Combine(Path.GetDirectoryName(configPath), "Views")).FullName
                           File.WriteAllText(Path.Combine(views, "Dashboard - Vertrieb.xml"),
                                             "<Dashboard><Title Text=""Vertrieb"" /><DataSources><ObjectDataSource ComponentName=""dsContacts"" />" &
                                             "<ObjectDataSource ComponentName=""dsTasks"" /></DataSources><Items><Grid ComponentName=""gridKunden"" Name=""Kunden"" DataSource=""dsContacts"" />" &
                                             "<Grid ComponentName=""gridVorgaenge"" Name=""Vorgänge"" DataSource=""dsTasks"" /></Items></Dashboard>")
                           File.Delete(Path.Combine(Core.Common.GetLocalPath("Views"), "Dashboard - Vertrieb.xml"))
                           Call New Initializations().Start()
                           DevExpress.Xpo.XpoDefault.DataLayer = New DevExpress.Xpo.SimpleDataLayer(New DevExpress.Xpo.DB.InMemoryDataStore())
                           Try
                               Using unitOfWork As New DevExpress.Xpo.UnitOfWork()
                                   For Each name In {"Berg GmbH", "Dorn AG"}
                                       Dim contact As New Core.Items.XPOContact(unitOfWork) With {.CompanyName = name}
                                   Next
                                   unitOfWork.CommitChanges()
                               End Using
                               Using viewer As New Global.Elledex.Forms.DashboardViewerControl(),
                                     connector As New Global.Elledex.Forms.IndexerConnector With {.DashboardViewer = viewer}
                                   Global.Elledex.Application.DashboardViewerExtensions.LoadDashboardEx(viewer, "Dashboard - Vertrieb.xml")
                                   Dim shown = Function() CType(viewer.Controls(0), ListBox).Items.Cast(Of String)().ToArray()
                                   Assert.Equal({"Vertrieb", "Kunden (2)", "Vorgänge (0)"}, shown())
                                   ' As the main window joins them: a contact the index takes back (as the start's check of
                                   ' deleted items does) shows, unless the user configuration turns the dashboard's refresh off.
                                   connector.Initialize()
                                   Dim indexAgain = Sub(name As String)
                                                        Using unitOfWork As New DevExpress.Xpo.UnitOfWork()
                                                            Dim contact As New Core.Items.XPOContact(unitOfWork) With {.CompanyName = name}
                                                            unitOfWork.CommitChanges()
                                                            Indexer.AddRefreshedContact(contact.Oid)
                                                        End Using
                                                    End Sub
                                   indexAgain("Eck KG")
                                   Assert.Equal({"Vertrieb", "Kunden (3)", "Vorgänge (0)"}, shown())
                                   ' An activity of the mail store that the check hands to the indexer's queue after the run's
                                   ' completion counts once the queue's batch is in the index.
                                   Dim task = RDOExtension.CreateRDOSession(True).GetDefaultFolder(Redemption.rdoDefaultFolders.olFolderTasks).Items.Add()
                                   task.Subject = "Angebot Eck KG"
                                   task.Save()
                                   Indexer.AddItemToRefresh(task.EntryID)
                                   For i = 1 To 40
                                       If shown().Contains("Vorgänge (1)") Then Exit For
                                       Threading.Thread.Sleep(500)
                                   Next
                                   Assert.Equal({"Vertrieb", "Kunden (3)", "Vorgänge (1)"}, shown())
                                   Core.Common.OIConfigUser.DisableDashboardAutoRefresh = True
                                   indexAgain("Falk OHG")
                                   Assert.Equal({"Vertrieb", "Kunden (3)", "Vorgänge (1)"}, shown())
                               End Using
                           Finally
                               Core.Common.OIConfigUser.DisableDashboardAutoRefresh = False
                               DevExpress.Xpo.XpoDefault.DataLayer = Nothing
                           End Try
                       End Sub)
    End Sub

    ' Job: the status mail's layout, which 017's wizard puts into the public Reports folder, reaches the user's local
    ' Reports at the start, where the activity's status mail reads it.
    <Fact>
    Public Sub StatusMailLayout_ReachesTheUser()
        WithConfigPath(Sub()
                           Dim configPath = NewWizardConfig()
                           Dim reports = Directory.CreateDirectory(Path.Combine(Path.GetDirectoryName(configPath), "Reports")).FullName
                           File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Reports", "Statusmail.repx"), Path.Combine(reports, "Statusmail.repx"))
                           File.Delete(Path.Combine(Core.Common.LocalReportsPath, "Statusmail.repx"))
                           Call New Initializations().Start()
                           Assert.Equal("Statusmail", New Core.Items.ActivityItem().GetReport().Name)
                       End Sub)
    End Sub

    ' Job: the options the user chose (start options, logo, font size) stay as they are when the main window binds
    ' its option items to them at its load; an option the user then ticks is saved with the others.
    <Fact>
    Public Sub MainWindowLoad_KeepsTheUsersOptions_AndSavesTheOneTicked()
        WithConfigPath(Sub()
                           NewWizardConfig()
                           Call New Initializations().Start()
                           Dim options As New UserConfig With {.NoLogo = True, .ShowContactsAtStart = True, .FontSize = 12}
                           Core.Common.OIConfigUser = options
                           Core.Common.IsAppInitialized = True
                           Try
                               Using form As New Global.Elledex.Application.MainForm()
                                   Dim item = Function(name As String) form.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form)
                                   DialogsShownDuring(Sub() form.GetType().GetMethod("RibbonForm1_Load", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, {form, EventArgs.Empty}))
                                   Assert.True(CType(item("BarCheckItemOptionsShowContacts"), DevExpress.XtraBars.BarCheckItem).Checked)
                                   Assert.True(options.NoLogo AndAlso options.ShowContactsAtStart)
                                   Assert.Equal(12.0F, options.FontSize)
                                   CType(item("BarCheckItemOptionsShowWV"), DevExpress.XtraBars.BarCheckItem).PerformClick()
                               End Using
                           Finally
                               Core.Common.IsAppInitialized = False
                           End Try
                           Dim saved = UserConfig.Load(Core.Common.LocalUserConfigPath)
                           Assert.True(saved.WVShowStart AndAlso saved.NoLogo AndAlso saved.ShowContactsAtStart)
                           Assert.Equal(12.0F, saved.FontSize)
                       End Sub)
    End Sub

    ' The error log that the start and every job write to: a day folder in the local "log" folder (not a folder
    ' named after the error text), which the support mail's zip takes along.
    <Fact>
    Public Sub ErrorLog_IsWrittenToTheLogFolder_AndZippedForTheSupportMail()
        Dim text = "Fehler " & Guid.NewGuid().ToString("N")
        Core.Common.ShowError(text, show:=False)
        Dim dayFolder = Path.Combine(Core.Common.GetLocalPath("log"), "Error_" & Date.Now.ToString("yyyyMMdd"))
        Dim logFile = Path.Combine(dayFolder, "Log.txt")
        ' The log is written by a task on the thread pool. Read it as the support mail's zip does, leaving it open to
        ' writers: a reader that shuts them out makes the task's quick retries fail and its entry is lost.
        Dim readLog = Function()
                          Using reader As New StreamReader(New FileStream(logFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
                              Return reader.ReadToEnd()
                          End Using
                      End Function
        For i = 1 To 300
            If File.Exists(logFile) AndAlso readLog().Contains(text) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Contains(text, readLog())

        Using zip = IO.Compression.ZipFile.OpenRead(Core.Common.GetErrorLogFileZip())
            Assert.Contains(zip.Entries, Function(entry) entry.FullName = "log/" & Path.GetFileName(dayFolder) & "/Log.txt")
        End Using
    End Sub

End Class
