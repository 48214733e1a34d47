Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Text
Imports System.Xml.Serialization

' Shared by 006, 009, 011, 012 and 017 as Elledex.Core.SerializationExtension; it lives in 006, the lowest project they all reference.
Namespace Global.Elledex.Core
<HideModuleName>
Public Module SerializationExtension

    <System.Runtime.CompilerServices.Extension()>
    Public Sub SaveToFile(Of SerializableObject)(obj As SerializableObject, filename As String)

        Dim serializer As XmlSerializer

        ' Create an XmlSerializer for the ApplicationSettings type.
        serializer = New XmlSerializer(GetType(SerializableObject))

        ' Save the application settings to the file.
        Using TextWriter As New StreamWriter(filename)
            serializer.Serialize(TextWriter, obj)
            TextWriter.Close()
        End Using
    End Sub

    <System.Runtime.CompilerServices.Extension()>
    Public Function SaveToString(Of SerializableObject)(obj As SerializableObject) As String
        Dim serializer As XmlSerializer
        serializer = New XmlSerializer(GetType(SerializableObject))

        ' Save the application settings to the file.
        Using StringWriter As New StringWriter
            serializer.Serialize(StringWriter, obj)
            Dim res As String = StringWriter.ToString
            StringWriter.Close()
            Return res
        End Using
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function SaveToBytes(Of SerializableObject)(obj As SerializableObject) As Byte()

        Using ms As New MemoryStream()

            Dim serializer As XmlSerializer
            serializer = New XmlSerializer(GetType(SerializableObject))

            ' Save the application settings to the file.
            Using TextWriter As New StreamWriter(ms)
                serializer.Serialize(TextWriter, obj)
                TextWriter.Close()
            End Using

            Return ms.ToArray()

        End Using
    End Function

    ''' <summary>
    ''' Speichern eines Objektes in Application.UserAppDataPath + "\" + filename
    ''' ein Controle wird nicht vorgenommen!
    ''' </summary>
    ''' <param name="fileName">Name der Datei ohne Pfad</param>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub SaveToFileBinary(Of SerializableObject)(obj As SerializableObject, fileName As String)
        Using ms As New MemoryStream()
            Dim bf As New BinaryFormatter(Nothing, New System.Runtime.Serialization.StreamingContext(Runtime.Serialization.StreamingContextStates.File))
            bf.Serialize(ms, obj)
            System.IO.File.WriteAllBytes(fileName, ms.ToArray)
        End Using
    End Sub

    ''' <summary>
    ''' Laden eines serialisierten Objektes aus der Datei fileName
    ''' </summary>
    ''' <param name="fileName">Name der Datei</param>
    ''' <param name="obj">Objekt, das zu serialisiern ist</param>
    ''' <returns>nach fehlern muss obj.isnull geprüft werden</returns>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()>
    Public Function LoadFromFile(Of SerializableObject)(ByRef obj As SerializableObject, fileName As String) As SerializableObject

        Return LoadFromFile(obj, fileName, Encoding.UTF8)

    End Function

    ''' <summary> Laden eines serialisierten Objektes aus der Datei fileName (Nothing, wenn die Datei fehlt) </summary>
    Public Function LoadFromFile(Of SerializableObject)(fileName As String) As SerializableObject
        Dim obj As SerializableObject = Nothing
        Return LoadFromFile(obj, fileName)
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function LoadFromFile(Of SerializableObject)(ByRef obj As SerializableObject, fileName As String, encoding As System.Text.Encoding) As SerializableObject

        If File.Exists(fileName) Then

            Using TextReader As New StreamReader(fileName, encoding)

                Dim serializer As XmlSerializer
                ' Create an XmlSerializer for the ApplicationSettings type.
                serializer = New XmlSerializer(GetType(SerializableObject))
                obj = CType(serializer.Deserialize(TextReader), SerializableObject)

            End Using
        End If

        Return obj
    End Function

    ''' <summary>
    ''' Holt ein Objekt aus seiner Serilisierung wieder zurück
    ''' </summary>
    ''' <typeparam name="SerializableObject"></typeparam>
    ''' <param name="obj"></param>
    ''' <param name="serializedObject"></param>
    ''' <returns></returns>
    <System.Runtime.CompilerServices.Extension()>
    Public Function LoadFromString(Of SerializableObject)(ByRef obj As SerializableObject, serializedObject As String) As SerializableObject
        Using textReader As New StringReader(serializedObject)
            Dim serializer As XmlSerializer = New XmlSerializer(GetType(SerializableObject))
            obj = CType(serializer.Deserialize(textReader), SerializableObject)
            Return obj
        End Using
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function LoadFromBytes(Of SerializableObject)(ByRef obj As SerializableObject, serializedObject As Byte()) As SerializableObject
        Using TextReader As New StreamReader(New MemoryStream(serializedObject))
            Dim serializer As XmlSerializer
            serializer = New XmlSerializer(GetType(SerializableObject))
            obj = CType(serializer.Deserialize(TextReader), SerializableObject)
            Return obj
        End Using
    End Function

    ''' <summary>
    ''' Laden eines mit SaveFileBinary serialisiertes Objektes aus der Datei fileName
    ''' </summary>
    ''' <param name="fileName">Name der Datei</param>
    ''' <returns>nach fehlern muss obj.isnull geprüft werden</returns>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()>
    Public Async Function LoadFromFileBinaryAsync(Of SerializableObject)(obj As SerializableObject, fileName As String) As Task(Of SerializableObject)
        Using ms As New MemoryStream()
            Dim bf As New BinaryFormatter(Nothing, New System.Runtime.Serialization.StreamingContext(Runtime.Serialization.StreamingContextStates.File))
            Dim bytes As Byte() = Await System.IO.FileAsync.ReadAllBytes(fileName)
            Await ms.WriteAsync(bytes, 0, bytes.Length)
            ms.Position = 0
            obj = CType(bf.Deserialize(ms), SerializableObject)
            Return obj
        End Using

    End Function

End Module
End Namespace
