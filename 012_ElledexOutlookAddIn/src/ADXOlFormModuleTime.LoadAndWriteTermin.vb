' Binds an Outlook appointment's custom user properties to the editors of an add-in form region,
' in both directions. On load, LoadTermin reads each property whose name contains one of three
' keywords into a single row of tblTermin, which the editors are bound to, and then sets flagOpen.
' The editor change handlers call WriteItem. It first copies the editor values into that row, then
' writes each matching column back as a user property on the inspector's current item. flagOpen
' gates writing, so nothing is written before the row exists. The appointment held in currObj is
' released when the form closes.
Imports Microsoft.Office.Interop

Partial Friend Class ADXOlFormModuleTime
    Inherits AddinExpress.OL.ADXOlForm

    ''' <summary>
    ''' Set at the end of Load and used only by FormClosing to decide whether validation is needed
    ''' and to release the COM reference.
    ''' </summary>
    Private WithEvents currObj As Outlook.AppointmentItem

    ''' <summary>
    ''' Because Exit Sub inside Try still runs Finally, currObj is released on every close path,
    ''' including when no appointment was loaded.
    ''' </summary>
    Private Sub ADXOlFormModuleTime_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try

            If currObj.IsNull Then Exit Sub

            ' Validating forces any editor still holding an uncommitted value to push it through
            ' its binding before the form goes away.
            Me.ValidateChildren()


        Catch ex As Exception
            Exit Sub

        Finally
            ReleaseComObject(currObj)
        End Try

    End Sub


    ''' <summary>
    ''' The order matters. The lookup lists are bound first so the lookups can resolve values when
    ''' LoadTermin fills the row. CheckProps then runs against the loaded data.
    ''' </summary>
    Private Sub ADXOlFormModuleTime_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        Try

            WorkBindingSource.DataSource = MDB.Workings
            UserBindingSource.DataSource = MDB.Users

            LoadTermin()
            CheckProps(Nothing)

            ' Fetched after loading, so currObj is only set once the load steps have run without
            ' throwing.
            currObj = TryCast(Me.InspectorObj.CurrentItem, Outlook.AppointmentItem)

        Catch ex As Exception
            ShowError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Hides the region whenever the inspector's item is not an appointment, for example a mail
    ''' item. Any failure here is ignored and the region stays as it was.
    ''' </summary>
    Private Sub ADXOlFormModuleTime_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            Dim appointment As Outlook.AppointmentItem = TryCast(Me.InspectorObj.CurrentItem, Outlook.AppointmentItem)
            If appointment.IsNull Then Me.RegionState = AddinExpress.OL.ADXRegionState.Hidden
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Builds exactly one TerminRow from the item's user properties. It adds the row and marks it
    ''' unchanged, so WriteItem can always read row 0. flagOpen is set in Finally, so it becomes
    ''' True even when loading fails part way.
    ''' </summary>
    Private Sub LoadTermin()

        Dim objRDOMail As Redemption.RDOMail
        Dim objRDOSess As Redemption.RDOSession

        Try
            Dim olItem As Outlook.AppointmentItem = TryCast(Me.InspectorObj.CurrentItem, Outlook.AppointmentItem)
            If olItem.IsNull Then Exit Sub
            tblTermin.BeginInit()
            Dim rowTermin As dsTermin.TerminRow = tblTermin.NewTerminRow

            ' Only columns whose names contain one of the three keywords are read. All other
            ' columns stay DBNull in the new row.
            For Each oCol As DataColumn In tblTermin.Columns
                With rowTermin
                    Dim Name As String = oCol.ColumnName
                    If Name.ContainsAny("Termin", "Spesen", "Vorgang") Then
                        If Name = "FirstName" OrElse Name = "LastName" OrElse Name = "FullName" OrElse Name = "CompanyName" Then
                            Name = "Adr" & Name
                        End If

                        ' A missing property leaves its column DBNull. A failure on one column is
                        ' shown, and the loop moves on to the next column.
                        Dim oProp As Outlook.UserProperty = olItem.UserProperties.Find(Name)
                        Try

                            If oProp.IsNotNull Then
                                Dim val = oProp.Value
                                If oCol.DataType Is GetType(TimeSpan) Then
                                    ' Duration properties hold whole minutes. A missing value
                                    ' counts as 0, and 90 becomes TimeSpan 1:30:00.
                                    If val Is Nothing Then val = Integer.Parse(0)
                                    val = New System.TimeSpan(0, val, 0)
                                ElseIf oCol.DataType Is GetType(Decimal) Then
                                    ' Only a currency property reading 0 is re-read raw through
                                    ' Redemption. Every other Decimal value is taken as Outlook
                                    ' returns it.
                                    If oProp.Type = Outlook.OlUserPropertyType.olCurrency AndAlso val = 0 Then
                                        ' The Redemption session and item wrapper are created on
                                        ' first need and reused for every later column. Both are
                                        ' released in the outer Finally.
                                        If objRDOSess.IsNull Then
                                            objRDOSess = RDOLoader.CreateRDOSession()
                                            objRDOSess.MAPIOBJECT = olItem.Session.MAPIOBJECT

                                            objRDOMail = objRDOSess.GetRDOObjectFromOutlookObject(olItem)
                                        End If

                                        ' The raw value is divided by 10000, so a stored 125000 is
                                        ' read as 12.5.
                                        val = objRDOMail("http://schemas.microsoft.com/mapi/string/{00020329-0000-0000-C000-000000000046}/" & Name & "/0x00000014") / 10000
                                    End If
                                End If
                                .Item(oCol) = val
                            End If

                        Catch ex As Exception
                            ex.Show()
                        Finally
                            ReleaseCom(oProp)
                        End Try
                    End If
                End With

            Next
            ' AcceptChanges marks the row Unchanged, so later edits in WriteItem show up as
            ' modifications of a clean row.
            tblTermin.AddTerminRow(rowTermin)
            tblTermin.AcceptChanges()

            TerminDataTableBindingSource.DataSource = tblTermin

        Catch ex As Exception
            ShowError(ex, True)
        Finally
            tblTermin.EndInit()
            flagOpen = True

            ReleaseCom(objRDOMail)
            ReleaseCom(objRDOSess)
        End Try
    End Sub

    ''' <summary>
    ''' Has two independent phases: copying editor values into row 0, then pushing every keyword
    ''' column of that row to the appointment. A failure in the first phase does not stop the
    ''' second.
    ''' </summary>
    Private Sub WriteItem()


        Dim olItem As Outlook.AppointmentItem

        ' Guards against events raised while the form is still being set up, before LoadTermin has
        ' built row 0.
        If flagOpen = False Then Exit Sub


        Me.ValidateChildren()
        Try
            ' Fields are copied only when they differ from the row or the row column is null. Any
            ' exception here stops the remaining copies silently. The property write below still
            ' runs.
            If Not tblTermin Is Nothing AndAlso tblTermin.Rows.Count > 0 Then
                If IsDBNull(tblTermin.Rows(0)("VorgangBetreff")) OrElse DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).VorgangBetreff <> VorgangBetreffTextEdit.Text Then DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).VorgangBetreff = VorgangBetreffTextEdit.Text
                If IsDBNull(tblTermin.Rows(0)("TerminType")) OrElse DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).TerminType <> TerminTypeComboBoxEdit.Text Then DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).TerminType = TerminTypeComboBoxEdit.Text
                ' And binds tighter than OrElse. A null column is therefore only set when the box
                ' is checked; an unchecked box leaves it null.
                If DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).IsTerminInternNull And TerminInternCheckEdit.Checked OrElse Not DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).IsTerminInternNull AndAlso DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).TerminIntern <> TerminInternCheckEdit.Checked Then DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).TerminIntern = TerminInternCheckEdit.Checked
                If IsDBNull(tblTermin.Rows(0)("TerminAbrechnungsStatus")) OrElse DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).TerminAbrechnungsStatus <> TerminAbrechnungsStatusComboBoxEdit.Text Then DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).TerminAbrechnungsStatus = TerminAbrechnungsStatusComboBoxEdit.Text
                If IsDBNull(tblTermin.Rows(0)("TerminTaetigkeit")) OrElse DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).TerminTaetigkeit <> TerminTaetigkeitLookUpEdit.Text Then DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).TerminTaetigkeit = TerminTaetigkeitLookUpEdit.Text
                If IsDBNull(tblTermin.Rows(0)("VorgangZustaendig")) OrElse DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).VorgangZustaendig <> VorgangZustaendigLookUpEdit.Text Then DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).VorgangZustaendig = VorgangZustaendigLookUpEdit.Text
                ' The percent sign is stripped and the number scaled. For example, "15%" becomes
                ' 15 and then 0.15.
                If IsDBNull(tblTermin.Rows(0)("TerminRabatt")) OrElse DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).TerminRabatt <> CDbl(TerminRabattTextEdit.Text.Replace("%", "")) / 100 Then DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).TerminRabatt = CDbl(TerminRabattTextEdit.Text.Replace("%", "")) / 100

                ' The comparison is textual. A stored 01:30:00 and an editor value of "1:30" count
                ' as different, so the field is rebuilt from the editor.
                If IsDBNull(tblTermin.Rows(0)("TerminDifferenz")) OrElse DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).TerminDifferenz.ToString <> TerminDifferenzTextEdit.EditValue.ToString Then
                    ' The editor value is expected as "hours:minutes". For example, "1:30" gives
                    ' TimeSpan(1, 30, 0), and any seconds are dropped. A value without a colon is
                    ' read as whole hours.
                    Dim oArr() As String = TerminDifferenzTextEdit.EditValue.ToString.Split(":")

                    Dim tspDifferenz As New TimeSpan(oArr(0), If(oArr.Length > 1, oArr(1), "0"), 0)

                    DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).TerminDifferenz = tspDifferenz
                End If

                If IsDBNull(tblTermin.Rows(0)("Spesen")) OrElse DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).Spesen <> SpesenTextEdit.EditValue Then DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).Spesen = CDec(SpesenTextEdit.EditValue)
                If IsDBNull(tblTermin.Rows(0)("SpesenTextKurz")) OrElse DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).SpesenTextKurz <> SpesenTextKurzMemoEdit.Text Then DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).SpesenTextKurz = SpesenTextKurzMemoEdit.Text
                If IsDBNull(tblTermin.Rows(0)("TerminText")) OrElse DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).TerminText <> TerminTextMemoEdit.Text Then DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).TerminText = TerminTextMemoEdit.Text


                If IsDBNull(tblTermin.Rows(0)("TerminFahrzeit")) OrElse DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).TerminFahrzeit.ToString <> TerminFahrzeitTextEdit.EditValue.ToString Then
                    ' Uses the same "hours:minutes" format as the difference field; "0:45" becomes
                    ' 45 minutes.
                    Dim oArr() As String = TerminFahrzeitTextEdit.EditValue.ToString.Split(":")

                    Dim tspFahrzeit As New TimeSpan(oArr(0), If(oArr.Length > 1, oArr(1), "0"), 0)

                    DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).TerminFahrzeit = tspFahrzeit
                End If
                If IsDBNull(tblTermin.Rows(0)("TerminKm")) OrElse DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).TerminKm <> TerminKmTextEdit.EditValue Then DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).TerminKm = CDbl(TerminKmTextEdit.EditValue)
                If IsDBNull(tblTermin.Rows(0)("TerminKostenh")) OrElse DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).TerminKostenh <> TerminKostenhTextEdit.EditValue Then DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).TerminKostenh = CDec(TerminKostenhTextEdit.EditValue)
                If IsDBNull(tblTermin.Rows(0)("TerminKostenKm")) OrElse DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).TerminKostenKm <> TerminKostenKmTextEdit.EditValue Then DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).TerminKostenKm = CDec(TerminKostenKmTextEdit.EditValue)
                ' Uses the same precedence rule as TerminIntern: a null value is only set when the
                ' editor value is True.
                If (DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).IsTerminCreateReportNull And CheckEditTerminCreateReport.EditValue) OrElse Not DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).IsTerminCreateReportNull AndAlso DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).TerminCreateReport <> CheckEditTerminCreateReport.EditValue Then DirectCast(tblTermin.Rows(0), dsTermin.TerminRow).TerminCreateReport = CheckEditTerminCreateReport.EditValue

            End If
        Catch ex As Exception
        End Try

        Try

            ' Every keyword column is written back, changed or not. The property set on the
            ' appointment therefore always mirrors row 0 as a whole.
            For Each oCol As DataColumn In tblTermin.Columns
                Dim Name As String = oCol.ColumnName
                If Name.ContainsAny("Termin", "Spesen", "Vorgang") Then

                    Select Case Name
                        ' The three minutes columns are skipped by this empty case and never
                        ' written as properties.
                        Case tblTermin.DurationMinutesColumn.ColumnName, tblTermin.TerminDifferenzMinutesColumn.ColumnName, tblTermin.TerminFahrzeitMinutesColumn.ColumnName

                        Case Else
                            With tblTermin.Rows(0)

                                If Name = "FirstName" OrElse Name = "LastName" OrElse Name = "FullName" OrElse Name = "CompanyName" Then
                                    Name = "Adr" & Name
                                End If

                                ' The current item is fetched again for each column and released
                                ' in Finally at the end of that column.
                                olItem = Me.InspectorObj.CurrentItem
                                Dim oProp As Outlook.UserProperty = olItem.UserProperties.Find(Name)
                                Try
                                    ' An existing currency property is removed together with its
                                    ' raw named property, and the item is saved. It is then
                                    ' recreated below with the type that fits the column, so
                                    ' Decimal columns end up as number properties.
                                    If oProp IsNot Nothing AndAlso oProp.Type = Outlook.OlUserPropertyType.olCurrency Then
                                        oProp.Delete()
                                        ReleaseCom(oProp)
                                        oProp = Nothing

                                        Try
                                            olItem.PropertyAccessor.DeleteProperty("http://schemas.microsoft.com/mapi/string/{00020329-0000-0000-C000-000000000046}/" & Name & "/0x00000014")
                                            olItem.Save()
                                        Catch ex As Exception
                                        End Try

                                    End If

                                    ' Missing properties are created with a type from the column's
                                    ' data type. Names containing "Rabatt" always become percent
                                    ' properties. A column type not listed leaves oProp as
                                    ' Nothing, and nothing is written for that column.
                                    If oProp.IsNull Then
                                        If Name.Contains("Rabatt") Then
                                            oProp = olItem.UserProperties.Add(Name, Outlook.OlUserPropertyType.olPercent, False)

                                        Else
                                            Select Case oCol.DataType.Name
                                                Case "String"
                                                    oProp = olItem.UserProperties.Add(Name, Outlook.OlUserPropertyType.olText, False)
                                                Case "TimeSpan"
                                                    oProp = olItem.UserProperties.Add(Name, Outlook.OlUserPropertyType.olDuration, False)
                                                Case "Double"
                                                    oProp = olItem.UserProperties.Add(Name, Outlook.OlUserPropertyType.olNumber, False)
                                                Case "Int32"
                                                    oProp = olItem.UserProperties.Add(Name, Outlook.OlUserPropertyType.olInteger, False)
                                                Case "Boolean"
                                                    oProp = olItem.UserProperties.Add(Name, Outlook.OlUserPropertyType.olYesNo, False)
                                                Case "Decimal"
                                                    oProp = olItem.UserProperties.Add(Name, Outlook.OlUserPropertyType.olNumber, False)
                                            End Select
                                        End If
                                    End If

                                    If oProp.IsNotNull Then
                                        Dim val = .Item(oCol)
                                        ' DBNull is written as Nothing, clearing the property
                                        ' value.
                                        If TypeOf (val) Is DBNull Then
                                            val = Nothing
                                        ElseIf oCol.DataType Is GetType(TimeSpan) Then
                                            If val IsNot Nothing Then
                                                ' Durations are stored as whole minutes, for example
                                                ' 1:30:00 becomes 90; a fractional minute is rounded.
                                                val = CInt(CType(val, TimeSpan).TotalMinutes)
                                            End If
                                        ElseIf oCol.DataType Is GetType(Decimal) Then
                                            ' A Decimal goes through its string form to a Double,
                                            ' so 12.5D is written as 12.5.
                                            val = Double.Parse(val)
                                        End If

                                        oProp.Value = val
                                    End If

                                Catch ex As Exception
                                    ' The column name is passed along so a failure can be traced
                                    ' to a single property; the loop then continues with the next
                                    ' column.
                                    ex.Show(Name)
                                Finally
                                    ReleaseCom(oProp)
                                    ReleaseCom(olItem)
                                End Try

                            End With
                    End Select
                End If
            Next

        Catch ex As Exception
            ex.Show
        End Try

    End Sub

    ''' <summary>
    ''' One handler serves ten editors. Any change to any of them rewrites the whole row and all
    ''' properties, and WriteItem itself checks flagOpen.
    ''' </summary>
    Private Sub VorgangBetreffTextEdit_EditValueChanged(sender As Object, e As EventArgs) Handles VorgangBetreffTextEdit.EditValueChanged, TerminTextMemoEdit.EditValueChanged, TerminRabattTextEdit.EditValueChanged, TerminKostenKmTextEdit.EditValueChanged, TerminKostenhTextEdit.EditValueChanged, TerminKmTextEdit.EditValueChanged, TerminFahrzeitTextEdit.EditValueChanged, TerminDifferenzTextEdit.EditValueChanged, SpesenTextKurzMemoEdit.EditValueChanged, SpesenTextEdit.EditValueChanged
        WriteItem()
    End Sub

    Private Sub TerminTypeComboBoxEdit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TerminTypeComboBoxEdit.SelectedIndexChanged
        If flagOpen Then
            ' The subject is updated before the write, after a change of appointment type.
            SetSubject()
            WriteItem()
        End If
    End Sub

    Private Sub TerminInternCheckEdit_CheckedChanged(sender As Object, e As EventArgs) Handles TerminInternCheckEdit.CheckedChanged
        If flagOpen Then WriteItem()
    End Sub

    Private Sub TerminAbrechnungsStatusComboBoxEdit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TerminAbrechnungsStatusComboBoxEdit.SelectedIndexChanged
        If flagOpen Then WriteItem()

    End Sub

    Private Sub TerminTaetigkeitLookUpEdit_EditValueChanged(sender As Object, e As EventArgs) Handles TerminTaetigkeitLookUpEdit.EditValueChanged
        Try
            If flagOpen = False Then Exit Sub

            ' The selected row of the lookup's list supplies the external and internal cost rates,
            ' which are shown in their own editors.
            Dim work As MasterData.Work = TerminTaetigkeitLookUpEdit.GetSelectedDataRow
            If work.IsNotNull Then
                TerminKostensatzTextEdit.EditValue = work.Cost
                TerminKostensatzInternTextEdit.EditValue = work.CostIntern
            End If
        Catch ex As Exception
            ShowError(ex, True)
        End Try
        ' Runs even if copying the rates failed. When flagOpen is False, Exit Sub has already left
        ' the method, so nothing is written.
        WriteItem()
    End Sub

    Private Sub CheckEditTerminCreateReport_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEditTerminCreateReport.CheckedChanged
        If flagOpen Then WriteItem()
    End Sub

    Private Sub VorgangZustaendigLookUpEdit_EditValueChanged(sender As Object, e As EventArgs) Handles VorgangZustaendigLookUpEdit.EditValueChanged
        Try
            If flagOpen = False Then Exit Sub

            ' The responsible person's employee cost rate is copied into its editor, and the
            ' subject is rebuilt, before the item is written.
            Dim user = CType(VorgangZustaendigLookUpEdit.GetSelectedDataRow, MasterData.User)
            If user.IsNotNull Then
                TerminKostensatzMATextEdit.EditValue = user.CostEmployee
            End If

            SetSubject()
        Catch ex As Exception
            ShowError(ex, True)
        End Try
        WriteItem()

    End Sub

End Class
