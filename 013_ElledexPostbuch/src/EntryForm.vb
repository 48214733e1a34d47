' EntryForm edits one ActivityEntry through its controls. Setting ActivityEntry copies the entry's
' fields into the controls. Reading ActivityEntry, or closing the form, writes the control values
' back, but only when DialogResult is OK. The UnitOfWork supplies the configured label captions
' and the contact records. If uow.IsNull holds when the form is shown, a new UnitOfWork is
' created. The contact comes either from the row selected in cboContact or from the
' temporary-contact dialog.
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

''' <summary>
''' Arbeitet mir ActivityEntry und einer - nicht notwendigerweise übergebenen - Unit of Work
''' </summary>
Public Class EntryForm
    ''' <summary>
    ''' Shared by InitLabels, GetProps and the new-contact button, and replaced in EntryForm_Shown
    ''' when uow.IsNull holds.
    ''' </summary>
    Public uow As DevExpress.Xpo.UnitOfWork
    ''' <summary>
    ''' Aktueller Eintrag
    ''' </summary>
    Private _activityEntry As Items.ActivityEntry

    ''' <summary>
    ''' The unit of work is stored before InitializeComponent runs and may be Nothing here.
    ''' </summary>
    Public Sub New(ByVal uow As DevExpress.Xpo.UnitOfWork)
        Me.uow = uow
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Initailiserung der Labels abhängig von der Konfiguration in der UoW, insbesondere Data Content
    ''' </summary>
    Private Sub InitLabels(ByVal uow As DevExpress.Xpo.UnitOfWork)
        ' Each caption gets a trailing colon, so an empty configured caption leaves a label
        ' showing just ":".
        Dim cfg As Items.Configuration = uow.GetConfiguration()
        LabelControl9.Text = cfg.DataContentCaption & ":"
        LabelControl5.Text = cfg.MailingTypeCaption & ":"
        LabelControl6.Text = cfg.SpecialFeatureCaption & ":"
    End Sub

    ''' <summary>
    ''' The getter runs GetProps first, so reading the property after an OK close returns the entry
    ''' with the edited values; after any other DialogResult it returns the entry unchanged.
    ''' </summary>
    Public Property ActivityEntry As Items.ActivityEntry
        Get
            If _activityEntry IsNot Nothing Then GetProps()
            Return _activityEntry
        End Get
        Set(ByVal value As Items.ActivityEntry)
            _activityEntry = value
            ' LoadProps dereferences _activityEntry, so assigning Nothing here would fail inside
            ' the With block.
            LoadProps()
        End Set
    End Property

    ''' <summary>
    ''' Laden der Properties des ActivityEntry in die Controls
    ''' </summary>
    Public Sub LoadProps()
        With _activityEntry
            ' Betreff
            Me.cboSubject.Text = .Subject
            ' Benutzer
            Try
                ' Any exception while reading the user name is swallowed, and the combo keeps its
                ' previous text.
                Me.ComboboxEditUser.Text = .User.Name
            Catch ex As Exception
            End Try
            ' The user combo is only enabled when no user name was loaded; otherwise it stays as
            ' the designer left it.
            If String.IsNullOrWhiteSpace(ComboboxEditUser.Text) Then
                ComboboxEditUser.Enabled = True
            End If

            ' Text
            Dim haserr = False
            Dim rtb As New RichTextBox
            ' Setting Rtf throws when EntryText is not valid RTF. For plain "Hallo", haserr
            ' becomes True and the raw text is shown unchanged.
            Try
                rtb.Rtf = .EntryText
            Catch ex As Exception
                haserr = True
                rtb.Text = .EntryText
            End Try
            If haserr Then
                Me.RichEditText.Text = .EntryText
            Else
                ' Valid RTF is reduced to its plain text, and a blank result leaves RichEditText
                ' untouched.
                If rtb.Text.IsNotEmptyOrWhiteSpace Then
                    Me.RichEditText.Text = rtb.Text
                End If
            End If
            rtb.Dispose()

            ' Datum
            Me.DateEditDate.EditValue = .EntryDate
            ' Datum erhalten und versendet
            If .MailInfo IsNot Nothing Then
                ' The received and sent dates are only loaded when the entry has MailInfo.
                Me.DateEditRecieved.EditValue = .MailInfo.ReceivedTime
                Me.DateEditSentOn.EditValue = .MailInfo.SentOn
            End If
            ' Richtung
            Try
                ' Direction codes 0 to 4 map to German captions that must match the strings
                ' GetProps parses back. Any other value leaves the combo text as it was.
                Select Case .Direction
                    Case 0
                        Me.ComboBoxEditDirection.Text = "Keine"
                    Case 1
                        Me.ComboBoxEditDirection.Text = "Eingehend"
                    Case 2
                        Me.ComboBoxEditDirection.Text = "Ausgehend"
                    Case 3
                        Me.ComboBoxEditDirection.Text = "Intern"
                    Case 4
                        Me.ComboBoxEditDirection.Text = "Klärung"
                End Select
            Catch ex As Exception

            End Try
            ' Inhalt
            Me.MemoEditContent.Text = .DataContent
            ' Art des mailing
            Me.cboMailingTyp.EditValue = .MailingType
            ' Sonderausstattung
            Me.cboSpecialFeature.EditValue = .SpecialFeature
            ' geschützt
            Me.chkbSaved.Checked = .IsProtected
            ' Nutzerdefinierte Felder
            Me.cboIndex1.EditValue = .Index1
            Me.cboIndex2.EditValue = .Index2
            Me.cboIndex3.EditValue = .Index3
            Me.cboIndex4.EditValue = .Index4
            Me.cboIndex5.EditValue = .Index5
            Me.cboIndex6.EditValue = .Index6

            Me.cboIndex1.Refresh()
            Me.cboIndex2.Refresh()
            Me.cboIndex3.Refresh()
            Me.cboIndex4.Refresh()
            Me.cboIndex5.Refresh()
            Me.cboIndex6.Refresh()


            ' Kontakt
            Try
                ' Failures reading the contact's FileAs are ignored, leaving the text box as it
                ' was.
                Me.TextEditContact.Text = .ContactInfo.FileAs
            Catch ex As Exception
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Speichern der Cotnrols in der Property 'ActivityEntry'
    ''' </summary>
    Public Sub GetProps() Handles Me.FormClosing
        ' This handler runs on FormClosing and also from the ActivityEntry getter, so it can run
        ' twice. Each run writes the same control values.
        If Me.DialogResult <> System.Windows.Forms.DialogResult.OK Then Return
        With _activityEntry
            ' Betreff
            .Subject = Me.cboSubject.Text
            ' Text
            .EntryText = Me.RichEditText.Text
            ' Datum
            .EntryDate = Me.DateEditDate.EditValue
            ' A missing CreateDate, or one before year 2000, is stamped with the current time. For
            ' example, a default date with year 1 is stamped.
            If .CreateDate.IsNull OrElse .CreateDate.Year < 2000 Then
                .CreateDate = DateTime.Now()
            End If
            ' Both mail dates are written only when MailInfo exists and both editors hold dates
            ' after year 2000. If either check fails, neither date is written. The .year access is
            ' late-bound on EditValue.
            If .MailInfo IsNot Nothing AndAlso
                Me.DateEditSentOn.EditValue IsNot Nothing AndAlso
                Me.DateEditSentOn.EditValue.year > 2000 AndAlso
                Me.DateEditRecieved.EditValue IsNot Nothing AndAlso
                Me.DateEditRecieved.EditValue.year > 2000 Then
                ' Datum erhalten und versendet
                .MailInfo.ReceivedTime = Me.DateEditRecieved.EditValue
                .MailInfo.SentOn = Me.DateEditSentOn.EditValue
            End If
            ' Richtung
            Try
                ' This reverses the mapping in LoadProps, and unknown text leaves Direction
                ' unchanged.
                Select Case Me.ComboBoxEditDirection.Text
                    Case "Keine"
                        .Direction = OI.ActivityEntry.ActivityEntryDirectionType.None
                    Case "Eingehend"
                        .Direction = OI.ActivityEntry.ActivityEntryDirectionType.Incoming
                    Case "Ausgehend"
                        .Direction = OI.ActivityEntry.ActivityEntryDirectionType.Outgoing
                    Case "Intern"
                        .Direction = OI.ActivityEntry.ActivityEntryDirectionType.Intern
                    Case "Klärung"
                        .Direction = OI.ActivityEntry.ActivityEntryDirectionType.Clarification
                End Select
            Catch ex As Exception

            End Try

            ' Inhalt
            .DataContent = Me.MemoEditContent.Text
            ' Art des mailing
            .MailingType = Me.cboMailingTyp.EditValue
            ' Sonderausstattung
            .SpecialFeature = Me.cboSpecialFeature.EditValue
            ' geschützt
            .IsProtected = Me.chkbSaved.Checked
            ' Nutzerdefinierte Felder
            .Index1 = Me.cboIndex1.Text
            ' The index fields are saved from Text but loaded through EditValue.
            .Index2 = Me.cboIndex2.Text
            .Index3 = Me.cboIndex3.Text
            .Index4 = Me.cboIndex4.Text
            .Index5 = Me.cboIndex5.Text
            .Index6 = Me.cboIndex6.Text

            ' Kontakt
            Dim ctid As String
            ' ctid stays Nothing when no contact row is selected, because the failing row access
            ' is caught.
            Try
                ctid = TryCast(cboContact.EditValue.Row.item("OIContactID"), String)
            Catch ex As Exception
            End Try
            ' ContactInfo is replaced when it is null, or when it is an existing, non-new object
            ' and a contact id was picked. A new object, such as one from the temporary-contact
            ' button, is kept.
            If .ContactInfo.IsNull OrElse (Not .ContactInfo.IsNewObject AndAlso ctid.IsNotEmptyOrWhiteSpace) Then
                ' Wird von außen neu übergeben
                .ContactInfo = uow.GetOrCreateContactInfo(ctid)
            End If
            ' Each field is filled from the selected row only if it is empty. Each assignment has
            ' its own Try, so a missing column or selection skips just that field.
            Try
                If .ContactInfo.CompanyName.IsEmptyOrWhiteSpace Then
                    .ContactInfo.CompanyName = TryCast(cboContact.EditValue.Row.item("CompanyName"), String)
                End If
            Catch ex As Exception
            End Try
            Try
                If .ContactInfo.FileAs.IsEmptyOrWhiteSpace Then
                    .ContactInfo.FileAs = TryCast(cboContact.EditValue.Row.item("FileAs"), String)
                End If
            Catch ex As Exception
            End Try
            Try
                If .ContactInfo.FirstName.IsEmptyOrWhiteSpace Then
                    .ContactInfo.FirstName = TryCast(cboContact.EditValue.Row.item("FirstName"), String)
                End If
            Catch ex As Exception
            End Try
            Try
                If .ContactInfo.LastName.IsEmptyOrWhiteSpace Then
                    .ContactInfo.LastName = TryCast(cboContact.EditValue.Row.item("LastName"), String)
                End If
            Catch ex As Exception
            End Try
            Try
                If .ContactInfo.OIContactID.IsEmptyOrWhiteSpace Then
                    .ContactInfo.OIContactID = TryCast(cboContact.EditValue.Row.item("OIContactID"), String)
                End If
            Catch ex As Exception
            End Try
            Try
                If .ContactInfo.Oid.IsEmpty Then
                    .ContactInfo.Oid = TryCast(cboContact.EditValue.Row.item("Oid"), String)
                End If
            Catch ex As Exception
            End Try
        End With
    End Sub

    ''' <summary>
    ''' On OK, this creates a contact record with an empty id and fills it from the dialog's text
    ''' boxes.
    ''' </summary>
    Private Sub SimpleButtonNewContactTemp_Click(sender As Object, e As EventArgs) Handles SimpleButtonNewContactTemp.Click
        Using frmCont As New ContactForm
            frmCont.ShowDialog()
            If frmCont.DialogResult = DialogResult.OK Then
                _activityEntry.ContactInfo = uow.GetOrCreateContactInfo("")
                With _activityEntry.ContactInfo
                    .FirstName = frmCont.TextEditFirstName.Text
                    .LastName = frmCont.TextEditLastName.Text
                    .CompanyName = frmCont.TextEditCompany.Text

                    Dim fileas As String
                    ' FileAs puts the company first with the person in parentheses. For example,
                    ' company "Muster GmbH", first name "Anna" and an empty last name give "Muster
                    ' GmbH (Anna)". Without a company, the result is just "Anna" plus the last
                    ' name if there is one.
                    If .CompanyName = Nothing OrElse String.IsNullOrWhiteSpace(.CompanyName) Then
                        If .LastName Is Nothing OrElse String.IsNullOrWhiteSpace(.LastName) Then
                            fileas = .FirstName
                        Else
                            fileas = .FirstName & " " & .LastName
                        End If
                    Else
                        If .LastName Is Nothing OrElse String.IsNullOrWhiteSpace(.LastName) Then
                            fileas = .CompanyName & " (" & .FirstName & ")"
                        Else
                            fileas = .CompanyName & " (" & .FirstName & " " & .LastName & ")"
                        End If
                    End If
                    .FileAs = fileas
                    ' The composed name is also shown in the contact text box, matching what
                    ' LoadProps displays.
                    Me.TextEditContact.Text = fileas
                End With
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Uses the same RTF fallback as LoadProps: input that does not parse as RTF is returned
    ''' unchanged.
    ''' </summary>
    Private Function ConvertRtfToText(txt As String) As String
        Try
            Dim rtb As New RichTextBox
            rtb.Rtf = txt
            Return rtb.Text
        Catch ex As Exception
            Return txt
        End Try
    End Function

    Private Sub cboContact_EditValueChanged(sender As Object, e As EventArgs) Handles cboContact.EditValueChanged
        ' The contact text box mirrors the display text of the selected contact row.
        TextEditContact.Text = cboContact.Text
    End Sub


    Private Sub EntryForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' A label containing only ":" has no configured caption, so it is cleared.
        If lblIndex1.Text = ":" Then lblIndex1.Text = ""
        If lblIndex2.Text = ":" Then lblIndex2.Text = ""
        If lblIndex3.Text = ":" Then lblIndex3.Text = ""
        If lblIndex4.Text = ":" Then lblIndex4.Text = ""
        If lblIndex5.Text = ":" Then lblIndex5.Text = ""
        If lblIndex6.Text = ":" Then lblIndex6.Text = ""
        ' A unit of work is created here when none exists, before InitLabels reads the
        ' configuration from it.
        If uow.IsNull Then
            uow = New DevExpress.Xpo.UnitOfWork
        End If
        InitLabels(uow)
    End Sub

    Private Sub cboIndex1_TabIndexChanged(sender As Object, e As EventArgs) Handles cboIndex1.TabIndexChanged
        ' This handler pins cboIndex1 to tab position 10 whenever anything changes its TabIndex.
        If cboIndex1.TabIndex <> 10 Then cboIndex1.TabIndex = 10
    End Sub


    Private Sub EntryForm_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop

    End Sub
End Class
