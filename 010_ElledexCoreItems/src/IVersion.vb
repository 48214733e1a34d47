' Contract for one stored version: its ActivityEntry type, creation time, user, text, subject and
' file path, with German display names, a date format and a VersionID hidden from property grids.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations

Public Interface IVersion
    <DisplayName("Typ")>
    Property Type As ActivityEntry.ActivityEntryType

    <DisplayName("Erstellt")>
    <DisplayFormat(DataFormatString:="dd.MM.yyyy HH:mm")>
    Property CreationTime As Date

    Property User As String

    Property Text As String

    <DisplayName("Betreff")>
    Property Subject As String

    <Browsable(False)>
    Property VersionID As String

    <DisplayName("Pfad")>
    Property FilePath As String
End Interface
