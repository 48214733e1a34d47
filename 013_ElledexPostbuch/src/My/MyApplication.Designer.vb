Option Explicit On

Imports DevExpress.XtraEditors
Imports PGK.Extensions

Namespace My

    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = True
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = My.Forms.MainForm
        End Sub

        Private _appDataPath As String
        ''' <summary>
        ''' Pfad der unabhängig vom Betriebssystem ist.
        ''' </summary>
        Public ReadOnly Property AppDataPath As String
            Get
                If _appDataPath.IsEmpty Then
                    Try
                        _appDataPath = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), My.Application.Info.CompanyName, My.Application.Info.ProductName)
                    Catch ex As Exception
                        CommonExtensions.ShowMsgBox("{1}{0}{0}Das Programm wird jetzt geschlossen!".FormatWith(vbNewLine, ex.Message), MessageBoxButtons.OK, MessageBoxIcon.Error)
                        System.Windows.Forms.Application.Exit()
                        Environment.Exit(0)
                    End Try
                End If

                Return _appDataPath
            End Get
        End Property

        ''' <summary>
        ''' Indexiert die Suche
        ''' </summary>
        Public ReadOnly Property Indexer As Indexer
            Get
                Return Indexer.GetInstance()
            End Get
        End Property

        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            Dim start_minimized As Boolean
            Try
                If Not (e.CommandLine.Count = 0) AndAlso (e.CommandLine?.ConcatWith("", "").ToLower.Contains("indexsilent")) Then
                    IndexAutomatically()
                    e.Cancel = True
                    Exit Sub
                End If

                Try
                    If e.CommandLine?.ConcatWith("", "").ToLower.Contains("minimized") Then
                        start_minimized = True
                    End If
                Catch ex As Exception

                End Try

                'Visual Styles
                InitVisualStyles()
                'Visual Styles

                'Programm-Start
                Dim ini As New Initialization

                If Not ini.Start(start_minimized) Then
                    Throw New Exception
                End If
                'Programm-Start

            Catch ex As Exception
                XtraMessageBox.Show("Es ist ein kritischer Fehler aufgetreten. Das Elledex Postbuch wird nun beendet!",
                                                "Elledex Postbuch", MessageBoxButtons.OK)

                Threading.Thread.CurrentThread.Abort()

            End Try

        End Sub


    End Class

End Namespace
