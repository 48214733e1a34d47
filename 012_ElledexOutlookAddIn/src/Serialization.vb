' Generic helpers that turn an object of the type argument into XML held in a file, a string or a
' byte array, and read it back with XmlSerializer. One extra writer stores the object to a file in
' binary form with BinaryFormatter instead; the loaders here read only XML.
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.Serialization
Imports System.IO
Imports System.Xml.Serialization

Friend NotInheritable Class Serialization(Of SerializableObject)
    Public Shared Sub SaveToFile(ByVal filename As String, ByVal obj As SerializableObject)
        Dim xmlSerializer As New XmlSerializer(GetType(SerializableObject))
        ' A StreamWriter opened on a path overwrites any existing file and writes UTF-8.
        Using writer As New StreamWriter(filename)
            xmlSerializer.Serialize(writer, obj)
            writer.Close()
        End Using
    End Sub

    Public Shared Function SaveToString(ByVal obj As SerializableObject) As String
        Dim xmlSerializer As New XmlSerializer(GetType(SerializableObject))
        Using writer As New StringWriter()
            xmlSerializer.Serialize(writer, obj)
            Dim result As String = writer.ToString()
            writer.Close()
            Return result
        End Using
    End Function

    Public Shared Function SaveToBytes(ByVal obj As SerializableObject) As Byte()
        Using ms As New MemoryStream()
            Dim xmlSerializer As New XmlSerializer(GetType(SerializableObject))
            ' Closing the writer also closes the MemoryStream, but ToArray still returns its
            ' contents afterwards, so the bytes are taken only once the writer has flushed
            ' everything.
            Using writer As New StreamWriter(ms)
                xmlSerializer.Serialize(writer, obj)
                writer.Close()
            End Using
            Return ms.ToArray()
        End Using
    End Function

    Public Shared Sub SaveToFileBinary(ByVal filename As String, ByVal obj As SerializableObject)
        Using ms As New MemoryStream()
            ' The File streaming context tells serialization callbacks that the data is going to a
            ' file.
            Dim f As New BinaryFormatter(Nothing, New StreamingContext(StreamingContextStates.File))
            f.Serialize(ms, obj)
            ' The whole object is serialized in memory first, and then a single write replaces the
            ' file.
            File.WriteAllBytes(filename, ms.ToArray())
        End Using
    End Sub

    Public Shared Function LoadFromFile(ByVal filename As String) As SerializableObject
        Dim result As SerializableObject = Nothing
        ' A missing file gives Nothing, the default of the type argument, instead of an error;
        ' malformed XML still throws.
        If File.Exists(filename) Then
            Using reader As New StreamReader(filename)
                Dim xmlSerializer As New XmlSerializer(GetType(SerializableObject))
                result = DirectCast(xmlSerializer.Deserialize(reader), SerializableObject)
                reader.Close()
            End Using
        End If

        Return result
    End Function

    Public Shared Function LoadFromString(ByVal serializedObject As String) As SerializableObject
        Dim result As SerializableObject
        Using stringReader As New StringReader(serializedObject)
            Dim xmlSerializer As New XmlSerializer(GetType(SerializableObject))
            ' Unlike LoadFromFile there is no guard here, so invalid XML throws
            ' InvalidOperationException from XmlSerializer.
            result = DirectCast(xmlSerializer.Deserialize(stringReader), SerializableObject)
            stringReader.Close()
        End Using

        Return result
    End Function

    Public Shared Function LoadFromBytes(ByVal serializedObject As Byte()) As SerializableObject
        Dim result As SerializableObject
        ' The reader detects the encoding from a byte-order mark and otherwise assumes UTF-8,
        ' which matches what SaveToBytes writes.
        Using reader As New StreamReader(New MemoryStream(serializedObject))
            Dim xmlSerializer As New XmlSerializer(GetType(SerializableObject))
            result = DirectCast(xmlSerializer.Deserialize(reader), SerializableObject)
            reader.Close()
        End Using

        Return result
    End Function
End Class
