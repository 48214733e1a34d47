' Filters Outlook item entry IDs against the current user's automatic import profiles and hands
' the matching ones in batches to the Elledex application. Profiles are loaded first; the
' inherited timer then runs DoWork on each queued ID, and OnCompleted forwards the matches as one
' comma-joined string.
Imports System.Runtime.CompilerServices
Imports System.Threading.Tasks
Friend NotInheritable Class Importer
    Inherits QueueWorker(Of String)
    ''' <summary>
    ''' Single shared instance; the private constructor prevents others, so GeInstance returns this
    ''' one.
    ''' </summary>
    Private Shared ReadOnly _importer As New Importer

    Private ReadOnly _profiles As New List(Of ElledexImportSettings.Profile)

    Private Sub New()

    End Sub

    Public ReadOnly Property Profiles As ICollection(Of ElledexImportSettings.Profile)
        Get
            Return _profiles
        End Get
    End Property

    Public Shared Function GeInstance() As Importer
        Return _importer
    End Function

    Public Sub LoadProfiles()
        Try
            ' A reload replaces the list, and a missing working path or file leaves it empty.
            Profiles.Clear()
            If Common.LocalWorkingPath.IsNotEmpty() Then
                Dim file As String = System.IO.Path.Combine(Common.LocalWorkingPath, "ElledexImport.xml")
                If System.IO.File.Exists(file) Then
                    Dim impSet As ElledexImportSettings = ElledexImportSettings.Load(file)
                    If impSet.IsNotNull Then
                        _profiles.AddRange(impSet.GetRunAutomaticProfiles(Common.Benutzer))
                    End If
                End If
            End If
        Catch ex As Exception
            ex.Show()
        End Try
    End Sub

    Public Sub AddItem(item As String)
        ' This does not override the base AddItem, so the base AddItemUnique enqueues through the
        ' base version without calling back here.
        AddItemUnique(item)
    End Sub

    Public Overrides Sub AddItemUnique(item As String)
        Try
            ' Nothing is queued while no profiles are loaded. Example: "a,,b" yields the IDs a and
            ' b, each skipped if it is already queued.
            If Not Profiles.Any Or item.IsEmptyOrWhiteSpace Then Return
            item.Split(",".ToCharArray, StringSplitOptions.RemoveEmptyEntries).ForEach(Sub(x) MyBase.AddItemUnique(x))

        Catch ex As Exception
            ex.Save()

        End Try
    End Sub


    Protected Friend Overrides Function DoWork(item As String) As String
        Dim objMail As Object = Nothing
        Try
            objMail = Common.OutlookInstance.Session.GetItemFromID(item)
            Dim strBetreff = TryCast(objMail.Subject, String).IfEmptyOrWhiteSpace("")

            ' Status mails are never imported; returning Nothing drops the ID from the batch.
            If strBetreff.CheckIfStartsWithStatusMailPräfix Then
                Return Nothing

            ElseIf Profiles.Any(Function(x) strBetreff.Contains(x.SubjectFormMail, StringComparison.CurrentCultureIgnoreCase)) Then
                Return item
            End If

        Catch ex As Exception
            ex.Save()

        Finally
            objMail.ReleaseComObject
        End Try
        Return Nothing
    End Function

    Protected Friend Overrides Sub OnCompleted(completedItems As IEnumerable(Of String))
        Try
            ' DoWork returns Nothing for IDs that did not match, and those are removed here.
            Dim completed As IEnumerable(Of String) = completedItems.IgnoreNulls()
            If Not completed.Any Then Return
            MyBase.OnCompleted(completed)
            If Not AppConnector.IsElledexApplicationProcessRunning() Then
                Task.Run(DirectCast(Sub() AppConnector.Start(), Action)).IgnoreExceptions
                ' Gives the starting application five seconds before the import request, and
                ' blocks the timer thread meanwhile.
                Threading.Thread.Sleep(5000)
            End If
            Task.Run(Sub() AppConnector.GetElledexApplication().Outlook.StartAutoImportAsync(completed.ToCSV)).IgnoreExceptions

        Catch ex As Exception
            ex.Save()

        End Try
    End Sub

End Class
