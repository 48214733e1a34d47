''' <summary>
''' The resource-planning module (008's licence check at start): which users have it, as for the
''' time and event-management modules.
''' </summary>
Partial Public Class MasterData

    Public Function GetModuleResourcesUsers() As IEnumerable(Of User)
        Return Users.Where(Function(x) x.ModuleResources).GetActiveUsers
    End Function

    Partial Public Class User
        Public Property ModuleResources As Boolean
    End Class

End Class
