' Keeps the time-entry form and the open Outlook appointment in step with a typed appointment row,
' and reports appointment changes to the main application. CheckProps copies the first row of
' tblTermin into the editors. Before that, it widens the activity and user lookups so that stored
' names can still be shown. SetSubject rewrites the appointment subject from the selected user's
' short sign and the appointment type. The Outlook property events set
' sendAppointmentReportChanged, and the Write handler uses that flag to request one status mail
' per changed save.
Imports AddinExpress.MSO
Imports AddinExpress.OL
Imports System.Drawing
Imports DevExpress.XtraEditors

Partial Friend Class ADXOlFormModuleTime
    Inherits ADXOlForm

#Region "ADXOlForm Event Handlers"

    ''' <summary>
    ''' When called without a row, the default Nothing is replaced by the first row of tblTermin.
    ''' The field copy further down always reads tblTermin.Rows(0), so a passed row only feeds the
    ''' two lookup checks.
    ''' </summary>
    Public Sub CheckProps(Optional ByVal row As dsTermin.TerminRow = Nothing)
        If row.IsNull Then row = tblTermin.Rows(0)
        ' Only when the lookup shows nothing but the row holds an activity, a Work built from the
        ' row is added to a copy of the master workings and rebound, so the stored name can be
        ' displayed.
        If String.IsNullOrWhiteSpace(TerminTaetigkeitLookUpEdit.Text) AndAlso Not String.IsNullOrWhiteSpace(row.TerminTaetigkeit) Then
            Dim w As New MasterData.Work
            ' Each field is copied in its own Try, so a value the row cannot return leaves only
            ' that property unset instead of dropping the whole entry.
            Try
                w.Name = row.TerminTaetigkeit
            Catch ex As Exception
            End Try
            Try
                w.Cost = row.TerminKostensatz
            Catch ex As Exception
            End Try
            Try
                w.CostIntern = row.TerminKostensatzIntern
            Catch ex As Exception
            End Try

            ' Because this is a new list, Common.MDB.Workings itself is not extended.
            Dim l = New List(Of MasterData.Work)
            l.AddRange(Common.MDB.Workings.ToArray)
            l.Add(w)

            WorkBindingSource.DataSource = l
        End If

        ' Same widening for the responsible user: a User carrying only the stored name is added to
        ' a copy of the master users.
        If String.IsNullOrWhiteSpace(VorgangZustaendigLookUpEdit.Text) AndAlso Not String.IsNullOrWhiteSpace(row.VorgangZustaendig) Then
            Dim l = New List(Of MasterData.User)
            l.AddRange(Common.MDB.Users.ToArray)
            l.Add(New MasterData.User With {.Name = row.VorgangZustaendig})

            UserBindingSource.DataSource = l
        End If

        ' Each editor is written only when its value differs from the row. An exception on any
        ' field silently skips all the fields after it.
        Try
            If Not tblTermin Is Nothing AndAlso tblTermin.Rows.Count > 0 Then
                If CType(tblTermin.Rows(0), dsTermin.TerminRow).VorgangBetreff <> VorgangBetreffTextEdit.Text Then VorgangBetreffTextEdit.Text = CType(tblTermin.Rows(0), dsTermin.TerminRow).VorgangBetreff
                If CType(tblTermin.Rows(0), dsTermin.TerminRow).TerminType <> TerminTypeComboBoxEdit.Text Then TerminTypeComboBoxEdit.Text = CType(tblTermin.Rows(0), dsTermin.TerminRow).TerminType
                If CType(tblTermin.Rows(0), dsTermin.TerminRow).TerminIntern <> TerminInternCheckEdit.Checked Then TerminInternCheckEdit.Checked = CType(tblTermin.Rows(0), dsTermin.TerminRow).TerminIntern
                If CType(tblTermin.Rows(0), dsTermin.TerminRow).TerminAbrechnungsStatus <> TerminAbrechnungsStatusComboBoxEdit.Text Then TerminAbrechnungsStatusComboBoxEdit.Text = CType(tblTermin.Rows(0), dsTermin.TerminRow).TerminAbrechnungsStatus
                If CType(tblTermin.Rows(0), dsTermin.TerminRow).TerminTaetigkeit <> TerminTaetigkeitLookUpEdit.Text Then TerminTaetigkeitLookUpEdit.Text = CType(tblTermin.Rows(0), dsTermin.TerminRow).TerminTaetigkeit
                If CType(tblTermin.Rows(0), dsTermin.TerminRow).VorgangZustaendig <> VorgangZustaendigLookUpEdit.Text Then VorgangZustaendigLookUpEdit.Text = CType(tblTermin.Rows(0), dsTermin.TerminRow).VorgangZustaendig
                ' The editor text holds a percentage, so "15%" becomes 15 / 100 = 0.15 before it
                ' is compared with the stored fraction.
                If CType(tblTermin.Rows(0), dsTermin.TerminRow).TerminRabatt <> TerminRabattTextEdit.Text.Replace("%", "") / 100 Then TerminRabattTextEdit.EditValue = CType(tblTermin.Rows(0), dsTermin.TerminRow).TerminRabatt
                If CType(tblTermin.Rows(0), dsTermin.TerminRow).TerminDifferenz.ToString <> TerminDifferenzTextEdit.EditValue.ToString Then TerminDifferenzTextEdit.EditValue = CType(tblTermin.Rows(0), dsTermin.TerminRow).TerminDifferenz
                If CType(tblTermin.Rows(0), dsTermin.TerminRow).Spesen <> SpesenTextEdit.EditValue Then SpesenTextEdit.EditValue = CType(tblTermin.Rows(0), dsTermin.TerminRow).Spesen
                If CType(tblTermin.Rows(0), dsTermin.TerminRow).SpesenTextKurz <> SpesenTextKurzMemoEdit.Text Then SpesenTextKurzMemoEdit.Text = CType(tblTermin.Rows(0), dsTermin.TerminRow).SpesenTextKurz
                If CType(tblTermin.Rows(0), dsTermin.TerminRow).TerminText <> TerminTextMemoEdit.Text Then TerminTextMemoEdit.Text = CType(tblTermin.Rows(0), dsTermin.TerminRow).TerminText
                If CType(tblTermin.Rows(0), dsTermin.TerminRow).TerminFahrzeit.ToString <> TerminFahrzeitTextEdit.EditValue.ToString Then TerminFahrzeitTextEdit.EditValue = CType(tblTermin.Rows(0), dsTermin.TerminRow).TerminFahrzeit
                If CType(tblTermin.Rows(0), dsTermin.TerminRow).TerminKm <> TerminKmTextEdit.EditValue Then TerminKmTextEdit.EditValue = CType(tblTermin.Rows(0), dsTermin.TerminRow).TerminKm
                If CType(tblTermin.Rows(0), dsTermin.TerminRow).TerminKostenh <> TerminKostenhTextEdit.EditValue Then TerminKostenhTextEdit.EditValue = CType(tblTermin.Rows(0), dsTermin.TerminRow).TerminKostenh
                If CType(tblTermin.Rows(0), dsTermin.TerminRow).TerminKostenKm <> TerminKostenKmTextEdit.EditValue Then TerminKostenKmTextEdit.EditValue = CType(tblTermin.Rows(0), dsTermin.TerminRow).TerminKostenKm
                If CType(tblTermin.Rows(0), dsTermin.TerminRow).TerminCreateReport <> CheckEditTerminCreateReport.EditValue Then CheckEditTerminCreateReport.EditValue = CType(tblTermin.Rows(0), dsTermin.TerminRow).TerminCreateReport
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' With short sign "MK" and type index 1, the subject "Review" becomes "[MK][TA]: Review". With
    ''' no user and index 0, it only gets trimmed.
    ''' </summary>
    Private Sub SetSubject()
        Dim Abreviation As String = Nothing
        Try
            Dim u As MasterData.User = VorgangZustaendigLookUpEdit.GetSelectedDataRow
            If u.IsNotNull Then Abreviation = u.ShortSign

            Dim t As String = ""
            ' Index 1 adds the tag "[TA]". Index 2 adds "[ZN]" and also marks the appointment as
            ' internal. Any other index adds no tag.
            Select Case TerminTypeComboBoxEdit.SelectedIndex
                Case 1
                    t = "[TA]"
                Case 2
                    t = "[ZN]"
                    TerminInternCheckEdit.EditValue = True
                Case Else
                    t = ""
            End Select

            Dim s = CType(Me.InspectorObj.CurrentItem, Microsoft.Office.Interop.Outlook.AppointmentItem).Subject

            If s.IsEmpty Then s = ""

            'cut Outlook Prefix and existing Appointment Prefix
            Dim pos = s.LastIndexOf("]:")
            ' Everything up to the last "]:" is dropped, so "AW: [MK][TA]: Review" gives "
            ' Review". Without "]:", text up to the last "]" goes, so "[MK]Review" gives "Review".
            ' A match at position 0 stays in place.
            If pos > 0 Then
                'there is an exisiting prefix -> remove!
                s = s.Substring(pos + 2)
            Else
                pos = s.LastIndexOf("]")
                If pos > 0 Then
                    s = s.Substring(pos + 1)
                End If
            End If

            Dim ps = ""
            If Abreviation.IsNotEmpty Then ps = "[{0}]".FormatWith(Abreviation)
            If t.IsNotEmpty Then ps &= t

            ' Running the method again reproduces the same subject, because the old prefix is
            ' stripped before the new one is added.
            If ps.IsEmpty Then
                s = s.Trim
            Else
                s = ps & ": " & s.Trim
            End If

            CType(Me.InspectorObj.CurrentItem, Microsoft.Office.Interop.Outlook.AppointmentItem).Subject = s

        Catch ex As Exception
            Common.ShowError(ex, False, "", "")
        End Try
    End Sub

#End Region

#Region "XtraEditors"

    ''' <summary>
    ''' The sign of the value picks the label. Negative means a surcharge ("Zuschlag") in light
    ''' green, positive a discount ("Rabatt") in orange red, and zero restores the label and the
    ''' default background.
    ''' </summary>
    Private Sub SpinEditRabatt1_EditValueChanged(sender As Object, e As EventArgs) Handles TerminRabattTextEdit.EditValueChanged
        Try
            If TerminRabattTextEdit.EditValue < 0 Then
                ItemForTerminRabatt.Text = "Zuschlag"
                TerminRabattTextEdit.BackColor = Color.LightGreen
            ElseIf TerminRabattTextEdit.EditValue > 0 Then
                ItemForTerminRabatt.Text = "Rabatt"
                TerminRabattTextEdit.BackColor = Color.OrangeRed
            Else
                ItemForTerminRabatt.Text = "Rabatt"
                TerminRabattTextEdit.BackColor = Nothing
            End If
        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "Outlook"

    ''' <summary>
    ''' Any custom or built-in property change marks the appointment as changed for the next save.
    ''' </summary>
    Private Sub currObj_CustomPropertyChange(Name As String) Handles currObj.CustomPropertyChange
        Me.sendAppointmentReportChanged = True
    End Sub

    Private Sub currObj_PropertyChange(Name As String) Handles currObj.PropertyChange
        Me.sendAppointmentReportChanged = True
    End Sub

    ''' <summary>
    ''' The flag is only used when the Outlook window handle is positive. Otherwise it stays set and
    ''' is checked again on the next save.
    ''' </summary>
    Private Sub currObj_Write(ByRef Cancel As Boolean) Handles currObj.Write
        Try
            If Me.sendAppointmentReportChanged Then
                If Me.CurrentOutlookWindowHandle.ToInt32 > 0 Then

                    ' The request needs a non-empty task id from the "OITaskID" user property,
                    ' plus the item's EntryID.
                    Dim up = currObj.UserProperties.Find("OITaskID")

                    If up.IsNotNull Then

                        Dim tid As String = up.Value
                        If tid.IsNotEmpty Then
                            ' Runs on a worker task, so the save does not wait for the main
                            ' application. The change is reported with it, so a later save
                            ' without a change asks for no further mail.
                            Me.sendAppointmentReportChanged = False
                            Dim ipc = Task.Run(Sub() AppConnector.GetElledexApplication(True).Forms.SendAppointmentStatusMail(tid, currObj.EntryID)).IgnoreExceptions
                            Exit Sub
                        End If

                    End If
                    ' Reached only when no request was made; the request above resets the flag too.
                    Me.sendAppointmentReportChanged = False
                End If
            End If
        Catch ex As Exception
            ' Failures are passed to ex.Save rather than shown to the user. Cancel is never set,
            ' so Outlook's save goes ahead.
            ex.Save("")
        End Try
    End Sub

#End Region

End Class
