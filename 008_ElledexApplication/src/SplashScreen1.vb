Imports DevExpress.XtraSplashScreen

''' <summary>
''' The start-up splash (MyApplication_Startup shows it unless the user chose NoLogo): logo, version
''' and the step that start-up is at. SetState hands the step to the splash that SplashScreenManager
''' shows; when no splash is shown, it does nothing.
''' </summary>
Public Class SplashScreen1

    Public Enum SplashScreenCommand
        SetState
    End Enum

    Public Sub New()
        InitializeComponent()
        LabelVersion.Text = "Version " & My.Application.Info.Version.ToString()
    End Sub

    Public Shared Sub SetState(state As String)
        SplashScreenManager.Default?.SendCommand(SplashScreenCommand.SetState, state)
    End Sub

    Public Overrides Sub ProcessCommand(cmd As [Enum], arg As Object)
        MyBase.ProcessCommand(cmd, arg)
        If TypeOf cmd Is SplashScreenCommand AndAlso CType(cmd, SplashScreenCommand) = SplashScreenCommand.SetState Then
            LabelState.Text = CStr(arg)
        End If
    End Sub

End Class
