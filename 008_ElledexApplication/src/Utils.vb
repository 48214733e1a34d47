Imports Elledex.Core

''' <summary>
''' Actions that MainForm's buttons and the start-up (CheckModule) hand on: the tutorials page and the
''' seminar duration text for documents.
''' </summary>
Public NotInheritable Class Utils

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Opens the tutorials page in the default browser, as the add-in's Tutorials button does.
    ''' </summary>
    Public Shared Sub StartTutorials()
        Try
            Process.Start("http://tutorials.vendor.example")
        Catch ex As Exception
            Common.ShowError(ex, True, "")
        End Try
    End Sub

    ''' <summary>
    ''' The seminar duration as documents print it, for example 1 day 2 hours 30 minutes gives
    ''' "1 Tag 2 Stunden 30 Minuten"; a zero duration gives an empty text. CheckModule hands it to
    ''' Documents.GetSeminarDauerString when the seminar module is licensed for the user.
    ''' </summary>
    Public Shared Function GetSeminarDauerString(dauer As TimeSpan) As String
        Dim parts As New List(Of String)
        If dauer.Days > 0 Then parts.Add(If(dauer.Days = 1, "1 Tag", dauer.Days & " Tage"))
        If dauer.Hours > 0 Then parts.Add(If(dauer.Hours = 1, "1 Stunde", dauer.Hours & " Stunden"))
        If dauer.Minutes > 0 Then parts.Add(If(dauer.Minutes = 1, "1 Minute", dauer.Minutes & " Minuten"))
        Return String.Join(" ", parts)
    End Function

End Class
