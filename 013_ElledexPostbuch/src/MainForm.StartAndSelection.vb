' Handles start-up, configuration loading, layout persistence and row-selection state for the main
' window. Load checks the license, reads per-user registry switches and restores the saved grid
' and dock layouts. Shown then runs LoadDataFromDB, which copies stored configuration into ribbon
' editors and column captions and refills the lookup editors. On first start it also opens the
' four preselection dialogs and may schedule a delayed import. Selection changes set which ribbon
' and navigator buttons are enabled, and navigator edits are committed, dropped or deleted through
' the shared UnitOfWork1, while closing writes the layouts back.
Imports System.ComponentModel
Imports System.IO
Imports DevExpress.Data
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports Elledex.Postbuch.Items
Imports Microsoft.Win32

Partial Public Class MainForm
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Private WithEvents navigator As ControlNavigator
    Public WithEvents indexer As Indexer
    Private WithEvents timerRefresh As New Timer
    ''' <summary>
    ''' Grid layout file in the user's roaming application data folder; layoutPath2 holds the dock
    ''' layout in the same folder, and both are read in Load and written in SaveLayout.
    ''' </summary>
    Private ReadOnly layoutPath As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Pelnenix Software\Elledex Postbuch", "Layout.xml")
    Private ReadOnly layoutPath2 As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Pelnenix Software\Elledex Postbuch", "Layout2.xml")
    Private ReadOnly reportPath As String = OI.Config.Load.ReportFolder & "\Postbuch-Report.repx"
    Private selection As New List(Of Integer)


    Public Sub New()

        ' Set before InitializeComponent so the XPO components the designer creates already run
        ' with the relaxed reentrancy and thread checks.
        DevExpress.Xpo.SimpleDataLayer.SuppressReentrancyAndThreadSafetyCheck = True

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Registers this form in the shared Common holder so other code can reach the running main
        ' window.
        Common.MainForm = Me

        ' Hier Initialisierungen hinzufügen
        AddHandler GridView1.CustomDrawCell, AddressOf OnCustomDrawCell

        ' A failure here is ignored; SaveLayout creates the same folder again before writing.
        Try
            Directory.CreateDirectory(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Pelnenix Software\Elledex Postbuch"))
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the entry-type image combo from the XPO collection, keeping each icon and its combo
    ''' item in the same order.
    ''' </summary>
    Private Sub InitCboEntryType()

        XpCollectionEntryType.Load()

        ImageCollectionEntryTypes.Images.Clear()
        RepositoryItemImageComboBoxEntryType.Items.Clear()

        For Each at As Items.ActivityEntryType In XpCollectionEntryType
            ImageCollectionEntryTypes.AddImage(at.Icon)

            ' The image index is taken as Oid minus one, so it only matches when Oids run 1, 2,
            ' 3... in load order; for example Oid 3 points to the third icon added, index 2.
            Dim item As New ImageComboBoxItem With {.Description = at.Name, .ImageIndex = at.Oid - 1, .Value = at.Oid}

            RepositoryItemImageComboBoxEntryType.Items.Add(item)
        Next

    End Sub

    ''' <summary>
    ''' Fills the preselection combo with every mailing type name from the database, clearing it
    ''' first so repeated refreshes add no duplicates.
    ''' </summary>
    Private Sub InitcboPreSelectionMailingTyp()

        RepositoryItemComboBox1.Items.Clear()

        For Each mailtyp In UnitOfWork1.Query(Of Items.MailingType)
            RepositoryItemComboBox1.Items.Add(mailtyp.Name)
        Next

    End Sub

    Private Sub InitCboPreSelestionMailingType()


    End Sub

    ''' <summary>
    ''' Applies the configurable captions from the stored configuration and the OI config to ribbon
    ''' items and grid columns.
    ''' </summary>
    Private Sub InitLabels()

        BarStaticItemVersionInfo.Caption = "Version: " & ProductVersion

        Dim currentConfig = UnitOfWork1.GetConfiguration

        BarButtonItemPreSelectionMailingTypes.Caption = currentConfig.MailingTypeCaption
        colMailingType.Caption = currentConfig.MailingTypeCaption
        ' The existing caption is used as a format template, with the mailing-type caption
        ' inserted into its placeholder.
        cboPreSelectionMailingTyp.Caption = cboPreSelectionMailingTyp.Caption.FormatWith(currentConfig.MailingTypeCaption)

        BarButtonItemPreSelectionSpecialFeatures.Caption = currentConfig.SpecialFeatureCaption
        colSpecialFeature.Caption = currentConfig.SpecialFeatureCaption

        colDataContent.Caption = currentConfig.DataContentCaption

        ' An empty or whitespace index name from the OI config falls back to the plain default,
        ' e.g. "Index1".
        colIndex1MainForm.Caption = configOI.Index1.IfEmptyOrWhiteSpace("Index1")
        colIndex2MainForm.Caption = configOI.Index2.IfEmptyOrWhiteSpace("Index2")
        colIndex3MainForm.Caption = configOI.Index3.IfEmptyOrWhiteSpace("Index3")
        colIndex4MainForm.Caption = configOI.Index4.IfEmptyOrWhiteSpace("Index4")
        colIndex5MainForm.Caption = configOI.Index5.IfEmptyOrWhiteSpace("Index5")
        colIndex6MainForm.Caption = configOI.Index6.IfEmptyOrWhiteSpace("Index6")

    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try

            ' The OI config is loaded first because the license check and the later flags all read
            ' from it.
            configOI = OI.Config.Load

            'Lizenz der ausführenden Installation abfragen
            If Not configOI.LC() Then
                ' On an invalid license a message is shown and the application exits; Return stops
                ' the remaining setup from running on a closing form.
                Call "Ihre Lizenz für das Elledex Postbuch ist ungültig oder abgelaufen!{0}{0}Bitte wenden Sie sich an Ihren Administrator.{0}{0}Das Elledex Postbuch wird nun beendet!".FormatWith(vbCrLf).ShowMsgBox(MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Application.Exit()
                Return
            End If

            Try
                ' The extra ribbon group is shown only for a fixed license name or a fixed
                ' computer name.
                If configOI.LizenzName.Contains("MELVIRA Systemhaus GmbH & Co. KG") OrElse My.Computer.Name = "devpc.example" Then
                    RibbonPageGroupHummel.Visible = True
                End If
            Catch ex As Exception
            End Try

            Try
                ' Each registry switch is read in its own Try so that a missing key or a value
                ' that cannot be converted to Boolean only skips that one switch.
                Using key As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Elledex Postbuch")
                    If key.IsNotNull AndAlso key.GetValue("FileCheck") Then RibbonPageCheckFiles.Visible = True
                End Using
            Catch ex As Exception
            End Try

            Try
                Using key As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Elledex Postbuch")
                    If key.IsNotNull AndAlso key.GetValue("IndexFiles") Then BarButtonItemIndexFiles.Visibility = BarItemVisibility.Always
                End Using
            Catch ex As Exception
            End Try

            Try
                Using key As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Elledex Postbuch")
                    If key.IsNotNull AndAlso key.GetValue("DeactivateImport") Then Common.Importer = False
                End Using
            Catch ex As Exception
            End Try

            Try
                Using key As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Elledex Postbuch")
                    If key.IsNotNull AndAlso key.GetValue("ActivateEditingInOI") Then Common.ActivateEditingInOI = True
                End Using
            Catch ex As Exception
            End Try

            ' The export group starts hidden and is shown only when the OI config does not disable
            ' data export.
            Try
                If Not configOI.DisableDataExport Then RibbonPageGroupExport.Visible = True
            Catch ex As Exception
            End Try

        Catch ex As Exception
            ' Any failure in the license or configuration block above is treated as fatal and
            ' closes the application.
            ex.Show(True, "Das Elledex Postbuch wird nun geschlosssen!")
            Application.Exit()
            Return
        End Try

        ' Layout restore errors are logged but not fatal; the designer defaults stay in place.
        Try
            If File.Exists(layoutPath) Then
                GridView1.RestoreLayoutFromXml(layoutPath)
            End If

            If File.Exists(layoutPath2) Then
                DockManager1.RestoreLayoutFromXml(layoutPath2)
            End If

            ' The toolbar toggle mirrors whatever row auto-height the restored layout brought with
            ' it.
            BarButtonItemAutoRowHeight.Down = GridView1.OptionsView.RowAutoHeight
        Catch ex As Exception
            ex.Save("")
        End Try

        Try
            ' All arguments are joined without separators and lowercased, so "/Minimized" or
            ' "-MINIMIZED" both match.
            If My.Application.CommandLineArgs?.ConcatWith("", "").ToLower.Contains("minimized") Then
                Me.WindowState = FormWindowState.Minimized
            End If
        Catch ex As Exception
            Return
        End Try

    End Sub

    ''' <summary>
    ''' Runs when the window is shown and again on the refresh button, so every step must tolerate
    ''' being repeated.
    ''' </summary>
    Private Sub LoadDataFromDB() Handles BarButtonItemRefreshView.ItemClick

        Try

            Dim folders = UnitOfWork1.Query(Of FolderInfo)

            OIConfigImporter.ImportFolderConfig(False)

            ' Each enabled folder with a start date overwrites the import date, so the last
            ' matching folder in query order wins.
            For Each folder In folders
                If folder.StartDate IsNot Nothing AndAlso Not folder.Disabled Then
                    BarEditItemImportDate.EditValue = folder.StartDateFile
                End If
            Next

            configOI = OI.Config.Load

            config = UnitOfWork1.GetConfiguration

            ' File-content indexing is switched off and saved whenever the file-check page is
            ' hidden.
            If Not RibbonPageCheckFiles.Visible AndAlso config.IndexFileContent Then
                config.IndexFileContent = False
                UnitOfWork1.CommitChanges()
            End If

            ' For one fixed license name indexing is forced on and saved, overriding the previous
            ' step.
            If configOI.LizenzName = "Architekten Gallavel AC Dipl.-Ing. Ronald Torbezo" Then
                config.IndexFileContent = True
                UnitOfWork1.CommitChanges()
            End If

            ' A stored interval of 1 is shown as the text "-Kein-" instead of a number.
            If config.RefreshInterval = 1 Then
                Try
                    BarEditItemRefreshInterval.EditValue = "-Kein-"
                Catch ex As Exception
                    ex.Save("")
                End Try
            Else
                Try
                    BarEditItemRefreshInterval.EditValue = config.RefreshInterval
                Catch ex As Exception
                    ex.Save("")
                End Try
            End If

            BarButtonItemAutoFilterMode.Down = Not config.DeactivateImmediateUpdateAutoFilter

            ' A hidden index-files button forces the flag off in memory only; this change is not
            ' committed here.
            If BarButtonItemIndexFiles.Visibility = BarItemVisibility.Never Then
                config.IndexFileContent = False
            End If

            BarButtonItemIndexFiles.Down = config.IndexFileContent

            BarButtonItemActivityFullCheck.Down = config.ActivateFullActivityCheck

            cboPreSelectionMailingTyp.EditValue = config.PreSelectionMailingTyp

            ' The indexer is shared from the application object, so its events are handled by this
            ' form through WithEvents.
            indexer = My.Application.Indexer

            InitCboEntryType()
            InitCboPreSelestionMailingType()
            InitcboPreSelectionMailingTyp()

            InitLabels()

            XpInstantFeedbackSourceEntry.Refresh()

            If Common.Importer Then
                RibbonPageGroupImportAction.Enabled = True
            End If

            ' Applies the stored auto-filter setting to every grid column, the inverse of the
            ' toggle set earlier.
            If config.DeactivateImmediateUpdateAutoFilter Then
                For Each item As GridColumn In GridView1.Columns
                    item.OptionsFilter.ImmediateUpdateAutoFilter = False
                Next
            Else
                For Each item As GridColumn In GridView1.Columns
                    item.OptionsFilter.ImmediateUpdateAutoFilter = True
                Next
            End If

        Catch ex As Exception
            ex.Show(True, "")

        End Try

    End Sub

    ''' <summary>
    ''' Layouts are saved first so they are kept even if the registry write or closing the apps
    ''' fails.
    ''' </summary>
    Private Sub MainForm_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        SaveLayout()

        Try
            Common.SetRegOIPreSelectionAndCaption(UnitOfWork1)

            Documents.CloseApps()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub SaveLayout()
        Try
            Directory.CreateDirectory(New IO.FileInfo(layoutPath).DirectoryName)

            ' Filters are cleared before saving, so the layout file is written without the active
            ' filters.
            ClearAllFilter()

            GridView1.SaveLayoutToXml(layoutPath, DevExpress.Utils.OptionsLayoutBase.FullLayout)

            DockManager1.SaveLayoutToXml(layoutPath2)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        LoadDataFromDB()

        ' On first start the four preselection buttons are clicked so the user sets them once,
        ' then the flag is cleared to prevent a repeat.
        If Common.FirstInit Then
            BarButtonItemPreSelectionMailingTypes.PerformClick()
            BarButtonItemPreSelectionSpecialFeatures.PerformClick()
            BarButtonItemTypesSelection.PerformClick()
            BarButtonItemDirection.PerformClick()
            Common.FirstInit = False
        End If

        If Common.Importer AndAlso Not disableindexer Then
            ' After a 15000 ms delay the import runs, marshalled back to the UI thread because it
            ' touches the form.
            Task.Factory.StartNewDelayed(15000, Sub()
                                                    Me.RunInUIThread(Sub() RefreshFromElledex(True))
                                                End Sub)
        End If

        ' The embedded navigator is assigned here so navigator_ButtonClick starts receiving its
        ' events.
        navigator = GridControlMain.EmbeddedNavigator

    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As Object, e As ItemClickEventArgs)

        Dim row As ActivityEntry = GridView1.GetFocusedRow.OriginalRow
        row.EntryText = "Test1, " & row.EntryText
        UnitOfWork1.CommitChanges()

        GridView1.RefreshData()

    End Sub

    ''' <summary>
    ''' Recomputes button enablement from the current grid selection; any error is logged and leaves
    ''' the buttons as they were.
    ''' </summary>
    Private Sub SelectionChanged() Handles GridView1.SelectionChanged

        Try

            ' Remove starts enabled and is disabled below when any selected row is protected.
            GridControlMain.EmbeddedNavigator.Buttons.Remove.Enabled = True

            Dim rowHandles As Integer() = GridView1.GetSelectedRows

            If rowHandles.Count < 1 Then
                BarButtonItemRestore.Enabled = False
                Return
            End If

            ' The first selected row decides the single-row buttons; a row that is not an
            ' ActivityEntry ends handling.
            Dim entry As ActivityEntry = TryCast(GridView1.GetRow(rowHandles(0)).OriginalRow, ActivityEntry)

            If entry.IsNull Then Return

            BarButtonItemRestore.Enabled = True

            If rowHandles.Count = 1 Then

                If entry.IsProtected Then
                    BarButtonItemDeleteEntry.Enabled = False
                    BarButtonItemEditEntry.Enabled = False
                Else
                    BarButtonItemDeleteEntry.Enabled = True
                    BarButtonItemEditEntry.Enabled = True
                End If

                If entry.ContactInfo IsNot Nothing AndAlso entry.ContactInfo.OIContactID.IsNotEmptyOrWhiteSpace Then
                    BarButtonItemOpenContact.Enabled = True
                Else
                    BarButtonItemOpenContact.Enabled = False
                End If

                ' Types are compared by their string form; Post entries never enable opening a
                ' document, even when a file path is set.
                If entry.EntryType.ToString <> UnitOfWork1.GetActivityEntryTypePost.ToString AndAlso entry.FilePath.IsNotEmptyOrWhiteSpace Then
                    BarButtonItemOpenDocument.Enabled = True
                Else
                    BarButtonItemOpenDocument.Enabled = False
                End If

                If entry.OITaskID.IsNotEmptyOrWhiteSpace Then
                    BarButtonItemOpenActivity.Enabled = True
                Else
                    BarButtonItemOpenActivity.Enabled = False
                End If

            Else

                BarButtonItemOpenDocument.Enabled = False
                BarButtonItemOpenActivity.Enabled = False
                BarButtonItemOpenContact.Enabled = False
                BarButtonItemEditEntry.Enabled = False
            End If

            Try
                ' A row that cannot be read disables Remove via the Catch, so protected rows
                ' cannot slip through deletion.
                For Each handle As Integer In rowHandles
                    Dim row As ActivityEntry = TryCast(GridView1.GetRow(handle).OriginalRow, ActivityEntry)

                    If row IsNot Nothing AndAlso row.IsProtected Then
                        GridControlMain.EmbeddedNavigator.Buttons.Remove.Enabled = False
                        Exit For
                    End If
                Next
            Catch ex As Exception
                GridControlMain.EmbeddedNavigator.Buttons.Remove.Enabled = False
            End Try

            ' The preview follows only a single selection; with several rows it keeps the last
            ' loaded entry.
            If rowHandles.Count = 1 Then
                PreviewControl1.LoadFromActivityEntry(entry)
            End If

        Catch ex As Exception
            ex.Save("")
            Return
        End Try

    End Sub

    ''' <summary>
    ''' EndEdit and CancelEdit map to commit and drop on the shared unit of work; other buttons,
    ''' apart from Remove, are left to the grid.
    ''' </summary>
    Private Sub navigator_ButtonClick(sender As Object, e As NavigatorButtonClickEventArgs) Handles navigator.ButtonClick
        Select Case e.Button.ButtonType
            Case NavigatorButtonType.EndEdit
                UnitOfWork1.CommitChanges()
                Return
            Case NavigatorButtonType.CancelEdit
                UnitOfWork1.DropChanges()
                Return
            ' Remove falls through to DeleteEntries, and Handled stops the grid from also deleting
            ' the rows itself.
            Case NavigatorButtonType.Remove
            Case Else
                Return
        End Select

        DeleteEntries()

        e.Handled = True

    End Sub

End Class
