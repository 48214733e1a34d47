' Listens on the default microphone for a fixed set of spoken command phrases and turns each
' recognized phrase into an action: starting the application executable with a command-line
' switch, or sending keystrokes to the foreground window. InitalizeSpeechController builds the
' single shared recognition engine, loads the phrases through ResetDefaultGrammars and AddGrammar,
' starts continuous recognition and attaches recognizer_SpeechRecognized. Unload tears the engine
' down again. All of these share the module-level engine, initialized flag and executable path,
' and each Sub catches its errors and passes them to ex.Save instead of rethrowing.
Imports System.Speech.Recognition
Imports System.Threading
Imports Elledex.Enums
Imports System.IO
Namespace Elledex.Core
Public Module SpeechController

    Private _recognizer As SpeechRecognitionEngine
    Private _isInitalized As Boolean
    Private ElledexExeFilePath As String

    ''' <summary>
    ''' True only when an engine exists and the flag is set; a failed initialization clears the
    ''' flag, so this then reports False.
    ''' </summary>
    Public ReadOnly Property IsInitalizedSpellChecker As Boolean
        Get
            Return _recognizer.IsNotNull AndAlso _isInitalized
        End Get
    End Property

    Public Sub InitalizeSpeechController()
        Try
            ' Speech control runs only when both configuration flags are set; otherwise the method
            ' returns before touching the engine, and ElledexExeFilePath is not assigned.
            If Common.OIConfig.IsLizenzFSIntern AndAlso Common.OIConfigUser.EnableSpechController Then
                ElledexExeFilePath = Path.Combine(My.Application.Info.DirectoryPath, "Elledex.Application.exe")
            Else
                Exit Sub
            End If
            ' A repeated call replaces the engine: the old one is unloaded and disposed first, so
            ' its handler and grammars are not left behind.
            If _recognizer.IsNotNull Then
                Unload()
            End If
            _recognizer = New SpeechRecognitionEngine()
            _recognizer.SetInputToDefaultAudioDevice()
            ' Each timeout is 2 seconds (hours, minutes, seconds constructor), so babble or
            ' silence longer than that ends the current recognition attempt.
            _recognizer.BabbleTimeout = New TimeSpan(0, 0, 2)
            _recognizer.EndSilenceTimeout = New TimeSpan(0, 0, 2)
            _recognizer.EndSilenceTimeoutAmbiguous = New TimeSpan(0, 0, 2)
            _recognizer.InitialSilenceTimeout = New TimeSpan(0, 0, 2)
            _recognizer.MaxAlternates = 0
            _recognizer.UnloadAllGrammars()
            ' The engine is non-null at this point, so ResetDefaultGrammars takes its loading
            ' branch instead of calling back into this method.
            ResetDefaultGrammars()
            ' Multiple mode keeps recognizing after each result, so commands can be spoken again
            ' and again without restarting.
            _recognizer.RecognizeAsync(RecognizeMode.Multiple)
            AddHandler _recognizer.SpeechRecognized, AddressOf recognizer_SpeechRecognized
            _isInitalized = True
            Common.SpeechControllerEnabled = True
        Catch ex As Exception
            ex.Save("")
            _isInitalized = False
        End Try
    End Sub

    Public Sub Unload()
        Try
            _recognizer.UnloadAllGrammars()
            RemoveHandler _recognizer.SpeechRecognized, AddressOf recognizer_SpeechRecognized
            _recognizer.Dispose()
            _recognizer = Nothing
            _isInitalized = False
        Catch ex As Exception
            ex.Save("")
        End Try
    End Sub

    ''' <summary>
    ''' With no engine, initialization is attempted instead, and that loads the phrases itself when
    ''' the configuration allows it.
    ''' </summary>
    Public Sub ResetDefaultGrammars()
        Try
            If _recognizer.IsNull Then
                InitalizeSpeechController()
            Else
                ' Each phrase becomes its own grammar, and the recognized text is compared with
                ' the Case labels in recognizer_SpeechRecognized, so a phrase added here needs an
                ' identical Case there to have any effect.
                _recognizer.UnloadAllGrammars()
                AddGrammar("OI Stammdaten öffnen")
                AddGrammar("OI Globale Konfiguration öffnen")
                AddGrammar("OI Fernwartung starten")
                AddGrammar("OI Neuer Kontakt")
                AddGrammar("OI Neuer Vorgang")
                AddGrammar("OI Email erstellen")
                AddGrammar("OI Neue Email")
                AddGrammar("OI Erstellen")
                AddGrammar("OI Ablegen")
                AddGrammar("OI Anruf starten")

                AddGrammar("OI Abbruch")
                AddGrammar("OI Abbrechen")
                AddGrammar("OI Speichern")
                AddGrammar("OI Speichern und Schließen")
                AddGrammar("OI Anruf starten")
                AddGrammar("OI Enter")
                AddGrammar("OI Bestätige")
                AddGrammar("OI Email senden")
            End If
        Catch ex As Exception
            ex.Save("")
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing when no engine exists; the phrase is matched as a fixed word sequence.
    ''' </summary>
    Public Sub AddGrammar(ByVal val As String)
        Try
            If _recognizer.IsNotNull Then
                _recognizer.LoadGrammar(New Grammar(New GrammarBuilder(val)))
            End If
        Catch ex As Exception
            ex.Save("")
        End Try
    End Sub

    Private Sub recognizer_SpeechRecognized(ByVal sender As Object, ByVal e As SpeechRecognizedEventArgs)
        Try
            ' Commands act only while a form of this application is active and the global enable
            ' flag is set.
            If Form.ActiveForm IsNot Nothing AndAlso Common.SpeechControllerEnabled Then
                Select Case e.Result.Text
                    Case "OI Stammdaten öffnen"
                        ' Launch commands start the executable path stored at initialization, with
                        ' a switch selecting the function.
                        Diagnostics.Process.Start(ElledexExeFilePath, "/smdb")
                    Case "OI Globale Konfiguration öffnen"
                        ' The configuration executable is looked up in the same directory as
                        ' Elledex.Application.exe.
                        Diagnostics.Process.Start(Path.Combine(New FileInfo(ElledexExeFilePath).Directory.FullName, "Outlook AlroNex.exe"))
                    Case "OI Fernwartung starten"
                        Diagnostics.Process.Start(ElledexExeFilePath, "/spcv")
                    Case "OI Neuer Kontakt"
                        Diagnostics.Process.Start(ElledexExeFilePath, " /scf")
                    Case "OI Neuer Vorgang"
                        Diagnostics.Process.Start(ElledexExeFilePath, " /safs")
                    Case "OI Erstellen", "OI Email erstellen", "OI Ablegen", "OI Neue Email"
                        ' A short pause precedes the keystrokes, and SendWait blocks until they
                        ' are processed; ^ stands for Ctrl, so this sends Ctrl+E.
                        Thread.Sleep(200)
                        SendKeys.SendWait("^{e}")
                    Case "OI Abbruch", "OI Abbrechen"
                        Thread.Sleep(200)
                        SendKeys.SendWait("{ESC}")
                    Case "OI Speichern"
                        Thread.Sleep(200)
                        SendKeys.SendWait("^{s}")
                    Case "OI Speichern und Schließen"
                        Thread.Sleep(200)
                        SendKeys.SendWait("^{s}")
                        ' % stands for Alt, so the window receives Ctrl+S and then Alt+F4.
                        SendKeys.SendWait("%{F4}")
                    Case "OI Anruf starten"
                        Thread.Sleep(200)
                        SendKeys.SendWait("^{t}")
                    Case "OI Enter", "OI Bestätige"
                        Thread.Sleep(200)
                        SendKeys.SendWait("{ENTER}")
                End Select
            End If
        Catch ex As Exception
            ex.Save("")
        End Try
    End Sub

End Module
End Namespace
