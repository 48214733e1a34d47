' Holds one user's settings as a serializable object. Its enums select how appointments, previews
' and search behave. Load and Save move the settings to and from a file through the generic
' Serialization helper. When no file exists, Load returns a new instance, so a first run gets the
' initializer defaults.
Imports System.IO
Imports DevExpress.Utils
Imports PGK.Extensions
Namespace Configuration
    <System.Serializable()>
    Public Class UserConfig
        ''' <summary>
        ''' This property is Shared, so every instance and the whole process use one list. It is not
        ''' stored separately in each loaded configuration object.
        ''' </summary>
        Shared Property OLFolderNotDisplay As New List(Of String)
        Public Property NoLogo As Boolean
        Public Property ShowAlwaysContextMenuButtons As Boolean
        Public Property StandardEmailAccount As String
        Public Property UserName As String
        Public Property WVAsTask As Boolean
        Public Property WVAuto As Boolean
        Public Property WVAllDay As Boolean
        Public Property WVBuchung As Integer
        Public Property WVNotizen As Boolean
        Public Property WVShowStart As Boolean

        Public Enum AppointmentSettings
            GlobalSettings
            PrivateCalender
            DefautlFolder
            AskForFolder

        End Enum

        ''' <summary>
        ''' This initializer value, GlobalSettings, is what a user gets when Load finds no file.
        ''' </summary>
        Public Property AppointmentSetting As AppointmentSettings = AppointmentSettings.GlobalSettings

        Public Property DisableSearchMarker As Boolean
        Public Enum PreviewSettings
            None
            PreviewHandler
            Alternativ
        End Enum
        ''' <summary>
        ''' Word and PDF previews start at Alternativ. PreviewExcel has no initializer, so it starts
        ''' at None, the enum's zero value.
        ''' </summary>
        Public Property PreviewWord As PreviewSettings = PreviewSettings.Alternativ
        Public Property PreviewExcel As PreviewSettings
        Public Property PreviewPDF As PreviewSettings = PreviewSettings.Alternativ

        Public Property DisableOutlookRefresh As Boolean
        Public Property DisableCheckDeletedOutlookItems As Boolean

        Public Property SQLServerName As String
        Public Property SQLServerConnectionString As String
        ''' <summary>
        ''' This defaults to True. SearchSettingsIndex below has no initializer, so it starts at
        ''' GlobalSettings, the enum's first member.
        ''' </summary>
        Public Property SQLServerIsGlobalSettings As Boolean = True

        Public Enum SearchSettings
            GlobalSettings
            LocalIndex
            RemoteIndex
        End Enum
        Public Property SearchSettingsIndex As SearchSettings

        Public Property AutoStartElledexApp As Boolean = True
        Public Property AlternativeMailLetterTitle As Boolean

        ''' <summary>
        ''' Writes this instance to the given path through the shared Serialization helper, which
        ''' Load also uses.
        ''' </summary>
        Public Sub Save(path As String)
            Serialization(Of UserConfig).SaveToFile(path, Me)
        End Sub

        ''' <summary>
        ''' The path is checked first, so a missing file gives a default instance instead of a read
        ''' attempt.
        ''' </summary>
        Public Shared Function Load(path As String) As UserConfig
            If File.Exists(path) Then
                Return Serialization(Of UserConfig).LoadFromFile(path)
            Else
                Return New UserConfig
            End If

        End Function

    End Class

End Namespace
