Imports System.IO
Imports System.Xml.Serialization

Namespace CloneDeep
    ''' <summary>
    ''' Deep copies of serializable objects such as MasterData: the object is written to XML and read
    ''' back, so the copy shares no list or item with the original.
    ''' </summary>
    Public NotInheritable Class CloneDeepFactory
        Public Shared Function CloneDeep(Of T)(obj As T) As T
            If obj Is Nothing Then Return Nothing
            Dim serializer As New XmlSerializer(GetType(T))
            Using stream As New MemoryStream()
                serializer.Serialize(stream, obj)
                stream.Position = 0
                Return DirectCast(serializer.Deserialize(stream), T)
            End Using
        End Function
    End Class
End Namespace
