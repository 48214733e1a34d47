Imports System.Data

''' <summary>
''' The user-defined Outlook fields of an item or of the configuration: one row per field with its
''' name ("UP..."), caption, Outlook type and format, multiline flag, list values and value.
''' </summary>
<Serializable>
Partial Public Class dsUserProperties
    Inherits DataSet

    Public Sub New()
        DataSetName = "dsUserProperties"
        ' The table is added under the name set in its own constructor, "UserProperty", which is
        ' the key the UserProperty property looks it up by.
        Tables.Add(New UserPropertyDataTable)
    End Sub

    Public ReadOnly Property UserProperty As UserPropertyDataTable
        Get
            ' The lookup goes by the table name and then cast, so both depend on the constructor
            ' having added a UserPropertyDataTable under the name "UserProperty".
            Return DirectCast(Tables("UserProperty"), UserPropertyDataTable)
        End Get
    End Property

    <Serializable>
    Public Class UserPropertyDataTable
        Inherits TypedTableBase(Of UserPropertyRow)

        Public Sub New()
            TableName = "UserProperty"
            ' Columns are added by name only, and the row properties below read and write them by
            ' these same names, so renaming a column here means renaming it in the matching
            ' property too.
            Columns.Add("Name", GetType(String))
            Columns.Add("Caption", GetType(String))
            Columns.Add("Type", GetType(Integer))
            Columns.Add("Format", GetType(Integer))
            Columns.Add("Multiline", GetType(Boolean))
            Columns.Add("CBOValues", GetType(String))
            ' Value is typed Object, so a row can hold a value of any type; ValueString is a
            ' separate String column.
            Columns.Add("Value", GetType(Object))
            Columns.Add("PropertyName", GetType(String))
            Columns.Add("ValueString", GetType(String))
        End Sub

        ''' <summary>True when a property of the table holds a value.</summary>
        Public Function HasValues() As Boolean
            ' The Value getter maps DBNull to Nothing, so a row with an unset Value counts as
            ' empty. One set row is enough for True, and an empty table gives False.
            Return Me.Any(Function(row) row.Value IsNot Nothing)
        End Function

        ''' <summary>
        ''' Overriding this makes copies and clones of the table come back as UserPropertyDataTable
        ''' instead of a plain DataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New UserPropertyDataTable
        End Function

        ''' <summary>
        ''' NewRow builds rows through this method, so every row of the table is a UserPropertyRow
        ''' and the typed enumeration in HasValues can use its properties.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New UserPropertyRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(UserPropertyRow)
        End Function
    End Class

    Partial Public Class UserPropertyRow
        Inherits DataRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property Name As String
            Get
                ' Each string getter checks for DBNull first, because CStr on DBNull would throw;
                ' an unset column reads as Nothing.
                Return If(IsNull("Name"), Nothing, CStr(Me("Name")))
            End Get
            Set(value As String)
                Me("Name") = value
            End Set
        End Property
        Public Property Caption As String
            Get
                Return If(IsNull("Caption"), Nothing, CStr(Me("Caption")))
            End Get
            Set(value As String)
                Me("Caption") = value
            End Set
        End Property
        Public Function IsTypeNull() As Boolean
            Return IsNull("Type")
        End Function
        Public Property Type As Integer
            Get
                ' An unset Type reads as 0, the same as a stored 0, so IsTypeNull is the only way
                ' to tell the two apart; Format works the same way with IsFormatNull.
                Return If(IsNull("Type"), 0, CInt(Me("Type")))
            End Get
            Set(value As Integer)
                Me("Type") = value
            End Set
        End Property
        Public Property Format As Integer
            Get
                Return If(IsNull("Format"), 0, CInt(Me("Format")))
            End Get
            Set(value As Integer)
                Me("Format") = value
            End Set
        End Property
        Public Property Multiline As Boolean
            Get
                ' An unset flag reads as False, so only a stored True gives True.
                Return Not IsNull("Multiline") AndAlso CBool(Me("Multiline"))
            End Get
            Set(value As Boolean)
                Me("Multiline") = value
            End Set
        End Property
        Public Property CBOValues As String
            Get
                Return If(IsNull("CBOValues"), Nothing, CStr(Me("CBOValues")))
            End Get
            Set(value As String)
                Me("CBOValues") = value
            End Set
        End Property
        Public Property Value As Object
            Get
                Return If(IsNull("Value"), Nothing, Me("Value"))
            End Get
            Set(value As Object)
                ' Nothing is stored as DBNull, so after Value = Nothing both IsValueNull and the
                ' getter see the value as unset.
                Me("Value") = If(value, DBNull.Value)
            End Set
        End Property
        Public Property PropertyName As String
            Get
                Return If(IsNull("PropertyName"), Nothing, CStr(Me("PropertyName")))
            End Get
            Set(value As String)
                Me("PropertyName") = value
            End Set
        End Property
        Public Property ValueString As String
            Get
                Return If(IsNull("ValueString"), Nothing, CStr(Me("ValueString")))
            End Get
            Set(value As String)
                Me("ValueString") = value
            End Set
        End Property
        Public Function IsFormatNull() As Boolean
            Return IsNull("Format")
        End Function
        Public Function IsValueNull() As Boolean
            Return IsNull("Value")
        End Function
        Public Sub SetValueNull()
            ' This has the same effect as setting Value to Nothing.
            Me("Value") = DBNull.Value
        End Sub
    End Class
End Class
