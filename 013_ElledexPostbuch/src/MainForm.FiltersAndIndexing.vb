' Ribbon handlers for the main grid: quick date ranges and filter resets, dialogs that edit lookup
' and configuration tables, saved settings, and background file indexing. Every dialog edits an
' XPCollection on the shared UnitOfWork1, which is committed when the dialog returns OK and
' dropped otherwise. Settings are written to config and committed at once. Indexing and path
' checks lock the file-check ribbon group with the disableindexer flag. They start a new
' BackgroundWorker whose StepDone events move a progress counter on the UI thread, and the
' completion handler restores the ribbon.
Imports System.ComponentModel
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Xpo
Imports Elledex.Postbuch.Items

Partial Public Class MainForm
	Inherits DevExpress.XtraBars.Ribbon.RibbonForm

#Region "DateFilter"
	''' <summary>
	''' Sets the range to the whole previous calendar quarter, rolling back into last year when the
	''' current quarter is the first.
	''' </summary>
	Private Sub BarButtonItemFilterDateLastQuarter_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemFilterDateLastQuarter.ItemClick
		Try

			Dim tempDouble As Double = (DateTime.Now.Month / 3)
			Dim thisQuarter As Integer = 0
			Try
				' Integer division of the zero-based month by 3 gives the zero-based quarter,
				' independent of the decimal separator. Month 5 gives 4 \ 3 = 1, so the quarter is 1 + 1
				' = 2.
				thisQuarter = (DateTime.Now.Month - 1) \ 3
				thisQuarter += 1
			Catch ex As Exception
				' Fallback: the whole quotient is used as the quarter, e.g. 6 / 3 = 2.
				thisQuarter = tempDouble
			End Try
			' Despite its name, this is the first month of the previous quarter. Quarter 2 gives 2
			' * 3 - 5 = 1 (January), so the range is January 1 to March 31. Quarter 1 gives -2.
			Dim lastQuarterLastMonth As Integer = thisQuarter * 3 - 5

			' Only quarter 1 gives a negative value. Adding 12 turns -2 into 10, so the range is
			' October 1 to December 31 of last year.
			If lastQuarterLastMonth.ToString.StartsWith("-") Then
				lastQuarterLastMonth = lastQuarterLastMonth + 12 ' 12 auf einschränken
				' The last day comes from DaysInMonth two months after the start month, so the
				' range ends on the quarter's true last day.
				BarEditItemFilterDateTo.EditValue = New Date(DateTime.Now.Year - 1, lastQuarterLastMonth + 2, Date.DaysInMonth(DateTime.Now.Year - 1, lastQuarterLastMonth + 2))
				BarEditItemFilterDateFrom.EditValue = New Date(DateTime.Now.Year - 1, lastQuarterLastMonth, 1)
			Else
				BarEditItemFilterDateTo.EditValue = New Date(DateTime.Now.Year, lastQuarterLastMonth + 2, Date.DaysInMonth(DateTime.Now.Year, lastQuarterLastMonth + 2))
				BarEditItemFilterDateFrom.EditValue = New Date(DateTime.Now.Year, lastQuarterLastMonth, 1)
			End If


		Catch ex As Exception
			ex.Save()
		End Try
	End Sub

	''' <summary>
	''' Covers January 1 to December 31 of the previous year.
	''' </summary>
	Private Sub BarButtonItemFilterDateLatYear_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemFilterDateLatYear.ItemClick
		Try
			BarEditItemFilterDateTo.EditValue = New Date(DateTime.Now.Year - 1, 12, 31)
			BarEditItemFilterDateFrom.EditValue = New Date(DateTime.Now.Year - 1, 1, 1)
		Catch ex As Exception
			ex.Save()
		End Try
	End Sub

	''' <summary>
	''' Ends today and starts four weeks earlier via the AddWeeks extension.
	''' </summary>
	Private Sub BarButtonItemFilterDateLast4Weeks_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemFilterDateLast4Weeks.ItemClick
		Try
			BarEditItemFilterDateTo.EditValue = DateTime.Today
			BarEditItemFilterDateFrom.EditValue = DateTime.Today.AddWeeks(-4)
		Catch ex As Exception
			ex.Save()
		End Try
	End Sub

	''' <summary>
	''' Both bounds are today, so the range is a single day.
	''' </summary>
	Private Sub BarButtonItemFilterDateToday_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemDateFilterToday.ItemClick
		Try
			BarEditItemFilterDateTo.EditValue = DateTime.Today
			BarEditItemFilterDateFrom.EditValue = DateTime.Today
		Catch ex As Exception
			ex.Save()
		End Try
	End Sub

	''' <summary>
	''' Empties both date editors and drops any filter on the two date columns, so no date condition
	''' is left in the grid.
	''' </summary>
	Private Sub ClearDateFilter() Handles BarButtonItemFilterDateClearFilter.ItemClick
		Try
			BarEditItemFilterDateFrom.EditValue = Nothing
			BarEditItemFilterDateTo.EditValue = Nothing
			colCreateDate.ClearFilter()
			colEntryDate.ClearFilter()
			' Both repository editors get the earliest DateTime as their bound again.
			RepositoryItemDateEdit2.MinValue = CDate("01.01.0001 00:00:00")
			RepositoryItemDateEdit1.MaxValue = CDate("01.01.0001 00:00:00")
		Catch ex As Exception
			ex.Save()
		End Try
	End Sub


#End Region

	' ----------------- Selection and Filterings -----------------
	' ------------------------------------------------------------
	' ------------------------------------------------------------

#Region "Filter und Selekt"

	''' <summary>
	''' Clears the date range first, then every column filter and the search text.
	''' </summary>
	Private Sub ClearAllFilter() Handles BarButtonItemFilterClearAllFilter.ItemClick
		ClearDateFilter()
		GridView1.ClearColumnsFilter()
		GridView1.FindFilterText = "" ' Suchtext löschen
		' The not-protected button is pressed before CheckChangeProtected runs, so that method
		' sees it already down.
		BarButtonItemIsNotProtected.[Down] = True
		CheckChangeProtected()
	End Sub
#End Region


#Region "UnitOfWork"
	''' <summary>
	''' Lets the user edit mailing types in a table dialog where rows can be added and deleted.
	''' </summary>
	Private Sub BarButtonItemPreSelectionMailingTypes_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemPreSelectionMailingTypes.ItemClick
		Try
			Using mailTypeCollection = New XPCollection(Of MailingType)(UnitOfWork1)
				mailTypeCollection.LoadingEnabled = True
				' With DeleteObjectOnRemove, a row removed in the dialog deletes its persistent
				' object. The delete stays pending in the unit of work until the commit below.
				mailTypeCollection.DeleteObjectOnRemove = True
				Using editForm = New TableForm With {
					.Text = colMailingType.Caption,
					.collection = mailTypeCollection,
					.ShowAddAndDelete = True
				}
				If editForm.ShowDialog() = DialogResult.OK Then
					UnitOfWork1.CommitChanges()
					' Runs only after the commit, so it is handed the unit of work with the edited
					' types already saved.
					Common.SetRegOIPreSelectionAndCaption(UnitOfWork1)
				Else
					' Cancel discards every pending add, edit and delete made in the dialog.
					UnitOfWork1.DropChanges()
				End If
				End Using
			End Using
		Catch ex As Exception
			ex.Show
		End Try
	End Sub
	''' <summary>
	''' Same flow as the mailing types dialog, for special features.
	''' </summary>
	Private Sub BarButtonItemPreSelectionSpecialFeatures_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemPreSelectionSpecialFeatures.ItemClick
		Try
			Using mailSpecial = New XPCollection(Of SpecialFeature)(UnitOfWork1)
				mailSpecial.LoadingEnabled = True
				mailSpecial.DeleteObjectOnRemove = True
				Using editForm = New TableForm With {.Text = colSpecialFeature.Caption, .collection = mailSpecial, .ShowAddAndDelete = True}
				If editForm.ShowDialog() = DialogResult.OK Then
					UnitOfWork1.CommitChanges()
					Common.SetRegOIPreSelectionAndCaption(UnitOfWork1)
				Else
					UnitOfWork1.DropChanges()
				End If
				End Using
			End Using
		Catch ex As Exception
			ex.Show
		End Try
	End Sub

	''' <summary>
	''' The warning is shown only when Common.FirstInit is false. The type list is then edited
	''' without add or delete buttons.
	''' </summary>
	Private Sub BarButtonItemTypesSelection_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemTypesSelection.ItemClick
		If Not Common.FirstInit Then
			ShowMsgBox($"Wenn Sie Typen entfernen, werden auch bereits importierte Einträge dieser Art aus dem Postbuch entfernt.{vbCrLf}{vbCrLf}Dies geschieht allerdings nur, wenn diese Einträge noch nicht geschützt worden sind und wenn das Indizierungsdatum zurückgestellt wird.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
		End If

		Try
			Using mail = New XPCollection(Of ActivityEntryType)(UnitOfWork1)
				mail.LoadingEnabled = True
				Using editForm = New TableForm With {.Text = "Typen-Auswahl (Zu importierende Typen auswählen - Häckchen entfernen)", .collection = mail}
				If editForm.ShowDialog = DialogResult.OK Then
					UnitOfWork1.CommitChanges()
				Else
					UnitOfWork1.DropChanges()
				End If
				End Using
			End Using
		Catch ex As Exception
			ex.Show
		End Try
	End Sub
	''' <summary>
	''' Lets the user choose which directions are imported, by ticking the IsSave flags on the
	''' configuration.
	''' </summary>
	Private Sub BarButtonItemDirection_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemDirection.ItemClick
		If Not Common.FirstInit Then
			ShowMsgBox($"Wenn Sie Richtungen entfernen, werden auch bereits importierte Einträge dieser Art aus dem Postbuch entfernt.{vbCrLf}{vbCrLf}Dies geschieht allerdings nur, wenn diese Einträge noch nicht geschützt worden sind und wenn das Indizierungsdatum zurückgestellt wird.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
		End If

		Try
			Using direct = New XPCollection(Of Items.Configuration)(UnitOfWork1)
				Using editForm = New TableForm With {.Text = "Richtungs-Auswahl (Zu importierende Richtungen auswählen)", .collection = direct}
				' The grid is bound before the dialog is shown so that its columns exist and can
				' be pruned here.
				editForm.GridControl1.DataSource = editForm.collection
				' nicht benötigte Spalten entfernen
				' und gleich hier die ansicht etwas limtieren
				Dim removeList = New List(Of Object)()
				' Removals are collected first because removing from Columns during the For Each
				' would break the enumeration.
				For Each tempC In editForm.GridView1.Columns
					' Only the five IsSave columns stay visible.
					If Not tempC.FieldName = "IsSaveIncoming" AndAlso Not tempC.FieldName = "IsSaveOutgoing" AndAlso Not tempC.FieldName = "IsSaveIntern" AndAlso Not tempC.FieldName = "IsSaveClarification" AndAlso Not tempC.FieldName = "IsSaveNone" Then
						removeList.Add(tempC)
					End If
				Next
				' Listeinträge aus Gridview entfernen
				For Each removeColumn In removeList
					editForm.GridView1.Columns.Remove(removeColumn)
				Next

				If editForm.ShowDialog = DialogResult.OK Then
					UnitOfWork1.CommitChanges()
				Else
					UnitOfWork1.DropChanges()
				End If
				End Using
			End Using
		Catch ex As Exception
			ex.Show
		End Try
	End Sub


	''' <summary>
	''' Lets the user rename captions. Only columns whose field name ends in Caption stay, and the
	''' form is flagged with RestartRequiered.
	''' </summary>
	Private Sub BarButtonItemNames_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemNames.ItemClick
		Try
			Using direct = New XPCollection(Of Items.Configuration)(UnitOfWork1)
				Using editForm = New TableForm With {.Text = "Namen neu vergeben", .collection = direct, .RestartRequiered = True}
				editForm.GridControl1.DataSource = editForm.collection
				' nicht benötigte Spalten entfernen
				' und gleich hier die ansicht etwas limtieren
				Dim removeList = New List(Of Object)()
				For Each tempC In editForm.GridView1.Columns
					If tempC.FieldName.ToString.EndsWith("Caption") Then
						' nicht in die neue LIste dazu 
					Else
						removeList.Add(tempC)
					End If
				Next
				' Listeinträge aus Gridview entfernen
				For Each removeColumn In removeList
					editForm.GridView1.Columns.Remove(removeColumn)
				Next

				If editForm.ShowDialog = DialogResult.OK Then
					UnitOfWork1.CommitChanges()
					Common.SetRegOIPreSelectionAndCaption(UnitOfWork1)
				Else
					UnitOfWork1.DropChanges()
				End If
				End Using
			End Using
		Catch ex As Exception
			ex.Show
		End Try
	End Sub

	''' <summary>
	''' Writes the chosen preselection into config and commits at once. Failures are only saved, not
	''' shown.
	''' </summary>
	Private Sub cboPreSelectionMailingTyp_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboPreSelectionMailingTyp.EditValueChanged
		Try
			config.PreSelectionMailingTyp = cboPreSelectionMailingTyp.EditValue
			UnitOfWork1.CommitChanges()
		Catch ex As Exception
			ex.Save()
		End Try
	End Sub

	''' <summary>
	''' Handles both click and value change. The value "-Kein-" is stored as interval 1.
	''' </summary>
	Private Sub BarEditItemRefreshInterval_ItemClick(sender As Object, e As EventArgs) Handles BarEditItemRefreshInterval.ItemClick, BarEditItemRefreshInterval.EditValueChanged
		Try
			If BarEditItemRefreshInterval.EditValue Is "-Kein-" Then
				config.RefreshInterval = 1
			Else
				Try
					' If the value cannot be converted, the old interval stays. The commit below
					' still runs.
					config.RefreshInterval = BarEditItemRefreshInterval.EditValue
				Catch ex As Exception
					ex.Save()
				End Try

			End If
			UnitOfWork1.CommitChanges()

			' The timer is always stopped first, so a change never leaves the old interval
			' running.
			timerRefresh.Stop()
			' Interval 1 leaves the timer stopped. Any other value is minutes: 5 gives 5 * 60000 =
			' 300000 ms.
			If Not config.RefreshInterval = 1 Then
				timerRefresh.Interval = config.RefreshInterval * 60000
				timerRefresh.Start()

			End If
		Catch ex As Exception
			ex.Save()
		End Try
	End Sub
	Private Sub BarButtonItemConnection_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemConnection.ItemClick

		ConnectionHelper.GetConnectionString(False)
	End Sub

	''' <summary>
	''' A pressed button turns immediate auto-filter updates off. Each grid column gets the opposite
	''' of the pressed state.
	''' </summary>
	Private Sub BarButtonItemAutoFilterMode_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemAutoFilterMode.ItemClick
		config.DeactivateImmediateUpdateAutoFilter = BarButtonItemAutoFilterMode.[Down]
		config.Save()
		UnitOfWork1.CommitChanges()

		If config.DeactivateImmediateUpdateAutoFilter Then
			For Each c As GridColumn In GridView1.Columns
				c.OptionsFilter.ImmediateUpdateAutoFilter = False
			Next
		Else
			For Each c As GridColumn In GridView1.Columns
				c.OptionsFilter.ImmediateUpdateAutoFilter = True
			Next
		End If
	End Sub

	''' <summary>
	''' When ItemClick fires, Down already holds the new state. Cancelling either warning puts the
	''' button back to the stored config value, so button and setting stay in step.
	''' </summary>
	Private Sub BarButtonItemIndexFiles_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemIndexFiles.ItemClick
		If BarButtonItemIndexFiles.Down Then
			If ShowMsgBox($"Dies führt zu sehr großen Datenmengen in Ihrer Datenbank!{vbCrLf}{vbCrLf}Setzten Sie das Startdatum für die Indizierung wenn Sie bereits vorhandene Dokumente indizieren möchten.{vbCrLf}{vbCrLf}Möchten Sie wirklich fortfahren?", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
				config.IndexFileContent = BarButtonItemIndexFiles.Down
				config.Save()
				UnitOfWork1.CommitChanges()
			Else
				BarButtonItemIndexFiles.Down = config.IndexFileContent
			End If
		Else
			If ShowMsgBox($"Die bereits importierten Dateiinhalte werden nicht bereinigt!{vbCrLf}{vbCrLf}Möchten Sie wirklich fortfahren?", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
				config.IndexFileContent = BarButtonItemIndexFiles.Down
				config.Save()
				UnitOfWork1.CommitChanges()
			Else
				BarButtonItemIndexFiles.Down = config.IndexFileContent

			End If
		End If

	End Sub

	''' <summary>
	''' Stores the full-check toggle and commits the unit of work.
	''' </summary>
	Private Sub BarButtonItemActivityFullCheck_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemActivityFullCheck.ItemClick
		config.ActivateFullActivityCheck = BarButtonItemActivityFullCheck.Down
		UnitOfWork1.CommitChanges()
	End Sub

#End Region



#Region "BS FileIndexer"
	''' <summary>
	''' Declared WithEvents so their StepDone events reach fileWorker_StepDone as soon as an
	''' instance is assigned.
	''' </summary>
	Dim WithEvents fileIndexer As FileCheck
	Dim WithEvents fileWorker1 As FileCheck

	''' <summary>
	''' Runs only when no indexer is working and no indexing run is active. The ribbon group stays
	''' disabled until the worker completes.
	''' </summary>
	Private Sub BarButtonItemIndexDocs_ItemClick(ByVal sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemIndexDocs.ItemClick
		Try
			If Not indexer.IsWorking AndAlso Not disableindexer Then
				disableindexer = True
				RibbonPageGroupFileCheck.Enabled = False

				BarEditItemProgressCount.EditValue = 0
				BarEditItemProgressCount.Visibility = DevExpress.XtraBars.BarItemVisibility.Always

				' A fresh worker is assigned each run. Because the field is bound by Handles, its
				' DoWork and RunWorkerCompleted handlers are wired again.
				bwFileIndexer = New System.ComponentModel.BackgroundWorker()
				bwFileIndexer.RunWorkerAsync()
			End If
		Catch ex As Exception
			' If start-up fails, the flag and the ribbon group are restored, since
			' RunWorkerCompleted will never run.
			ex.Show
			disableindexer = False
			RibbonPageGroupFileCheck.Enabled = True
		End Try

	End Sub
	''' <summary>
	''' StepDone is raised on the worker thread, so the counter is changed through RunInUIThread.
	''' The status bar is toggled off and on after each step.
	''' </summary>
	Public Sub fileWorker_StepDone() Handles fileIndexer.StepDone, fileWorker1.StepDone
		Me.StatusBar.RunInUIThread(Sub()
									   BarEditItemProgressCount.EditValue += 1
									   StatusBar.Enabled = False
									   StatusBar.Enabled = True
									   Return
								   End Sub)
	End Sub
	''' <summary>
	''' Runs on the worker thread. Yes clears earlier indexed files and matches before indexing. No
	''' indexes without clearing. Cancel skips indexing, but completion still restores the ribbon.
	''' </summary>
	Private Sub bwFileIndexer_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwFileIndexer.DoWork
		Dim dialogR As DialogResult = ShowMsgBox($"Sollen alle indizierten Dateien und Abgleiche vorher gelöscht werden?{vbCrLf}{vbCrLf}Diese Operation kann einige Zeit und Datenverkehr auf die Elledex-Datenablage in Anspruch nehmen.", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
		If dialogR <> DialogResult.Cancel Then
			' The WithEvents assignment hooks StepDone before IndexFiles starts reporting.
			fileIndexer = New FileCheck()
			fileIndexer.IndexFiles(dialogR = DialogResult.Yes)
		End If
	End Sub

	''' <summary>
	''' Sets the progress maximum back to 100, hides the counter and unlocks the file-check group
	''' for the next run.
	''' </summary>
	Private Sub bwFileIndexer_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwFileIndexer.RunWorkerCompleted
		RepositoryItemProgressBar1.Maximum = 100
		BarEditItemProgressCount.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
		disableindexer = False
		RibbonPageGroupFileCheck.Enabled = True

	End Sub

	''' <summary>
	''' Unlike indexing, this checks only indexer.IsWorking and not disableindexer.
	''' </summary>
	Private Sub BarButtonItemCheckPathes_ItemClick(ByVal sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemCheckPathes.ItemClick
		Try
			If Not indexer.IsWorking Then
				disableindexer = True
				RibbonPageGroupFileCheck.Enabled = False

				BarEditItemProgressCount.EditValue = 0
				' The maximum is the number of rows in both tables. 200 indexed files and 800
				' entries give 1000.
				RepositoryItemProgressBar1.Maximum = UnitOfWork1.Query(Of FileInfoIndexed).Count + UnitOfWork1.Query(Of ActivityEntry).Count
				BarEditItemProgressCount.Visibility = DevExpress.XtraBars.BarItemVisibility.Always

				bwFileWorker1 = New System.ComponentModel.BackgroundWorker()
				bwFileWorker1.RunWorkerAsync()
			End If
		Catch ex As Exception
			ex.Show
			disableindexer = False
			RibbonPageGroupFileCheck.Enabled = True
		End Try

	End Sub

#End Region

End Class
