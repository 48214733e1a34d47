' Used by SerializationExtension.LoadFromFileBinaryAsync: reads a file without blocking the caller.
Namespace Global.System.IO
    Public Module FileAsync
        Public Async Function ReadAllBytes(path As String) As Task(Of Byte())
            Using fs As New FileStream(path, FileMode.Open, FileAccess.Read, FileShare.Read, 4096, True), ms As New MemoryStream()
                Await fs.CopyToAsync(ms)
                Return ms.ToArray()
            End Using
        End Function
    End Module
End Namespace
