Namespace My

    ''' <summary>
    ''' The start of Outlook AlroNex: MainForm is the main form. With -i, as 008 passes it when no
    ''' configuration path is set, the install wizard (StartWizardForm) runs first; cancelled, the
    ''' program ends.
    ''' </summary>
    Partial Friend Class MyApplication

        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = False
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = New Global.AlroNex.MainForm
        End Sub

        Private Sub MyApplication_Startup(sender As Object, e As Global.Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            If e.CommandLine.Any(Function(x) x.Equals("-i", StringComparison.OrdinalIgnoreCase)) Then
                Using wizard As New Global.AlroNex.StartWizardForm()
                    If wizard.ShowDialog() <> DialogResult.OK Then e.Cancel = True
                End Using
            End If
        End Sub

    End Class

End Namespace
