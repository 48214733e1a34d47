''' <summary> Eine Eigenschaft (Name und Wert), die ein TransDataTask an die andere Anwendung weitergibt </summary>
<Serializable()>
Public Class ItemProperty
    Property Name As String
    Property Value As Object
End Class

''' <summary> Eigenschaften eines TransDataTask (UserProprties, ItemProprties) </summary>
<Serializable()>
Public Class ItemProperties
    Inherits List(Of ItemProperty)

    Public Overloads Sub Add(name As String, value As Object)
        Add(New ItemProperty With {.Name = name, .Value = value})
    End Sub

    ''' <summary> Die Eigenschaft mit diesem Namen, Nothing wenn es keine gibt </summary>
    Default Public Overloads ReadOnly Property Item(name As String) As ItemProperty
        Get
            Return Find(Function(p) p.Name = name)
        End Get
    End Property
End Class
