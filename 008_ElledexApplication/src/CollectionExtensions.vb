Imports System.Runtime.CompilerServices

Public Module CollectionExtensions

    ''' <summary>
    ''' Adds the items one by one, as ICollection has no AddRange: start-up and a second instance
    ''' put their command line into ElledexApp.CommandLineArgs with it.
    ''' </summary>
    <Extension>
    Public Sub AddRange(Of T)(collection As ICollection(Of T), items As IEnumerable(Of T))
        For Each item In items
            collection.Add(item)
        Next
    End Sub

End Module
