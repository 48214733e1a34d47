Imports DevExpress.Xpo

''' <summary>
''' The version of the index database (table DBVersion): one row is written when the index is
''' created anew, holding the version of these items and the time.
''' </summary>
Public Class DBVersion
    Inherits XPObject

    Public Sub New(session As Session)
        MyBase.New(session)
    End Sub

    Private _version As String
    Public Property Version As String
        Get
            Return _version
        End Get
        Set(value As String)
            SetPropertyValue("Version", _version, value)
        End Set
    End Property

    Private _creationTime As Date
    Public Property CreationTime As Date
        Get
            Return _creationTime
        End Get
        Set(value As Date)
            SetPropertyValue("CreationTime", _creationTime, value)
        End Set
    End Property

    Public Shared Sub CreateVersion(dataLayer As IDataLayer)
        Using uow As New UnitOfWork(dataLayer)
            Dim row As New DBVersion(uow) With {
                .Version = GetType(DBVersion).Assembly.GetName().Version.ToString(),
                .CreationTime = Date.Now}
            uow.CommitChanges()
        End Using
    End Sub
End Class
