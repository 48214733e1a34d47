''' <summary>
''' Returns the non-history entries that equal the given entry under the = operator of
''' ActivityEntry.
''' </summary>
Public Module ActivityEntriesExtensions
    <Runtime.CompilerServices.Extension()>
    Public Function WhereNotHistoryAndEquals(items As IEnumerable(Of ActivityEntry), equalsThis As ActivityEntry) As IEnumerable(Of ActivityEntry)
        Return items.Where(Function(e) e.Type <> ActivityEntry.ActivityEntryType.History AndAlso e = equalsThis)
    End Function
End Module
