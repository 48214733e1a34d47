' Brings the stored FolderInfo records in line with the folder list from the Outlook
' configuration, then lets the user confirm the folder selection in a table dialog. Everything
' happens inside one unit of work. Stored folders are matched to configured ones by EntryID, or
' else by FolderPath, in which case the configured EntryID is adopted. Stored folders with no
' match are deleted, and configured folders with no record are added. A DeactivateFolderRefresh
' registry value skips this alignment. The dialog opens when requested or when something changed,
' and its result decides whether pending edits are committed or dropped.
Imports DevExpress.Xpo
Imports Elledex.Postbuch.Items
Imports Elledex.Postbuch.OI.Config
Imports PGK.Extensions
Imports PGK.Extensions.Windows.Forms
Imports Elledex.Postbuch.OI

Public Class OIConfigImporter

    ''' <summary>
    ''' Calls the other overload with True, so the dialog always opens.
    ''' </summary>
    Public Shared Sub ImportFolderConfig()
        ImportFolderConfig(True)
    End Sub
    Public Shared Sub ImportFolderConfig(ByVal show As Boolean)
        Try
            Using uow = New UnitOfWork()
                Dim queryFolder = New XPQuery(Of Items.FolderInfo)(uow)
                Dim CfgOutlookFolders As ICollection(Of Config.OutlookConfig.OLFolderConfig) = OI.Config.Load.GetTaskFolders

                Dim ConfigChanged As Boolean

                ' This stays 0 when the alignment is skipped. Otherwise it holds the number of
                ' stored folders before any change, so 0 together with a change means the database
                ' had no folders.
                Dim cntFolderStart As Integer = 0

                Using xpc As New XPCollection(Of Elledex.Postbuch.Items.FolderInfo)(uow)
                    Dim CheckRegValue As Boolean = False
                    ' Any failure while reading is swallowed and leaves CheckRegValue False, so
                    ' the alignment runs by default. A missing key or value makes OpenSubKey or
                    ' GetValue return Nothing, which fails here.
                    Try
                        Using regkey As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Elledex Postbuch")
                            Dim valString As String = regkey.GetValue("DeactivateFolderRefresh").ToString.ToLower

                            ' This is a substring test on the lower-cased text. A value such as
                            ' "True" disables the refresh.
                            If valString.Contains("true") Then CheckRegValue = True

                        End Using
                    Catch ex As Exception

                    End Try

                    If CheckRegValue = False Then
                        cntFolderStart = xpc.Count

                        Dim IdNotFound As New List(Of FolderInfo)

                        For Each infoFolder In xpc
                            Dim IsFound As Boolean = False
                            ' FolderPath is compared only while no EntryID match has been seen. A
                            ' folder whose EntryID changed but whose path stayed the same is
                            ' therefore updated, not deleted and re-added.
                            For Each cfgFolder In CfgOutlookFolders
                                If cfgFolder.EntryID = infoFolder.EntryID Then IsFound = True

                                If Not IsFound Then
                                    If cfgFolder.FolderPath = infoFolder.FolderPath Then
                                        infoFolder.EntryID = cfgFolder.EntryID

                                        ' Each adopted EntryID is committed at once.
                                        uow.CommitChanges()
                                        IsFound = True
                                    End If

                                End If
                            Next


                            If Not IsFound Then
                                IdNotFound.Add(infoFolder)

                            End If
                        Next

                        ' Deletions are collected first and done after the loop, so xpc is not
                        ' changed while it is being enumerated. Each one commits on its own. A
                        ' failure drops that pending change, and the loop continues with the next
                        ' folder.
                        For Each idNot In IdNotFound
                            Try
                                idNot.Delete()
                                ConfigChanged = True
                                uow.CommitChanges()

                            Catch ex As Exception
                                uow.DropChanges()
                            End Try
                        Next

                        ' Reloading makes the collection show the deletions and EntryID updates
                        ' before missing folders are looked for.
                        xpc.Reload()

                        For Each cfgFolder In CfgOutlookFolders
                            Dim Entry_Id As String = cfgFolder.EntryID

                            ' The EntryID is checked both with a database query and in the loaded
                            ' collection. A new record is created only if neither finds it.
                            If queryFolder.Any(Function(fol) fol.EntryID = Entry_Id) = False Then
                                If xpc.Any(Function(fol) fol.EntryID = Entry_Id) = False Then
                                    'wenn kein Ordner
                                    Dim newFolder = New Items.FolderInfo(uow)
                                    newFolder.EntryID = cfgFolder.EntryID
                                    newFolder.FolderPath = cfgFolder.FolderPath
                                    newFolder.StartDate = New Date(2000, 1, 1)
                                    newFolder.StartDateFile = New Date(2000, 1, 1)
                                    ' When the reloaded collection already holds folders, the new
                                    ' record starts disabled, so the user must switch it on in the
                                    ' dialog. When the collection is empty, Disabled is left
                                    ' unchanged.
                                    If xpc.Count > 0 Then
                                        newFolder.Disabled = True
                                    End If

                                    newFolder = Nothing

                                    ConfigChanged = True

                                    uow.CommitChanges()
                                End If
                            End If
                        Next
                    End If


                    If show OrElse ConfigChanged Then
                        ' The first-run branch applies when the dialog was not requested,
                        ' something changed, and no folders existed at the start. It also sets
                        ' Common.FirstInit. Any other change only shows a notice asking for
                        ' review. With show True and no change, the dialog opens without a
                        ' message.
                        If show = False AndAlso ConfigChanged <> False AndAlso cntFolderStart = 0 Then
                            ShowMsgBox("Bitte prüfen Sie in den folgenden 5 Fenstern Ihre gewünschten Einstellungen und bestätigen diese!{0}{0}Aktivieren Sie mindestens einen Vorgangsordner.{0}{0}Sollten Sie die Standardeinstellungen nutzen wollen klicken Sie jeweils auf 'Speichern und Schließen''".FormatWith(vbCrLf))
                            Common.FirstInit = True
                        ElseIf ConfigChanged Then
                            ShowMsgBox("Es wurden Änderungen in der Ordnerkonfiguration vom Outlook Elledex festgestellt.{0}{0}Bitte überprüfen Sie die Änderungen!".FormatWith(vbCrLf))

                        End If


                        Using tableForm = New TableForm()
                        tableForm.Text = "Ordner-Auswahl"
                        tableForm.RibbonPageGroupStatus.Visible = True
                        tableForm.BarStaticItemStatus.Caption = "!!! Die hier aktivierten Ordner / Einträge sind für ALLE Nutzer mit dieser Postbuch-Datenbank einsehbar !!!"
                        ' Reloading again lets the dialog edit the current set, including records
                        ' added above.
                        xpc.Reload()
                        tableForm.collection = xpc
                        ' OK commits the user's edits made through the shared collection. Any
                        ' other result drops them.
                        If tableForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                            uow.CommitChanges()
                        Else
                            uow.DropChanges()
                        End If
                        End Using
                    End If
                End Using
            End Using

        Catch ex As Exception
            ex.Show()
        End Try

    End Sub



End Class
