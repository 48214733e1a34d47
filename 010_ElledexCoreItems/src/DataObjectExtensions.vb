Imports System.Runtime.CompilerServices
Imports Thinktecture.DataObjectModel

Public Module DataObjectExtensions
    ''' <summary>
    ''' Copies the values of the source's properties whose names begin with the prefix ("Index",
    ''' "Seminar", "AdrField", "Termin") into the item's, and returns the item.
    ''' </summary>
    <Extension>
    Public Function Apply(Of T As DataObject)(item As T, prefix As String, source As T) As T
        If item Is Nothing OrElse source Is Nothing Then Return item
        For Each prop In item.GetType.GetProperties.Where(Function(p) p.Name.StartsWith(prefix) AndAlso p.CanRead AndAlso p.CanWrite AndAlso p.GetIndexParameters.Length = 0)
            prop.SetValue(item, prop.GetValue(source))
        Next
        Return item
    End Function
End Module
