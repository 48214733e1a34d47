' Holds per-user add-in settings that are written to and read back from a file. Load starts from a
' default instance and replaces it with the file's contents if the file exists. It then adjusts
' the loaded values: it switches off debug logging that has been on for more than 14 days, maps an
' older XML flag onto ShowTaskCompletedDays, clears one skin name when no version was stored, and
' stamps the running application version. Save writes to Common.LocalUserConfigPath or to a path
' the caller gives.
Imports Elledex.OutlookAddIn.Configuration

Namespace Configuration
    <Serializable()>
    Public Class UserConfig

        Public Sub Save()
            ' The shared path is checked before use, so a missing path raises an error with this
            ' message instead of reaching SaveToFile.
            Common.LocalUserConfigPath.ExceptionIfNullOrEmpty("Der Dateipfad zur lokalen Konfiguration wurde nicht angegeben!", "LocalUserConfigPath")
            Me.SaveToFile(Common.LocalUserConfigPath)
        End Sub

        Public Sub Save(path As String)
            Me.SaveToFile(path)
        End Sub

        ''' <summary>
        ''' If the file does not exist, the caller gets a default instance carrying only the
        ''' constructor and initializer values plus the stamped Version.
        ''' </summary>
        Public Shared Function Load(path As String) As UserConfig
            Dim result = New UserConfig
            If IO.File.Exists(path) Then
                result = Serialization(Of UserConfig).LoadFromFile(path)

                'reset debug logging if set file older than 14 days
                Try
                    If result.DebugLogging Then
                        Dim fi As New IO.FileInfo(path)
                        ' The file's last write time measures how long debug logging has been on.
                        ' For example, a file written 20 days ago with DebugLogging true is reset
                        ' and saved again. Saving refreshes the write time, so the 14-day window
                        ' restarts from that save.
                        If (Now - fi.LastWriteTime).TotalDays > 14 Then
                            result.DebugLogging = False
                            ' This save runs before Version is stamped below, so the rewritten
                            ' file keeps the version that was read from it.
                            result.Save(path)
                        End If
                    End If
                Catch ex As Exception
                End Try

                'set show tasks completed if check in xml 
                Try
                    ' Zero counts as unset. When the raw file text contains the older
                    ' ShowTasksCompletedTwoWeeks element set to true, that flag is turned into 14
                    ' days.
                    If result.ShowTaskCompletedDays = 0 Then
                        If IO.File.ReadAllText(path).ContainsEquivalenceTo("<ShowTasksCompletedTwoWeeks>true</ShowTasksCompletedTwoWeeks>") Then
                            result.ShowTaskCompletedDays = 14
                        End If
                    End If
                Catch ex As Exception
                End Try

            End If

            ' This runs only for a config with no stored version. For such a config, the skin name
            ' "Office 2010 Blue" becomes an empty string.
            If result.Version.IsEmpty AndAlso result.SkinName = "Office 2010 Blue" Then result.SkinName = ""

            ' The version is stamped on every Load but only reaches disk with the next Save.
            result.Version = My.Application.Info.Version.ToString

            Return result
        End Function

        ''' <summary>
        ''' These values are the defaults for a config with no file behind it.
        ''' </summary>
        Public Sub New()
            WVAsTask = True
            WVAllDay = True
            WVBuchung = 0 'Default;
            WVNotizen = True
        End Sub

        Public Enum PreviewSettings
            None
            PreviewHandler
            Alternativ
        End Enum

        Public Enum SearchSettings
            GlobalSettings
            LocalIndex
            RemoteIndex
        End Enum

        Public Enum AppointmentSettings
            GlobalSettings
            PrivateCalender
            DefautlFolder
            AskForFolder
        End Enum

        Public Property NoLogo As Boolean
        Public Property StandardEmailAccount As String
        Public Property UserName As String
        Public Property WVAsTask As Boolean
        Public Property WVAllDay As Boolean
        Public Property WVBuchung As Integer
        Public Property WVNotizen As Boolean
        Public Property WVShowStart As Boolean
        Public Property AppointmentSetting As AppointmentSettings = AppointmentSettings.GlobalSettings
        Public Property AppointmentFolder As Config.OutlookConfig.OLFolderConfig
        Public Property PreviewWord As PreviewSettings = PreviewSettings.Alternativ
        Public Property PreviewExcel As PreviewSettings = PreviewSettings.Alternativ
        Public Property PreviewPDF As PreviewSettings = PreviewSettings.Alternativ
        Public Property SearchSettingsIndex As SearchSettings
        Public Property AutoStartElledexApp As Boolean = True
        Public Property AlternativeMailLetterTitle As Boolean
        Public Property FaxMonitoringFolder As String
        Public Property ShowContactsAtStart As Boolean
        Public Property IsAutoTouchDisabled As Boolean
        Public Property ShowActivitiesAtStart As Boolean
        Public Property ShowMainWindowMinimized As Boolean
        Public Property SkinName As String
        Public Property FontSize As Single = 8
        Public Property DashBoardFileName As String
        Public Property AutoExpandGroupsViewsForm As Boolean
        Public Property ValidateAppointmentFolders As Boolean
        Public Property DebugLogging As Boolean
        Public Property MapRenderMode As Integer = 0
        Public Property DisablePreSelectionContact As Boolean
        Public Property ContactSyncTimeIntervalMin As Integer = 60
        Public Property CategoryPreSelection As String
        Public Property ShowTasksCompleted As Boolean
        Public Property ShowTasksMailMerge As Boolean
        Public Property AllowPixelScrolling As Boolean
        Public Property Version As String
        Public Property SkinSvgPaletteName As String
        Public Property RibbonCommandLayout As Integer
        Public Property MapDontShowHelp As Boolean
        Public Property DisableDashboardAutoRefresh As Boolean
        Public Property DisableContactExport As Boolean
        Public Property DisableAutoRefreshAppointments As Boolean
        Public Property DisableInstantRefreshItems As Boolean
        Public Property UseAlternatePDFViewer As Boolean
        ''' <summary>
        ''' Load treats 0 as not set and may fill it in from the older two-week flag.
        ''' </summary>
        Public Property ShowTaskCompletedDays As Integer
        Public Property UseActivityHyperlink As Boolean
    End Class
End Namespace
