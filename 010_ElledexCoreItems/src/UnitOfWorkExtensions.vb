Imports DevExpress.Xpo

Public Module UnitOfWorkExtensions
    ''' <summary>
    ''' A unit of work on the data layer the program set up (XpoDefault.DataLayer, the index database).
    ''' </summary>
    Public Function CreateUnitOfWork() As UnitOfWork
        Return New UnitOfWork(XpoDefault.DataLayer)
    End Function
End Module
