' Starts and stops the Outlook add-in module: the constructor checks the registry and
' configuration, and any early exit leaves IsStartCanceled set so later handlers do nothing.
' Inititialize then loads master data, prepares folders, attaches item-event hooks, and trims
' ribbon and form-region controls based on configuration and a local flag file. DeactivateAddIn
' undoes that setup when folder initialization fails. The Add-in Express lifecycle events handle
' the rest: AddinInitialize may remove components, AddinBeginShutdown disposes the hooks, and
' AddinFinalize deletes the command-bar registry keys.
#Region "Imports"

Imports AddinExpress.MSO
Imports System.ComponentModel
Imports System.Threading
Imports System.Windows.Forms
Imports Outlook = Microsoft.Office.Interop.Outlook

#End Region

Partial Public Class AddinModule
    Inherits ADXAddinModule

#Region "Member"

    ' AddinExpress Designer erfordert diese Objektvariable.
    ''' <summary>
    ''' The hooks are kept here so they stay referenced and can be disposed at shutdown.
    ''' </summary>
    Private ReadOnly folderItemsEvents As List(Of ElledexItemsEventsClass) = New List(Of ElledexItemsEventsClass)()
    ''' <summary>
    ''' Filled on a background task by ReadMailTemplates, with one caption per top-level .rtf
    ''' signature file.
    ''' </summary>
    Private ReadOnly signaturButtonCaptions As List(Of String) = New List(Of String)()
    ''' <summary>
    ''' Starts as True and is checked in Inititialize before any setup work.
    ''' </summary>
    Private canConnect As Boolean = True

#End Region

#Region "Designer Komponenten"

#End Region

#Region "Methods"

    ' AddinExpress Designer erfordert diese Methode.
    Public Overrides Function GetContainer() As System.ComponentModel.IContainer
        ' Creates the component container on first use, so every later call returns the same
        ' instance.
        If components Is Nothing Then
            components = New System.ComponentModel.Container
        End If
        GetContainer = components
    End Function

    ''' <summary>
    ''' Called when the assembly is registered for COM, and hands registration to Add-in Express.
    ''' </summary>
    <System.Runtime.InteropServices.ComRegisterFunction()>
    Public Shared Sub AddinRegister(ByVal t As Type)
        ' Add any add-in's registration code you need in this function
        ADXAddinModule.ADXRegister(t)
    End Sub

    ''' <summary>
    ''' The unregistration counterpart of AddinRegister, called when the assembly is unregistered
    ''' from COM.
    ''' </summary>
    <System.Runtime.InteropServices.ComUnregisterFunction()>
    Public Shared Sub AddinUnregister(ByVal t As Type)
        ' Add any add-in's un-registration code in this function
        ADXAddinModule.ADXUnregister(t)
    End Sub

    Public Overrides Sub UninstallControls()
        MyBase.UninstallControls()
    End Sub
#End Region


#Region "Constructor"

    Public Sub New()
        MyBase.New()
        Try
            IsStartCanceled = True
            ' The setup only runs inside the Outlook process. In any other host the start stays
            ' canceled.
            If Process.GetCurrentProcess().ProcessName.EquivalentTo("outlook") Then
                Using regKeyOutlookElledex As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Outlook Elledex", True)
                    ' With no add-in registry key, a connector is started in the background with
                    ' an empty argument and the add-in does not load.
                    If regKeyOutlookElledex.IsNull Then
                        Task.Run(Sub() AppConnector.Start(""))
                        Return
                    End If
                    'If user wants, that Elledex isn't launched Outlook should run without add-on
                    If CBool(regKeyOutlookElledex.GetValue("OIDeactivate", False)) Then
                        Return
                    End If
                    ' An empty configuration path also hands off to the background connector.
                    Dim configPath As String = GetOIConfigPathFromRegisty()
                    If configPath.IsEmpty Then
                        Task.Run(Sub() AppConnector.Start(""))
                        Return
                    End If
                    LocalWorkingPath = GetLocalPath()
                    ' Either a missing local working path or a missing loaded configuration stops
                    ' the start. A configuration path beginning with "https" goes to the
                    ' connector, and any other path shows a warning that the add-in is being
                    ' disabled.
                    If LocalWorkingPath.IsEmpty Or OIConfig.IsNull Then
                        If Common.GetOIConfigPathFromRegisty.StartsWith("https") Then
                            Task.Run(Sub() AppConnector.Start(""))
                        Else
                            MessageBox.Show("Auf die Outlook Elledex Konfiguration konnte nicht zugegriffen werden. Bitte überprüfen Sie Ihre Einstellungen oder starten den Elledex Installationsassistenten erneut. Outlook Elledex wird deaktiviert.", "Outlook Elledex", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        End If
                        Return
                    End If
                End Using

                ' These paths are only set after the registry checks pass, so a canceled start
                ' never touches the user config or the cache.
                LocalUserConfigPath = GetLocalPath("UserConfig.xml")
                LocalCachePath = GetLocalPath("Cache")
                LoadOIConfigUser()

                IsStartCanceled = False

                InitVisualStyles()
                Application.EnableVisualStyles() ' Durch diesen Aufruf kann Elledex auch im Hybrid-Modus des w32-Renderers dargestellt werden
            End If
        Catch ex As System.Exception
            ex.Save()
        End Try
        ' A Return inside the first Try already leaves the constructor. This check covers the case
        ' where an exception was caught, so InitializeComponent is skipped for any canceled start.
        If IsStartCanceled Then Return
        ' This call is required by the Component Designer.
        InitializeComponent()

        Try
            If System.Diagnostics.Process.GetCurrentProcess().ProcessName.ToLower().EquivalentTo("outlook") Then

                Try
                    ' In the contact module, the two task-related buttons are removed from the
                    ' mail context menu.
                    If IsContactModule Then
                        Me.AdxRibbonContextMenuMail.Controls.Remove(Me.AdxRibbonButtonAddMailToNewTask)
                        Me.AdxRibbonContextMenuMail.Controls.Remove(Me.AdxRibbonButtonAddMailToTask)

                    End If
                    ' For a reported version below 15, the message ribbon tab is emptied, taken
                    ' out of the container and disposed. Failures here are ignored so the event
                    ' handlers below are still attached.
                    If GetOutlookVersion() < 15 Then
                        Me.AdxRibbonTabMessage.Context = ""
                        Me.AdxRibbonTabMessage.IdMso = ""
                        Me.AdxRibbonTabMessage.Controls.Clear()
                        Me.components.Remove(Me.AdxRibbonTabMessage)
                        Me.AdxRibbonTabMessage.Dispose()

                    End If


                Catch ex As System.Exception
                End Try

                'Outlook catches these unhandeled exceptions of Add-Ins to improve stability. AddIns causing more than 50 exceptions, are disabled
                'Outlook ignores windows exception SEH registered for the thread to catch Exceptions
                AddHandler Threading.Tasks.TaskScheduler.UnobservedTaskException, AddressOf UnobservedTaskException
                AddHandler Application.ThreadException, AddressOf Application_ThreadException

            End If
        Catch ex As System.Exception
        End Try
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' Shadows the base property and returns the shared instance cast to this module type.
    ''' </summary>
    Public Shared Shadows ReadOnly Property CurrentInstance() As AddinModule
        Get
            Return CType(ADXAddinModule.CurrentInstance, AddinModule)
        End Get
    End Property

    Public ReadOnly Property OutlookApp() As Outlook._Application
        Get
            ' Casts the host application to the Outlook application interface.
            Return CType(HostApplication, Outlook._Application)
        End Get
    End Property

    Public Property IsStartCanceled As Boolean
        Get
            Return _IsStartCanceled
        End Get
        Set(value As Boolean)
            _IsStartCanceled = value
        End Set
    End Property

#End Region

#Region "Event Sinks"

    Private Sub Inititialize()
        Try

            ' Does nothing when the constructor canceled the start.
            If IsStartCanceled Then Return
            If canConnect Then
                ' With no configuration loaded, the time form region is pointed at the default
                ' calendar and all form-manager items are cleared, so no other setup runs.
                If OIConfig.IsNull Then
                    AdxOlFormsCollectionItemModuleTime.FolderName = OutlookApp.Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderCalendar).FolderPath
                    AdxOlFormsManager1.Items.Clear()


                    Return
                End If

                Dim masterDataPath As String = System.IO.Path.Combine(LocalWorkingPath, "MasterData.xml")
                ' The master data file is copied into the local working path only when it is
                ' missing there. A failed copy is ignored, and loading is still tried from the
                ' local path.
                If Not System.IO.File.Exists(masterDataPath) Then
                    Try
                        System.IO.File.Copy(OIConfig.MasterDataPath, masterDataPath)
                    Catch ex As System.Exception
                    End Try
                End If
                MDB = MasterData.LoadMasterData(masterDataPath)

                SetOutlookInstance(Me.OutlookApp)
                Dim tmpBenutzer = Benutzer

                itemEvents = New ElledexItemEventsClass(Me)
                mailEvents = New MailItemEvents(Me)
                ' Must run before folder initialization and hook attachment, because it rewrites
                ' the task-folder configuration those steps read.
                RemoveTaskFolders()


                Dim doNotAddFolderWhenNoEntryIdInfoFoundOnProfile As Boolean = False
                Try
                    Using regKeySkipFolderCheck As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Outlook Elledex")
                        ' When the AddinSkipFolderCheck registry value is true, OrElse skips
                        ' OutlookFolderInitializer.Initialize entirely. A missing key throws and
                        ' is caught, which leaves the check enabled.
                        doNotAddFolderWhenNoEntryIdInfoFoundOnProfile = CBool(regKeySkipFolderCheck.GetValue("AddinSkipFolderCheck", False))
                    End Using
                Catch ex As System.Exception
                End Try
                Dim initOk = doNotAddFolderWhenNoEntryIdInfoFoundOnProfile OrElse OutlookFolderInitializer.Initialize(OIConfig, OIConfigUser, False)
                If (initOk = False) Then
                    ' A failed folder initialization tears down the events and UI through
                    ' DeactivateAddIn instead of continuing.
                    DeactivateAddIn()
                    Return
                End If

                ' Item-event hooks are attached only when auto refresh is not disabled. Address
                ' folders are always hooked, while task folders are hooked only outside the
                ' contact module and without AD security groups.
                If GetDisableAutoRefresh() = False Then
                    AddFolderToItemsEvents(OIConfig.Outlook.Adresse)
                    OIConfig.Outlook.AdresseArray.ForEach(Sub(x) AddFolderToItemsEvents(x))

                    If (IsContactModule = False And OIConfig.UseADSecurityGroups = False) Then
                        AddFolderToItemsEvents(OIConfig.Outlook.Vorgang)
                        OIConfig.Outlook.VorgangArray.ForEach(Sub(x) AddFolderToItemsEvents(x))
                    End If

                End If

                InitButtons()
                InitializeModules()

            End If
        Catch ex As System.Exception
            ex.Save()
        End Try

    End Sub

    Private Shared Sub RemoveTaskFolders()
        Try
            ' In the contact module, the configured task folders are replaced by the profile's
            ' default Tasks folder. Every "\\" is stripped from its path, so "\\Mailbox\Tasks"
            ' becomes "Mailbox\Tasks".
            If IsContactModule Then
                OIConfig.Outlook.VorgangArray.Clear()
                Dim tasksFolder = CType(OutlookInstance.Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderTasks), Outlook.Folder)
                OIConfig.Outlook.Vorgang.FolderPath = tasksFolder.FolderPath.Replace("\\", "")
                OIConfig.Outlook.Vorgang.EntryID = tasksFolder.EntryID
                OIConfig.Outlook.Vorgang.StoreID = tasksFolder.StoreID
                OIConfig.Outlook.Vorgang.FolderType = tasksFolder.DefaultItemType
            End If
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub AddFolderToItemsEvents(folder As Configuration.Config.OutlookConfig.OLFolderConfig)
        Try
            ' Each hook is created, connected and only then stored. A folder that cannot be
            ' resolved shows an error and is not added to the list.
            Dim folderItemsEvent = New ElledexItemsEventsClass(Me)

            folderItemsEvent.ConnectTo(DirectCast(OutlookApp.Session, Outlook._NameSpace).GetFolderFromID(folder.EntryID, folder.StoreID), True)
            folderItemsEvents.Add(folderItemsEvent)
        Catch ex As System.Exception
            Common.ShowError(ex, False, "", "")
        End Try
    End Sub

    Private Sub InitButtons()
        Dim FirmaName As String
        Try
            ' Signature templates are read in the background only for versions above Outlook 2003.
            If OutlookVersion > OutlookVersionNumber.Outlook2003 Then
                Task.Run(Sub() ReadMailTemplates())
            End If

            If OIConfig.IsNotNull Then
                FirmaName = OIConfig.LizenzName
            End If

            btnPcvisit.Visible = Not HideButtons()

            ' When the current user is not a master-data user and the license name is not one
            ' specific value, the show-contact button is removed and disposed. Its group is also
            ' disposed once it is empty, and both fields are set to Nothing.
            If MDB.GetUserFromName(Benutzer).MasterDataUser = False AndAlso Not FirmaName = "Nordlicht Systemhaus GmbH" Then
                Me.AdxRibbonGroupContactElledex.Controls.Remove(Me.AdxRibbonButtonContactShowOIContact)
                If AdxRibbonGroupContactElledex.Controls.Count = 0 Then
                    AdxRibbonGroupContactElledex.Dispose()
                    AdxRibbonGroupContactElledex = Nothing
                End If
                AdxRibbonButtonContactShowOIContact.Dispose()
                AdxRibbonButtonContactShowOIContact = Nothing
            End If

        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub ReadMailTemplates()
        Try
            Dim mailTemplatePath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\Microsoft\Signatures"
            ' Creates the Signatures folder under the roaming application data path if it is
            ' missing, so GetFiles does not fail.
            If Not IO.Directory.Exists(mailTemplatePath) Then IO.Directory.CreateDirectory(mailTemplatePath)

            Dim RTFTemplates As ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(mailTemplatePath, Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "*.rtf")

            ' Only top-level .rtf files count, and names starting with "~" are skipped. For
            ' example, "Standard.rtf" becomes the caption "Standard".
            For Each RTFTemplate In RTFTemplates.Where(Function(x) Not IO.Path.GetFileName(x).StartsWith("~"))
                Dim MailTemplateCaptionText = IO.Path.GetFileNameWithoutExtension(RTFTemplate)

                signaturButtonCaptions.Add(MailTemplateCaptionText)
            Next

        Catch ex As System.Exception
            ex.Save()
        End Try
    End Sub

    Private Sub InitializeModules()
        Dim timeReg As Boolean
        Dim alarmReg As Boolean
        Try
            Try
                Dim cfgpath As String = ""
                Try
                    cfgpath = System.IO.Path.Combine(LocalWorkingPath, "info.dat")
                Catch ex As System.Exception
                    ' Falls back to GetLocalPath when combining with LocalWorkingPath throws.
                    cfgpath = IO.Path.Combine(GetLocalPath(), "info.dat")
                End Try
                Dim data As String = ""
                If System.IO.File.Exists(cfgpath) Then
                    data = My.Computer.FileSystem.ReadAllText(cfgpath)
                    If data.IsNotEmpty Then
                        ' The first six characters of the file are dropped. The flags are read
                        ' from the remaining text by position.
                        data = data.Substring(6)
                    End If
                Else
                    ' Without the flag file, the module ribbon group is removed and disposed, and
                    ' all flags keep their default of False.
                    AdxRibbonTabElledex.Controls.Remove(AdxRibbonGroupModule)
                    AdxRibbonGroupModule.Dispose()
                    AdxRibbonGroupModule = Nothing
                End If

                If data.IsNotEmpty Then
                    ' Flags come from fixed positions 0, 1 and 3, where "1" means on. For example,
                    ' remaining text "11010" turns on the time, alarm and import flags. Text that
                    ' is too short throws an out-of-range exception, which is silently caught, and
                    ' flags set before that point keep their values.
                    timeReg = data.Chars(0) = "1"
                    alarmReg = data.Chars(1) = "1"
                    flagImport = data.Chars(3) = "1"
                    Dim pcVisiteReg = data.Chars(4) = "1"
                End If

            Catch ex As System.IndexOutOfRangeException
            Catch ex As System.ArgumentOutOfRangeException
            Catch ex As System.Exception
                ex.Save()
            End Try
            btnElledexImport.Visible = flagImport

            If OIConfig.IsNull Then
                ' Without a configuration, a set time flag ends the method here.
                If timeReg Then Return
            End If
            Try
                Using regKeyOutlookElledex As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Outlook Elledex")
                    ' The DisableTimeInOutlook registry value overrides the flag file and switches
                    ' the time module off.
                    If regKeyOutlookElledex.IsNotNull AndAlso CBool(regKeyOutlookElledex.GetValue("DisableTimeInOutlook", False)) Then
                        timeReg = False
                    End If
                End Using
            Catch ex As System.Exception
                ex.Save()
            End Try
            AdxOlFormsCollectionItemModuleTime.FolderName = OIConfig.Outlook.Termin.FolderPath

            If timeReg Then
                ' If any appointment folder names a mailbox user, the form region is bound by
                ' inspector item type instead of by folder names. Otherwise each appointment
                ' folder path is added.
                If OIConfig.Outlook.GetAppointmentFolders().Any(Function(x) x.MailboxUserName.IsNotEmpty()) Then
                    AdxOlFormsCollectionItemModuleTime.InspectorItemTypes = CType(6, AddinExpress.OL.ADXOlInspectorItemTypes)
                Else
                    For Each folder In OIConfig.Outlook.GetAppointmentFolders()
                        AdxOlFormsCollectionItemModuleTime.FolderNames.Add(folder.FolderPath)
                    Next
                End If
                AdxOlFormsCollectionItemModuleTime.Enabled = True
            Else
                Try
                    ' With the time module off, the form region is removed from the forms manager
                    ' and its inspector message class is overwritten.
                    AdxOlFormsManager1.Items.Remove(AdxOlFormsCollectionItemModuleTime)
                    AdxOlFormsCollectionItemModuleTime.InspectorMessageClass = "GarNichts"
                Catch ex As System.Exception
                    ex.Save()
                End Try
            End If

            If alarmReg Then
                ' Category writing is scheduled through StartNewDelayed with a delay value of
                ' 15000 rather than run during startup.
                Task.Factory.StartNewDelayed(15000, Sub() OutlookController.WriteCategories())
            End If
            If flagImport Then InitializeImportModule()

            If Not timeReg Then
                ' The create-report button is removed when the time module is off, unless the
                ' license name contains one specific value.
                If Not OIConfig.LizenzName.ContainsEquivalenceTo("Seeblick Immobilien AG") Then
                    RibGPElledexTime.Controls.Remove(AdxRibbonButtonCreateReport)
                    AdxRibbonButtonCreateReport.Dispose()
                    AdxRibbonButtonCreateReport = Nothing
                End If

            End If
        Catch ex As System.Exception
            ex.Save()
        End Try

    End Sub

    Private Sub DeactivateAddIn()
        Try
            adxOutlookEvents.Dispose()
            adxOutlookEvents = Nothing

            itemEvents.Dispose()
            itemEvents = Nothing

            For Each folderItemsEvent In folderItemsEvents
                folderItemsEvent.Dispose()
            Next

            ' For versions above Outlook 2007, the ribbon tab is hidden and its buttons are
            ' disabled inside one BeginUpdate/EndUpdate batch.
            If OutlookVersion > OutlookVersionNumber.Outlook2007 Then
                AdxRibbonTabElledex.Visible = False
                Me.AdxRibbonTabElledex.Controls.BeginUpdate()

                AdxRibbonButtonNewContact.Enabled = False
                AdxRibbonButtonNewTask.Enabled = False
                AdxRibbonButtonShowAppointments.Enabled = False
                AdxRibbonButtonShowContacts.Enabled = False
                AdxRibbonButtonShowTasks.Enabled = False
                AdxRibbonButtonShowWV.Enabled = False

                Me.AdxRibbonTabElledex.Controls.EndUpdate()
            Else

                ' The registry key is read before MyBase.Dispose so it is still available for
                ' deleting the command-bar keys afterwards.
                Dim profileName As String = MyBase.RegistryKey
                MyBase.Dispose()
                DeleteCommandBarsRegKeys(profileName)
            End If

            ' Always closes the form at index 0, because each closed form leaves the OpenForms
            ' collection, and the loop runs until the collection is empty.
            Do Until System.Windows.Forms.Application.OpenForms.Count = 0
                System.Windows.Forms.Application.OpenForms.Item(0).Close()
            Loop

            RemoveComponents()
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub AddinModule_AddinFinalize(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.AddinFinalize
        Try
            ' A canceled start created no command bars, so there are no keys to delete.
            If IsStartCanceled = True Then Return
            DeleteCommandBarsRegKeys(MyBase.RegistryKey)

        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub AddinModule_AddinInitialize(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.AddinInitialize
        ' Removes the components when IsDeactivated reports the add-in as deactivated.
        If IsDeactivated() Then RemoveComponents()
    End Sub

    Private Sub AddinModule_AddinBeginShutdown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.AddinBeginShutdown

        ' Kept in its own Try so that a failure disposing the application events does not stop the
        ' folder hooks below from being disposed.
        Try
            adxOutlookEvents.Dispose()
            adxOutlookEvents = Nothing
            itemEvents.Dispose()
            itemEvents = Nothing
        Catch ex As System.Exception
        End Try

        Try
            If folderItemsEvents IsNot Nothing Then
                For Each folderItemsEvent In folderItemsEvents
                    ' Null entries in the hook list are skipped.
                    If folderItemsEvent Is Nothing = False Then
                        folderItemsEvent.Dispose()
                    End If

                Next
            End If

            If mailEvents IsNot Nothing Then
                mailEvents.Dispose()
            End If

            ' Detaches the signature click handler from each entry of the signature menu.
            For Each menuEntry In Me.RibMenuSignatureInsertMenu.Controls
                RemoveHandler DirectCast(menuEntry, ADXRibbonButton).OnClick, AddressOf Signature_OnClick
            Next
            RemoveHandler adxOutlookEvents.NewMailEx, AddressOf adxOutlookEvents_NewMailEx

        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub adxOutlookEvents_NewMailEx(sender As Object, entryIDCollection As String)
        Try
            ' Passes the received entry ID string to the importer's AddItemUnique. A
            ' ThreadAbortException is swallowed without being saved.
            Importer.GeInstance.AddItemUnique(entryIDCollection)

        Catch e As ThreadAbortException

        Catch ex As Exception
            ex.Save()
        End Try
    End Sub


    Private Sub adxOutlookEvents_ExplorerClose(sender As Object, explorer As Object) Handles adxOutlookEvents.ExplorerClose
        Dim olExplorers As Outlook._Explorers = Nothing
        Try
            olExplorers = OutlookApp.Explorers
            Dim numberOfExplorer = olExplorers.Count

        Catch ex As System.Exception

        Finally
            If (olExplorers IsNot Nothing) Then
                ' Released in Finally, so the Explorers COM reference is freed even when reading
                ' Count throws.
                Runtime.InteropServices.Marshal.ReleaseComObject(olExplorers)
            End If
        End Try
    End Sub

    Private Sub adxOutlookEvents_ExplorerInlineResponseEx(ByVal sender As Object, ByVal itemObject As Object, ByVal sourceObject As Object) Handles adxOutlookEvents.ExplorerInlineResponseEx
        Try
            ' TryCast yields Nothing when the source is not an Explorer, and the null-conditional
            ' access then passes a Nothing Word document on.
            Dim explorer As Outlook.Explorer = TryCast(sourceObject, Outlook.Explorer)
            Dim wordObj As Microsoft.Office.Interop.Word.Document = CType(explorer?.ActiveInlineResponseWordEditor, Microsoft.Office.Interop.Word.Document)

            Dim mail As Outlook.MailItem = Nothing

            MailItemController.SetMailTemplatePropertiesViaWordObject(wordObj, mail)

        Catch ex As System.Exception
            ' Unlike most handlers here, errors are shown to the user instead of only saved.
            ex.Show()
        End Try

    End Sub

#End Region

End Class
