' Main ribbon window of the application. When its handle is created it sets up the synchronization
' context, opens the MAPI session (after an optional delay read from the registry), applies the
' command-line flags and loads the configuration. On Load it builds the dashboard menu and sets
' which ribbon buttons are visible. On Shown it loads the selected dashboard and hooks skin
' persistence. User settings live in Common.OIConfigUser and are written to
' Common.LocalUserConfigPath whenever a bound option, the font size, the skin or the dashboard
' changes. Every dashboard load goes through LoadDashboard, and closing only minimizes the window,
' so quitting goes through ElledexApp.ExitApplication.
Imports System.ComponentModel
Imports System.IO
Imports DevExpress.Data.NetCompatibility.Extensions
Imports DevExpress.LookAndFeel
Imports DevExpress.Utils.Taskbar
Imports DevExpress.Utils.Taskbar.Core
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors
Imports DevExpress.XtraSplashScreen
Imports Elledex.Core
Imports Elledex.Core.Configuration.Config.OutlookConfig
Imports Elledex.Core.Items.MasterData
Imports Elledex.Forms

Public Class MainForm

    ''' <summary>
    ''' Set to True only as the last step of a Shown handler that completes without an exception.
    ''' </summary>
    Private flagShown As Boolean
    ''' <summary>
    ''' Window class style bit that CreateParams adds; with it, Windows disables the close command
    ''' in the title bar and the system menu.
    ''' </summary>
    Private Const CP_NOCLOSE_BUTTON As Integer = &H200
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

    ''' <summary>
    ''' Read when the window handle is created; ORing the bit into the base ClassStyle keeps every
    ''' style the base class already set.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim CP As CreateParams = MyBase.CreateParams
            CP.ClassStyle = CP.ClassStyle Or CP_NOCLOSE_BUTTON
            Return CP
        End Get
    End Property

    ''' <summary>
    ''' Runs before the Load event, so Common.MainForm, the MAPI session and the configuration are
    ''' ready by the time RibbonForm1_Load checks Common.IsAppInitialized.
    ''' </summary>
    Private Sub MainForm_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
        ' SynchronizationContextManager.Initialize() muss unbedingt vor ElledexApp.InitializeOutlookConfig() 
        ' aufgerufen werden, da sonst OutlookSinks nicht im MainForm-Kontext ausgeführt wird!

        SynchronizationContextManager.Initialize()
        ' Publishes this instance through Common before the session and configuration steps below
        ' run.
        Common.MainForm = Me
        ' Optional pause configured in the registry; it blocks this UI thread before the session
        ' is opened.
        WaitInitializeMAPISession()
        ' If the session fails, the window is minimized and ExitThread ends this thread's message
        ' loop; ExitThread takes effect only after control returns to the loop, so the steps below
        ' still run.
        If Not Common.InitializeMAPISession(0) Then
            Me.WindowState = FormWindowState.Minimized
            System.Windows.Forms.Application.ExitThread()
        End If
        ' Only the first command-line argument is checked, and FirstOrDefault("") gives an empty
        ' string when there is none, so Contains does not fail; the match is a case-insensitive
        ' substring, so "-OFFLINE" matches, and one argument such as "offline-touch" sets both
        ' this flag and touch mode.
        If My.Application.CommandLineArgs.FirstOrDefault("").Contains("offline", StringComparison.CurrentCultureIgnoreCase) Then
            Common.IsOffline = True
        End If

        If My.Application.CommandLineArgs.FirstOrDefault("").Contains("touch", StringComparison.CurrentCultureIgnoreCase) Then
            WindowsFormsSettings.TouchUIMode = DevExpress.LookAndFeel.TouchUIMode.Enhanced
        End If

        ' Runs after the offline flag and touch mode are set, and before the jump list is
        ' prepared.
        My.Application.ElledexApp.InitializeConfig()
        InitalizeJumpList()

        ' Registered on each handle creation; network changes re-check whether the document folder
        ' is offline.
        AddHandler My.Application.NetworkAvailabilityChanged,
                                AddressOf Common.CheckIfDocFolderIsOffline
    End Sub
    ''' <summary>
    ''' Reads InitMAPISessionDelay (milliseconds) under HKCU\Software\Outlook Elledex, with the key
    ''' opened writable. A value of 2000 delays startup by 2 seconds. A missing value (default -1)
    ''' is written back as the string "0" so it can be edited later. A value of 0, or any negative
    ''' value other than -1, does nothing. A missing key makes OpenSubKey return Nothing, and a
    ''' non-numeric string fails the Integer conversion; both cases end with no delay.
    ''' </summary>
    Private Sub WaitInitializeMAPISession()
        Try
            Using Key As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Outlook Elledex", True)
                If Key.IsNotNull Then
                    Dim value As Integer = Key.GetValue("InitMAPISessionDelay", -1)
                    If value > 0 Then
                        Threading.Thread.Sleep(value)
                    ElseIf value = -1 Then
                        Key.SetValue("InitMAPISessionDelay", 0, Microsoft.Win32.RegistryValueKind.String)
                    End If

                End If
            End Using
        Catch ex As Exception
            'Keine Aktion 
        End Try

    End Sub

    ''' <summary>
    ''' Does work only after initialization succeeded; errors here are shown to the user, while
    ''' LoadSettings only passes its errors to ex.Save.
    ''' </summary>
    Private Sub RibbonForm1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Try
            If Common.IsAppInitialized Then
                LoadSettings()
                ' Binds the ribbon option items to the user config; their edits raise ListChanged,
                ' which writes the values back and saves.
                UserConfigBindingSource.DataSource = Common.OIConfigUser
                SplashScreen1.SetState("Starte Dashboard")
                LoadEvents()
                ' Each controller gets the working folders and a callback that opens the creation
                ' form for the chosen item; the same pattern is used for tasks and contacts.
                NewTaskItemController.Initialize(Common.OIConfig.GetWorkingTaskFolders, Sub(x) FormConnector.GetInstance.ShowNewActivityForm(x), "", "Vorgang erstellen")
                NewContactItemController.Initialize(Common.OIConfig.GetWorkingContactFolders,
                                                   Sub(x) ContactFormController.ShowForm("", ContactFormController.CreateContactItem(x)), "", "Kontakt erstellen")
            End If
        Catch ex As Exception
            ex.Show("")
        End Try

    End Sub

    ''' <summary>
    ''' Builds the dashboard menu first, then the ribbon; Finally restores the saved form settings
    ''' even if either step throws.
    ''' </summary>
    Private Sub LoadSettings()
        Try
            InitDashboardButtons()

            LoadRibbon()

        Catch ex As Exception
            ex.Save("")
        Finally
            Me.LoadFormSettings
        End Try
    End Sub
    ''' <summary>
    ''' Default_StyleChanged reacts only to touch-mode changes; a failure to subscribe is ignored.
    ''' </summary>
    Private Sub LoadEvents()
        Try
            AddHandler DevExpress.LookAndFeel.UserLookAndFeel.Default.StyleChanged, AddressOf Default_StyleChanged
        Catch ex As Exception

        End Try

    End Sub

    Private Sub LoadRibbon()
        Try
            ' Replaces the Outlook button icon with the icon of outlook.exe found through the
            ' registry App Paths, passing the current glyph along; the large glyph reuses the
            ' result.
            BarButtonItemShowOutlook.Glyph = MiscellaneousExtension.GetApplicationIconByRegAppPaths(BarButtonItemShowOutlook.Glyph, "outlook.exe")
            BarButtonItemShowOutlook.LargeGlyph = BarButtonItemShowOutlook.Glyph

            ' Configuration and dashboard designer are shown to admin-mode users, or to every user
            ' while the master data holds no admin user (count 0).
            BarButtonItemShowConfig.SetVisibility(Common.BenutzerAbs.AdminModus OrElse
                                                  Common.MDB.GetAdminUserCount < 1)

            BarButtonItemShowDashboardDesigner.SetVisibility(Common.BenutzerAbs.AdminModus OrElse
                                                  Common.MDB.GetAdminUserCount < 1)

            ' Master data and the resource planning button further down depend on user rights and
            ' on the module being active.
            BarButtonItemShowMasterData.SetVisibility(Common.BenutzerAbs.MasterDataUser)

            BarButtonItemCheckUpdate.SetVisibility(Not Common.OIConfig.DisableUpdateButtons)

            ' Events button is shown only for particular license, machine or user names; Or
            ' evaluates all three operands, unlike OrElse.
            BarButtonItemShowEvents.SetVisibility(Common.LicInfo.LicenceName.ContainsEquivalenceTo("musterlizenz") Or
                                                  My.Computer.Name.ContainsEquivalenceTo("dev-pc") Or Common.Benutzer = "Max Mustermann")

            BarButtonItemOpenRessourcePlaning.SetVisibility(Common.ModulResources)

            BarButtonItemMultiDokument.SetVisibility(MultiDocForm.IsInfoDocsActive)

            ' Restores the saved ribbon style last; RibbonControl_CommandLayoutChanged stores it
            ' again whenever the user switches layout.
            RibbonControl.LoadRibbonStyle()
        Catch ex As Exception
            ex.Save("")
        End Try
    End Sub

    ''' <summary>
    ''' Persists the ribbon style each time the command layout changes, so the next LoadRibbonStyle
    ''' restores it.
    ''' </summary>
    Private Sub RibbonControl_CommandLayoutChanged(sender As Object, e As CommandLayoutChangedEventArgs) Handles RibbonControl.CommandLayoutChanged
        Me.Ribbon.SaveRibbonStyle()
    End Sub

    ''' <summary>
    ''' Fills the dashboard popup menu and makes sure the stored dashboard file is one the user may
    ''' open.
    ''' </summary>
    Private Sub InitDashboardButtons()
        Try
            ' DashboardXMLFileNames is a semicolon-separated list; when it is empty, or
            ' BenutzerAbs is Nothing (the ?. gives Nothing), the single default "Dashboard.xml" is
            ' used.
            Dim Dashboards = If(Common.BenutzerAbs?.DashboardXMLFileNames.IfEmpty(Nothing), "Dashboard.xml")
            ' Entries are trimmed and sorted, so "Sales.xml; Dashboard.xml" becomes Dashboard.xml,
            ' Sales.xml; the query is lazy and is evaluated again on each Contains, ForEach and
            ' Count.
            Dim DashboardNameList = Dashboards.Split(";").IgnoreNulls.Select(Function(x) x.Trim()).OrderBy(Function(x) x)

            ' Repairs the stored choice: with list A.xml, B.xml and stored C.xml, the result is
            ' A.xml, because Dashboard.xml is missing; Contains compares case-sensitively.
            If Common.OIConfigUser.DashBoardFileName.IsEmpty Then Common.OIConfigUser.DashBoardFileName = "Dashboard.xml"
            If Not DashboardNameList.Contains(Common.OIConfigUser.DashBoardFileName) Then
                If DashboardNameList.Contains("Dashboard.xml") Then
                    Common.OIConfigUser.DashBoardFileName = "Dashboard.xml"
                Else
                    Common.OIConfigUser.DashBoardFileName = DashboardNameList.FirstOrDefault
                End If
            End If

            ' One popup button per file. RemoveRight(4) drops the extension, and names for which
            ' EqualsNone("Dashboard") holds lose a "Dashboard -" or "Dashboard-" prefix, so
            ' "Dashboard - Sales.xml" gets the caption "Sales".
            DashboardNameList.ForEach(
                Sub(x)
                    Dim Name = x.RemoveRight(4)
                    If Name.EqualsNone("Dashboard") Then
                        Name = Name.Replace("Dashboard -", "").Replace("Dashboard-", "").Trim
                    End If

                    Dim NewButton = New BarButtonItem With {.Caption = Name, .Tag = x}
                    ' Tag keeps the full file name; the click passes force False, so choosing the
                    ' current dashboard only refreshes the caption and Tag.
                    AddHandler NewButton.ItemClick, Sub(sender As Object, e As ItemClickEventArgs)
                                                        LoadDashboard(TryCast(e.Item.Tag, String), False)
                                                    End Sub

                    PopupMenuDashboard.ItemLinks.Add(NewButton)
                End Sub)
            ' The main button's Tag is the current file name, read later by ListChanged, the
            ' designer and Default_StyleChanged.
            BarButtonItemDashboard.Caption = Common.OIConfigUser.DashBoardFileName.RemoveRight(4)
            BarButtonItemDashboard.Tag = Common.OIConfigUser.DashBoardFileName
            ' The selection group is hidden when only one dashboard is available.
            RibbonPageGroupSelection.Visible = DashboardNameList.Count > 1

        Catch ex As Exception
            ex.Save("")
        End Try

    End Sub

    ''' <summary>
    ''' Closes the splash screen and loads the dashboard stored in the user config, which
    ''' InitDashboardButtons has already checked.
    ''' </summary>
    Private Sub RibbonForm1_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            SplashScreenManager.CloseForm(False)
            DashboardViewer1.LoadDashboardEx(Common.OIConfigUser.DashBoardFileName)

            ' Palette gallery is visible only for skin names containing "The Bezier" or "Office
            ' 2019".
            ControlExtension.SetVisibility(SkinPaletteRibbonGalleryBarItem1, UserLookAndFeel.Default.SkinName.ContainsAny("The Bezier",
                                                                                                          "Office 2019"))

            ' Added on each Shown and kept alongside Default_StyleChanged. Every style change
            ' stores the skin: "Basic" and the palette "Office Colorful" are saved as empty
            ' strings, other names as they are. It then refreshes tab pane skins and saves the
            ' config.
            AddHandler UserLookAndFeel.Default.StyleChanged,
                Sub()

                    If UserLookAndFeel.Default.SkinName = "Basic" Then
                        Common.OIConfigUser.SkinName = ""
                    Else
                        Common.OIConfigUser.SkinName = UserLookAndFeel.Default.SkinName

                    End If

                    If UserLookAndFeel.Default.SkinName.ContainsAny("The Bezier", "Office 2019") Then
                        ControlExtension.SetVisibility(SkinPaletteRibbonGalleryBarItem1, True)
                        If UserLookAndFeel.Default.ActiveSvgPaletteName = "Office Colorful" Then
                            Common.OIConfigUser.SkinSvgPaletteName = ""
                        Else
                            Common.OIConfigUser.SkinSvgPaletteName = UserLookAndFeel.Default.ActiveSvgPaletteName
                        End If
                    Else
                        ControlExtension.SetVisibility(SkinPaletteRibbonGalleryBarItem1, False)
                    End If

                    Common.SetSkinTabPane
                    Common.OIConfigUser.Save(Common.LocalUserConfigPath)
                End Sub
            ' Starts minimized if the user option or the global override is set; otherwise applies
            ' touch UI and monitor placement.
            If Common.OIConfigUser.ShowMainWindowMinimized OrElse Common.OIConfig.ShowMainWindowMinimizedOverride Then
                Me.WindowState = FormWindowState.Minimized
            Else
                Me.SetTouchUIAndMonitor(True)
            End If

            IndexerConnector1.Initialize()
            ' For one specific license name, the "New" group is moved to the end of the standard
            ' page by removing it and adding it again.
            If Common.OIConfig.LizenzName = "Nordlicht Consulting GmbH" Then
                RibbonPageStandard.Groups.Remove(RibbonPageGroupNew)
                RibbonPageStandard.Groups.Add(RibbonPageGroupNew)
            End If


            Me.CheckOfflineModus()
            flagShown = True
        Catch ex As Exception
            ex.Save("")
        End Try

    End Sub

    ''' <summary>
    ''' Resets to 8 pt Tahoma and the Basic skin with the Office Colorful palette. Changing the skin
    ''' raises StyleChanged, whose Shown handler saves the config, font size included, and stores
    ''' both names as empty strings.
    ''' </summary>
    Private Sub BarButtonItemResetSkin_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemResetSkin.ItemClick
        Dim FontSize = 8
        BarEditItemFontSize.EditValue = FontSize
        WindowsFormsSettings.DefaultFont = New Font("Tahoma", FontSize)
        Common.OIConfigUser.FontSize = FontSize

        If "Office Colorful".IsEmpty Then
            UserLookAndFeel.Default.SkinName = "Basic"
        Else
            UserLookAndFeel.Default.SetSkinStyle("Basic", "Office Colorful")
        End If
    End Sub

    ''' <summary>
    ''' Keeps the window on a visible screen area each time it is activated, but only after
    ''' initialization.
    ''' </summary>
    Private Sub MainForm_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If Common.IsAppInitialized Then Me.CheckFormBounds()
    End Sub

    ''' <summary>
    ''' Settings are saved on every close attempt. Only a user close is cancelled and turned into
    ''' minimizing; other close reasons, such as Windows shutdown, go through.
    ''' </summary>
    Private Sub RibbonForm1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        SaveSettings()
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.WindowState = FormWindowState.Minimized
        End If
        'Application.Exit() oder Ähnliches nicht aufrufen, da es noch mindestens einen UI Thread gibt
    End Sub

    Private Sub SaveSettings()
        Try
            Me.SaveFormSettings
        Catch ex As Exception
            ex.Save("")
        End Try
    End Sub

    ''' <summary>
    ''' Common prepares the jump list icons before the task paths below use the local Icons folder.
    ''' </summary>
    Private Sub InitalizeJumpList()
        Common.InitalizeIconsJumplist()
        FillButtonPaths()

    End Sub

    ''' <summary>
    ''' Each jump list task's designer IconPath is a format template filled with the local Icons
    ''' folder through FormatWith, and every task starts Elledex.Application.exe from the startup
    ''' folder; any error is passed to ex.Save and the remaining tasks stay unchanged.
    ''' </summary>
    Private Sub FillButtonPaths()
        Try

            Dim iconpath As String = Common.GetLocalPath("Icons")

            Dim p As String = System.Windows.Forms.Application.StartupPath
            With JumpListItemTaskNewActivity
                .IconPath = .IconPath.FormatWith(iconpath)
                .Path = Path.Combine(p, "Elledex.Application.exe")
            End With

            With JumpListItemTaskNewContact
                .IconPath = .IconPath.FormatWith(iconpath)
                .Path = Path.Combine(p, "Elledex.Application.exe")
            End With


            With JumpListItemTaskSupportanfrage
                .IconPath = .IconPath.FormatWith(iconpath)
                .Path = Path.Combine(p, "Elledex.Application.exe")
            End With

            With JumpListItemTaskFernwartung
                .IconPath = .IconPath.FormatWith(iconpath)
                .Path = Path.Combine(p, "Elledex.Application.exe")
            End With

            With JumpListItemTaskClose
                .IconPath = .IconPath.FormatWith(iconpath)
                .Path = Path.Combine(p, "Elledex.Application.exe")
            End With


            With JumpListItemTaskActivities
                .IconPath = .IconPath.FormatWith(iconpath)
                .Path = Path.Combine(p, "Elledex.Application.exe")
            End With

            With JumpListItemTaskWV
                .IconPath = .IconPath.FormatWith(iconpath)
                .Path = Path.Combine(p, "Elledex.Application.exe")
            End With

            With JumpListItemTaskContacts
                .IconPath = .IconPath.FormatWith(iconpath)
                .Path = Path.Combine(p, "Elledex.Application.exe")
            End With

            With JumpListItemTaskDashboard
                .IconPath = .IconPath.FormatWith(iconpath)
                .Path = Path.Combine(p, "Elledex.Application.exe")
            End With

            With JumpListItemTaskAppointment
                .IconPath = .IconPath.FormatWith(iconpath)
                .Path = Path.Combine(p, "Elledex.Application.exe")
            End With

        Catch ex As Exception
            ex.Save("")
        End Try

    End Sub

    ''' <summary>
    ''' Reacts only to ItemChanged. It copies every ribbon option into the user config, applies
    ''' pixel scrolling globally and saves at once; the dashboard name is taken from the main
    ''' dashboard button's Tag.
    ''' </summary>
    Private Sub UserConfigBindingSource_ListChanged(sender As Object, e As ListChangedEventArgs) Handles UserConfigBindingSource.ListChanged
        If e.ListChangedType = ListChangedType.ItemChanged Then
            With Common.OIConfigUser
                .NoLogo = BarCheckItemOptionsDisableLogo.BindableChecked
                .ShowActivitiesAtStart = BarCheckItemOptionsShowActivities.BindableChecked
                .ShowContactsAtStart = BarCheckItemOptionsShowContacts.BindableChecked
                .ShowMainWindowMinimized = BarCheckItemShowMainWindowMinimized.BindableChecked

                .WVShowStart = BarCheckItemOptionsShowWV.BindableChecked
                .FontSize = BarEditItemFontSize.EditValue
                .DashBoardFileName = BarButtonItemDashboard.Tag
                .AllowPixelScrolling = BarCheckItemAllowPixelScrolling.BindableChecked
                If BarCheckItemAllowPixelScrolling.BindableChecked Then
                    WindowsFormsSettings.AllowPixelScrolling = DevExpress.Utils.DefaultBoolean.True
                Else
                    WindowsFormsSettings.AllowPixelScrolling = DevExpress.Utils.DefaultBoolean.False
                End If
                .Save(Common.LocalUserConfigPath)

            End With

        End If
    End Sub

    ''' <summary>
    ''' sender is late-bound; its EditValue is converted to Integer. A value of 10 makes Tahoma 10
    ''' the default font for all controls, and it is saved immediately.
    ''' </summary>
    Private Sub RepositoryItemSpinEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles RepositoryItemSpinEdit1.EditValueChanged
        Dim FontSize As Integer = sender.EditValue
        BarEditItemFontSize.EditValue = FontSize
        WindowsFormsSettings.DefaultFont = New Font("Tahoma", FontSize)
        Common.OIConfigUser.FontSize = FontSize
        Common.OIConfigUser.Save(Common.LocalUserConfigPath)
    End Sub

    ''' <summary>
    ''' Lädt das Dashboard mit dem entsprechendem Namen 
    ''' </summary>
    ''' <param name="fileName">Name der Dashboard-Datei</param>
    ''' <param name="force">Ladevorgang erzwingen selbst wen Dashboard bereits das aktuelle ist</param>
    ''' <remarks></remarks>
    Private Sub LoadDashboard(fileName As String, force As Boolean)
        ' Empty names do nothing. The viewer reloads only when forced or when the name differs
        ' from the stored one. Finally stores and saves the name even if loading threw, so a
        ' failing file remains selected. "Sales.xml" gives the caption "Sales", and a blank stored
        ' name puts "Dashboard.xml" into Tag.
        If fileName.IsNotEmpty Then
            If force OrElse Common.OIConfigUser.DashBoardFileName.IfEmpty("").EqualsNone(fileName) Then
                Try
                    DashboardViewer1.LoadDashboardEx(fileName)
                Catch ex As Exception
                    ex.Show("")
                Finally
                    Common.OIConfigUser.DashBoardFileName = fileName
                    Common.OIConfigUser.Save(Common.LocalUserConfigPath)
                End Try

            End If

            BarButtonItemDashboard.Caption = fileName.RemoveRight(4)
            BarButtonItemDashboard.Tag = Common.OIConfigUser.DashBoardFileName.IfEmptyOrWhiteSpace("Dashboard.xml")
        End If

    End Sub

    ''' <summary>
    ''' Forces a reload of the stored dashboard even though it is already the current one.
    ''' </summary>
    Private Sub BarButtonItemReloadDashboard_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemReloadDashboard.ItemClick
        LoadDashboard(Common.OIConfigUser.DashBoardFileName, True)
    End Sub

    ''' <summary>
    ''' At most one designer instance; WithEvents lets frmDashboardDesigner_Closed reload the
    ''' dashboard when it closes.
    ''' </summary>
    Private WithEvents frmDashboardDesigner As DashboardDesignerForm
    Private Sub BarButtonItemShowDashboardDesigner_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemShowDashboardDesigner.ItemClick
        Try
            ' A new designer is created only when there is none or it was disposed. It edits the
            ' current Tag file in PublicViewsPath. A missing file is first copied from the
            ' Dashboard.xml in the startup folder; if the copy fails, the error is shown but the
            ' designer still opens.
            If frmDashboardDesigner.IsNull OrElse frmDashboardDesigner.IsDisposed Then
                frmDashboardDesigner = New DashboardDesignerForm() With {.DashboardFileName = Path.Combine(Common.PublicViewsPath, BarButtonItemDashboard.Tag.ToString),
                                            .DesignerType = DashboardDesignerForm.DashboardDesignerType.Dashboard}
                If Not File.Exists(frmDashboardDesigner.DashboardFileName) Then
                    Try
                        File.Copy(Path.Combine(System.Windows.Forms.Application.StartupPath, "Dashboard.xml"), frmDashboardDesigner.DashboardFileName)
                    Catch ex As Exception
                        ex.Show("Bitte beheben SIe zuerst den Fehler um ein Dashboard designen zu können.")
                    End Try
                End If
            End If
            ' Runs for a new or an existing designer, so a second click brings the open one back
            ' maximized.
            frmDashboardDesigner.WindowState = FormWindowState.Maximized
            frmDashboardDesigner.Show()
            ' Toggling TopMost twice leaves it at its original value; the change in between moves
            ' the window above the others.
            frmDashboardDesigner.TopMost = Not frmDashboardDesigner.TopMost
            frmDashboardDesigner.TopMost = Not frmDashboardDesigner.TopMost
        Catch ex As Exception
            ex.Show("")
        End Try

    End Sub

    ''' <summary>
    ''' The file name is read before the reference is released; the forced reload then shows the
    ''' designer's edits in the viewer.
    ''' </summary>
    Private Sub frmDashboardDesigner_Closed(sender As Object, e As EventArgs) Handles frmDashboardDesigner.Closed
        Dim f = Path.GetFileName(frmDashboardDesigner.DashboardFileName)
        frmDashboardDesigner = Nothing
        Common.GCCollect(0)
        LoadDashboard(f, True)
    End Sub

    Private Sub BarButtonItemStartPcvisit_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemStartPcvisit.ItemClick
        ElledexApp.GetInstance.Forms.StartPcvisit()
    End Sub

    Private Sub BarButtonItemInfo_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemInfo.ItemClick
        ElledexApp.GetInstance.Forms.ShowInfo()
    End Sub

    Private Sub BarButtonItemShowMasterData_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemShowMasterData.ItemClick
        ElledexApp.GetInstance.Forms.ShowMDB()
    End Sub

    Private Sub BarButtonItemShowUserConfig_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemShowUserConfig.ItemClick
        ElledexApp.GetInstance.Forms.ShowUserConfig()
    End Sub

    Private Sub BarButtonItemShowConfig_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemShowConfig.ItemClick
        ElledexApp.GetInstance.Forms.ShowConfig()
    End Sub

    Private Sub BarButtonItemCheckUpdate_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemCheckUpdate.ItemClick
        Common.CheckForUpdates(True)
    End Sub

    Private Sub BarButtonItemShowSupportMail_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemShowSupportMail.ItemClick
        ElledexApp.GetInstance.Forms.CreateSupportMail()
    End Sub

    Private Sub BarButtonItemShowTutorials_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemShowTutorials.ItemClick
        Utils.StartTutorials()
    End Sub

    Private Sub BarButtonItemClose_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemClose.ItemClick
        ElledexApp.ExitApplication()
    End Sub

    Private Sub BarButtonItemShowOutlook_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemShowOutlook.ItemClick
        Common.SetOutlookApplicationFocus()
    End Sub

    Private Sub BarButtonItemShowContacts_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemShowContacts.ItemClick
        ElledexApp.GetInstance.Forms.ShowContactsForm()
    End Sub

    Private Sub BarButtonItemShowActivities_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemShowActivities.ItemClick
        ElledexApp.GetInstance.Forms.ShowActivitiesForm()
    End Sub

    Private Sub BarButtonItemShowWV_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemShowWV.ItemClick
        ElledexApp.GetInstance.Forms.ShowWV()
    End Sub

    Private Sub JumpListItemTaskExitApp_Click(sender As Object, e As EventArgs) Handles JumpListItemTaskClose.Click
        ElledexApp.ExitApplication()
    End Sub

    Private Sub JumpListItemTaskNewActivity_Click(sender As Object, e As EventArgs) Handles JumpListItemTaskNewActivity.Click
        ElledexApp.GetInstance.Forms.ShowNewActivityForm()
    End Sub

    Private Sub ThumbnailButtonContacts_Click(sender As Object, e As ThumbButtonClickEventArgs) Handles ThumbnailButtonContacts.Click
        ElledexApp.GetInstance.Forms.ShowContactsForm()
    End Sub

    ''' <summary>
    ''' The handler has no parameters, so VB's relaxed delegates let it handle both a thumbnail
    ''' click and a ribbon item click, whose signatures differ.
    ''' </summary>
    Private Sub Appointment_Click() Handles ThumbnailButtonAppointment.Click, BarButtonItemShowAppointment.ItemClick
        ElledexApp.GetInstance.Forms.ShowAppointmentsForm()
    End Sub

    Private Sub BarButtonItemRessourcen_Click(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemOpenRessourcePlaning.ItemClick
        Try

            Forms.RessourcenPlanungForm.GetRessourcenPlanungFormInstanceAndShow
        Catch ex As Exception
            ex.Show("")
        End Try
    End Sub

    Private Sub ThumbnailButtonDashboard_Click(sender As Object, e As ThumbButtonClickEventArgs) Handles ThumbnailButtonDashboard.Click
        ' Restores the window from minimized before showing and activating it, because FormClosing
        ' turns user closes into minimizing.
        If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal
        Me.Show()
        Me.Activate()
        Me.Focus()

    End Sub

    ''' <summary>
    ''' "Event Management" is the seminar page of the activities view (shown there with the seminar
    ''' module), so the button opens the activities view.
    ''' </summary>
    Private Sub BarButtonItemShowEvents_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemShowEvents.ItemClick
        ElledexApp.GetInstance.Forms.ShowActivitiesForm()
    End Sub

    Private Sub ThumbnailButtonWV_Click(sender As Object, e As ThumbButtonClickEventArgs) Handles ThumbnailButtonWV.Click
        ElledexApp.GetInstance.Forms.ShowWV()
    End Sub

    Private Sub ThumbnailButtonActivities_Click(sender As Object, e As ThumbButtonClickEventArgs) Handles ThumbnailButtonActivities.Click
        ElledexApp.GetInstance.Forms.ShowActivitiesForm()
    End Sub

    Private Sub ThumbnailButtonClose_Click(sender As Object, e As ThumbButtonClickEventArgs) Handles ThumbnailButtonClose.Click
        ElledexApp.ExitApplication()
    End Sub

    Private Sub BarButtonItemInfoDokument_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemMultiDokument.ItemClick
        ' Modal dialog; Using disposes it after ShowDialog returns.
        Using FormMultiDoc As New MultiDocForm
            FormMultiDoc.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' The button stays disabled during the forced reload and is enabled again in Finally even if
    ''' an exception occurs.
    ''' </summary>
    Private Sub BarButtonItemTest1_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemTest1.ItemClick
        Try
            BarButtonItemTest1.Enabled = False
            LoadDashboard(Common.OIConfigUser.DashBoardFileName, True)
        Catch ex As Exception
            ex.Show("")
        Finally
            BarButtonItemTest1.Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' Opens the handbook address with the shell's default handler.
    ''' </summary>
    Private Sub MainForm_HelpButtonClicked(sender As Object, e As CancelEventArgs) Handles Me.HelpButtonClicked
        Process.Start("https://docs.example/manuals/Handbuch_V13.pdf")
    End Sub

    ''' <summary>
    ''' Captured when the form is constructed, before HandleCreated applies the "touch" argument;
    ''' Default_StyleChanged compares against it and updates it.
    ''' </summary>
    Dim lastStatetouchModeActive As Boolean = WindowsFormsSettings.TouchUIMode = DevExpress.LookAndFeel.TouchUIMode.Enhanced

    ''' <summary>
    ''' Acts only when touch mode has switched since the last call; skin changes with the same mode
    ''' return early. It force-reloads the dashboard from the button's Tag and applies touch UI and
    ''' monitor placement again. When touch mode ends, it sets the window back to Normal. It then
    ''' closes any splash screen, and all errors are ignored.
    ''' </summary>
    Public Sub Default_StyleChanged(sender As Object, e As EventArgs)
        Try
            Dim newState As Boolean = WindowsFormsSettings.TouchUIMode = DevExpress.LookAndFeel.TouchUIMode.Enhanced
            If newState = lastStatetouchModeActive Then
                Exit Sub
            End If
            lastStatetouchModeActive = newState

            Debug.WriteLine("ReloadDashboard - Default_StyleChanged:{0}", WindowsFormsSettings.TouchUIMode.ToString)
            LoadDashboard(BarButtonItemDashboard.Tag, True)
            Me.SetTouchUIAndMonitor(True)

            If Not WindowsFormsSettings.TouchUIMode = DevExpress.LookAndFeel.TouchUIMode.Enhanced Then
                Debug.WriteLine("end Touchmode")
                Me.WindowState = FormWindowState.Normal
            End If

            SplashScreenManager.CloseForm(False)
        Catch ex As Exception
            'keine Aktion
        End Try

    End Sub

End Class
