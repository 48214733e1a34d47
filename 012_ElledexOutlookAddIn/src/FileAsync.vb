Namespace Global.System.IO
    ''' <summary>
    ''' Reads files without blocking the caller (SerializationExtension.LoadFromFileBinaryAsync).
    ''' </summary>
    Public NotInheritable Class FileAsync
        Public Shared Async Function ReadAllBytes(path As String) As Threading.Tasks.Task(Of Byte())
            Using stream As New FileStream(path, FileMode.Open, FileAccess.Read, FileShare.Read, 4096, True)
                Dim bytes(CInt(stream.Length) - 1) As Byte
                Dim read = 0
                While read < bytes.Length
                    Dim n = Await stream.ReadAsync(bytes, read, bytes.Length - read)
                    If n = 0 Then Exit While
                    read += n
                End While
                Return bytes
            End Using
        End Function
    End Class
End Namespace
