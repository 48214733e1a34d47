' Shows a dialog telling the user that an activity is already open for editing elsewhere, filled
' from the lock's user, PC and open date. The Shown handler sends ChangeTopLevel False to the
' default splash screen manager, if one exists, and the FormClosed handler sends True. The locking
' user is looked up in master data, and the call and e-mail buttons are enabled only when matching
' contact data is found.
Imports Elledex.Core
Imports Elledex.Core.ActivityExtension
Imports Elledex.Core.MiscellaneousExtension

Namespace Elledex.Forms
Public Class ActivityLockedForm

    ''' <summary>
    ''' Placeholders are {0} line break, {1} user, {2} PC and {3} open date; the doubled quotes put
    ''' literal quotes around the button caption.
    ''' </summary>
    Private Const txtTemplate As String = "Der Vorgang wird gerade bearbeitet von:{0}Benutzer: {1}{0}PC: {2}{0}Geöffnet am: {3}{0}{0}Möchten Sie den Vorgang dennoch zur Bearbeitung öffnen?{0}(Dies kann ggfs. zu Datenverlusten führen!){0}{0}Hinweis:{0}Wenn Sie dem aktuellem Benutzer eine Nachricht senden möchen klicken Sie auf ""Benutzer fragen""."

    ''' <summary>
    ''' Set by the caller before showing; if it is still Nothing, Shown replaces it with an empty
    ''' lock so the formatting below still has an object.
    ''' </summary>
    Public Property ActivityLock As Core.ActivityExtension.ActivityLock

    Private Sub frmActivityLocked_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        Call DevExpress.XtraSplashScreen.SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.ChangeTopLevel, False)

        If ActivityLock.IsNull Then : ActivityLock = New Core.ActivityExtension.ActivityLock : End If

        ' A blank user or PC becomes "Unbekannt", and a missing open date falls back to
        ' DateTime.MinValue, which prints as 01.01.0001 00:00:00.
        Dim txt As String = String.Format(txtTemplate, _
                                           vbNewLine, _
                                           ActivityLock.User.IfEmptyOrWhiteSpace("Unbekannt") _
                                           , ActivityLock.PC.IfEmptyOrWhiteSpace("Unbekannt") _
                                           , ActivityLock.OpenDate.IfNull(Now.MinValue).ToString("dd.MM.yyyy HH:mm:ss") _
                                           )

        Me.LabelControlTXT.Text = txt


        Try

            ' Any failure in the lookup or the checks is passed to Save and swallowed, so the
            ' buttons simply keep their current state.
            Dim User As Items.MasterData.User = Common.MDB.GetUserFromName(ActivityLock.User)

            ' Calling needs at least one of phone, mobile or IP extension; IP is null-checked
            ' before its extension is read.
            If User.Telephone.IsNotEmptyOrWhiteSpace OrElse _
                User.Mobil.IsNotEmptyOrWhiteSpace OrElse _
                (User.IP.IsNotNull AndAlso User.IP.Nebenstelle.IsNotEmptyOrWhiteSpace) Then

                Me.SimpleButtonUserCall.Enabled = True

            End If

            If User.EMail.IsNotEmptyOrWhiteSpace Then

                Me.SimpleButtonUserEMail.Enabled = True

            End If

        Catch ex As Exception : ex.Save()
        End Try

        ' Runs last, after the contact buttons have been decided.
        Call Me.CheckOfflineModus

    End Sub

    Private Sub ActivityLockedForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Call DevExpress.XtraSplashScreen.SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.ChangeTopLevel, True)
    End Sub

End Class
End Namespace
