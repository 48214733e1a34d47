' The appointment's accounting data ("Terminabrechnung") that the form region ADXOlFormModuleTime edits:
' one row, whose Termin*/Spesen*/Vorgang* columns are the appointment's user properties of the same names.
Partial Public Class dsTermin
    Inherits DataSet

    ''' <summary>
    ''' Names the set "dsTermin" and gives it one TerminDataTable. The table starts with no rows; a
    ''' caller creates its one row with NewTerminRow and attaches it with AddTerminRow.
    ''' </summary>
    Public Sub New()
        DataSetName = "dsTermin"
        ' Added as the only table, so it is Tables(0) as well as Tables("Termin").
        Tables.Add(New TerminDataTable)
    End Sub

    Partial Public Class TerminDataTable
        Inherits DataTable

        ''' <summary>
        ''' Defines the columns by name. The row properties below read and write by these same
        ''' names, so a column renamed here must be renamed in its property too.
        ''' </summary>
        Public Sub New()
            TableName = "Termin"
            ' Every String column gets "" as its default. A new row therefore reads these columns
            ' as empty text, and their getters do not throw before a value is set.
            Columns.Add("VorgangBetreff", GetType(String)).DefaultValue = ""
            Columns.Add("VorgangZustaendig", GetType(String)).DefaultValue = ""
            Columns.Add("TerminType", GetType(String)).DefaultValue = ""
            ' The Boolean, Double, TimeSpan, Decimal and Int32 columns have no default, so a new
            ' row holds DBNull in them. Their getters throw StrongTypingException until a value is
            ' assigned. Only TerminIntern and TerminCreateReport have an Is…Null check of their
            ' own.
            Columns.Add("TerminIntern", GetType(Boolean))
            Columns.Add("TerminAbrechnungsStatus", GetType(String)).DefaultValue = ""
            Columns.Add("TerminTaetigkeit", GetType(String)).DefaultValue = ""
            Columns.Add("TerminText", GetType(String)).DefaultValue = ""
            Columns.Add("TerminRabatt", GetType(Double))
            ' TerminDifferenz and TerminFahrzeit hold TimeSpan values. The Int32 minute columns
            ' further down are separate columns, and nothing in this class derives one from the
            ' other.
            Columns.Add("TerminDifferenz", GetType(TimeSpan))
            Columns.Add("TerminFahrzeit", GetType(TimeSpan))
            Columns.Add("TerminKm", GetType(Double))
            Columns.Add("TerminKostenh", GetType(Decimal))
            Columns.Add("TerminKostenKm", GetType(Decimal))
            Columns.Add("TerminKostensatz", GetType(Decimal))
            Columns.Add("TerminKostensatzIntern", GetType(Decimal))
            Columns.Add("TerminKostensatzMA", GetType(Decimal))
            Columns.Add("TerminCreateReport", GetType(Boolean))
            Columns.Add("Spesen", GetType(Decimal))
            Columns.Add("SpesenTextKurz", GetType(String)).DefaultValue = ""
            Columns.Add("CompanyName", GetType(String)).DefaultValue = ""
            Columns.Add("FirstName", GetType(String)).DefaultValue = ""
            Columns.Add("LastName", GetType(String)).DefaultValue = ""
            Columns.Add("FolderPathName", GetType(String)).DefaultValue = ""
            Columns.Add("Index1", GetType(String)).DefaultValue = ""
            Columns.Add("Index2", GetType(String)).DefaultValue = ""
            Columns.Add("Index3", GetType(String)).DefaultValue = ""
            Columns.Add("Index4", GetType(String)).DefaultValue = ""
            Columns.Add("Index5", GetType(String)).DefaultValue = ""
            Columns.Add("Index6", GetType(String)).DefaultValue = ""
            ' These three Int32 columns have no typed row property. They are read and written
            ' through the row indexer, and the table exposes their DataColumn objects below.
            Columns.Add("DurationMinutes", GetType(Int32))
            Columns.Add("TerminDifferenzMinutes", GetType(Int32))
            Columns.Add("TerminFahrzeitMinutes", GetType(Int32))
        End Sub

        ''' <summary>
        ''' Looks the column up by name on every call. It returns Nothing if the column is missing
        ''' rather than throwing.
        ''' </summary>
        Public ReadOnly Property DurationMinutesColumn As DataColumn
            Get
                Return Columns("DurationMinutes")
            End Get
        End Property

        Public ReadOnly Property TerminDifferenzMinutesColumn As DataColumn
            Get
                Return Columns("TerminDifferenzMinutes")
            End Get
        End Property

        Public ReadOnly Property TerminFahrzeitMinutesColumn As DataColumn
            Get
                Return Columns("TerminFahrzeitMinutes")
            End Get
        End Property

        ''' <summary>
        ''' NewRow fills the column defaults and builds the row through NewRowFromBuilder, which
        ''' returns a TerminRow, so the cast always succeeds. The row stays detached from the table
        ''' until AddTerminRow is called.
        ''' </summary>
        Public Function NewTerminRow() As TerminRow
            Return CType(NewRow(), TerminRow)
        End Function

        ''' <summary>
        ''' Attaches a row created by NewTerminRow. Rows.Add throws if the row already belongs to a
        ''' table, so the same row cannot be added twice.
        ''' </summary>
        Public Sub AddTerminRow(row As TerminRow)
            Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Together with NewRowFromBuilder, this makes the DataTable create and type every row as
        ''' TerminRow.
        ''' </summary>
        Protected Overrides Function GetRowType() As Type
            Return GetType(TerminRow)
        End Function

        ''' <summary>
        ''' Called by NewRow and whenever the table loads rows. It is the only place a TerminRow is
        ''' constructed.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New TerminRow(builder)
        End Function
    End Class

    Partial Public Class TerminRow
        Inherits DataRow

        ''' <summary>
        ''' Friend, so only the table's builder creates rows. Code outside the assembly goes through
        ''' NewTerminRow.
        ''' </summary>
        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>An empty column reads as an error, as in a typed DataSet.</summary>
        Private Function Typed(name As String) As Object
            ' IsNull is true for DBNull. Example: on a new row, reading TerminKm throws "Die
            ' Spalte TerminKm ist leer.", while reading VorgangBetreff returns "" from the column
            ' default.
            If IsNull(name) Then Throw New StrongTypingException("Die Spalte " & name & " ist leer.", Nothing)
            Return Me(name)
        End Function

        ''' <summary>
        ''' Call this before reading TerminIntern on a row whose value may not have been set,
        ''' because the getter throws on DBNull.
        ''' </summary>
        Public Function IsTerminInternNull() As Boolean
            Return IsNull("TerminIntern")
        End Function

        ''' <summary>
        ''' Guards the TerminCreateReport getter in the same way, since that Boolean column also
        ''' starts as DBNull.
        ''' </summary>
        Public Function IsTerminCreateReportNull() As Boolean
            Return IsNull("TerminCreateReport")
        End Function

        ''' <summary>
        ''' Every property follows this pattern: the getter goes through Typed and then casts, and
        ''' the setter writes the value straight into the column by name.
        ''' </summary>
        Public Property VorgangBetreff As String
            Get
                Return CType(Typed("VorgangBetreff"), String)
            End Get
            Set(value As String)
                Me("VorgangBetreff") = value
            End Set
        End Property

        Public Property VorgangZustaendig As String
            Get
                Return CType(Typed("VorgangZustaendig"), String)
            End Get
            Set(value As String)
                Me("VorgangZustaendig") = value
            End Set
        End Property

        Public Property TerminType As String
            Get
                Return CType(Typed("TerminType"), String)
            End Get
            Set(value As String)
                Me("TerminType") = value
            End Set
        End Property

        Public Property TerminIntern As Boolean
            Get
                ' The boxed Boolean is unboxed by CType. This is only reached once Typed has ruled
                ' out DBNull.
                Return CType(Typed("TerminIntern"), Boolean)
            End Get
            Set(value As Boolean)
                Me("TerminIntern") = value
            End Set
        End Property

        Public Property TerminAbrechnungsStatus As String
            Get
                Return CType(Typed("TerminAbrechnungsStatus"), String)
            End Get
            Set(value As String)
                Me("TerminAbrechnungsStatus") = value
            End Set
        End Property

        Public Property TerminTaetigkeit As String
            Get
                Return CType(Typed("TerminTaetigkeit"), String)
            End Get
            Set(value As String)
                Me("TerminTaetigkeit") = value
            End Set
        End Property

        Public Property TerminText As String
            Get
                Return CType(Typed("TerminText"), String)
            End Get
            Set(value As String)
                Me("TerminText") = value
            End Set
        End Property

        Public Property TerminRabatt As Double
            Get
                ' Unlike the cost columns, the discount is a Double. No default is set, so it must
                ' be assigned before it is read.
                Return CType(Typed("TerminRabatt"), Double)
            End Get
            Set(value As Double)
                Me("TerminRabatt") = value
            End Set
        End Property

        Public Property TerminDifferenz As TimeSpan
            Get
                ' Throws StrongTypingException until a TimeSpan has been stored. Assigning
                ' TimeSpan.Zero makes the column readable.
                Return CType(Typed("TerminDifferenz"), TimeSpan)
            End Get
            Set(value As TimeSpan)
                Me("TerminDifferenz") = value
            End Set
        End Property

        Public Property TerminFahrzeit As TimeSpan
            Get
                Return CType(Typed("TerminFahrzeit"), TimeSpan)
            End Get
            Set(value As TimeSpan)
                Me("TerminFahrzeit") = value
            End Set
        End Property

        Public Property TerminKm As Double
            Get
                Return CType(Typed("TerminKm"), Double)
            End Get
            Set(value As Double)
                Me("TerminKm") = value
            End Set
        End Property

        ''' <summary>
        ''' The cost columns from here to TerminKostensatzMA are Decimal and start as DBNull on a
        ''' new row.
        ''' </summary>
        Public Property TerminKostenh As Decimal
            Get
                Return CType(Typed("TerminKostenh"), Decimal)
            End Get
            Set(value As Decimal)
                Me("TerminKostenh") = value
            End Set
        End Property

        Public Property TerminKostenKm As Decimal
            Get
                Return CType(Typed("TerminKostenKm"), Decimal)
            End Get
            Set(value As Decimal)
                Me("TerminKostenKm") = value
            End Set
        End Property

        Public Property TerminKostensatz As Decimal
            Get
                Return CType(Typed("TerminKostensatz"), Decimal)
            End Get
            Set(value As Decimal)
                Me("TerminKostensatz") = value
            End Set
        End Property

        Public Property TerminKostensatzIntern As Decimal
            Get
                Return CType(Typed("TerminKostensatzIntern"), Decimal)
            End Get
            Set(value As Decimal)
                Me("TerminKostensatzIntern") = value
            End Set
        End Property

        Public Property TerminKostensatzMA As Decimal
            Get
                Return CType(Typed("TerminKostensatzMA"), Decimal)
            End Get
            Set(value As Decimal)
                Me("TerminKostensatzMA") = value
            End Set
        End Property

        ''' <summary>
        ''' Check IsTerminCreateReportNull first if the row may not have had this value set.
        ''' </summary>
        Public Property TerminCreateReport As Boolean
            Get
                Return CType(Typed("TerminCreateReport"), Boolean)
            End Get
            Set(value As Boolean)
                Me("TerminCreateReport") = value
            End Set
        End Property

        ''' <summary>
        ''' This column has no Is…Null method. IsNull("Spesen") on the row tests it before reading.
        ''' </summary>
        Public Property Spesen As Decimal
            Get
                Return CType(Typed("Spesen"), Decimal)
            End Get
            Set(value As Decimal)
                Me("Spesen") = value
            End Set
        End Property

        ''' <summary>
        ''' SpesenTextKurz is a String column, so it reads as "" until it is set.
        ''' </summary>
        Public Property SpesenTextKurz As String
            Get
                Return CType(Typed("SpesenTextKurz"), String)
            End Get
            Set(value As String)
                Me("SpesenTextKurz") = value
            End Set
        End Property

        Public Property CompanyName As String
            Get
                Return CType(Typed("CompanyName"), String)
            End Get
            Set(value As String)
                Me("CompanyName") = value
            End Set
        End Property

        Public Property FirstName As String
            Get
                Return CType(Typed("FirstName"), String)
            End Get
            Set(value As String)
                Me("FirstName") = value
            End Set
        End Property

        Public Property LastName As String
            Get
                Return CType(Typed("LastName"), String)
            End Get
            Set(value As String)
                Me("LastName") = value
            End Set
        End Property

        ''' <summary>
        ''' FolderPathName defaults to "", like the name columns above it.
        ''' </summary>
        Public Property FolderPathName As String
            Get
                Return CType(Typed("FolderPathName"), String)
            End Get
            Set(value As String)
                Me("FolderPathName") = value
            End Set
        End Property

        ''' <summary>
        ''' Index1 to Index6 are String columns with "" as their default, so reading any of them on
        ''' a new row gives empty text.
        ''' </summary>
        Public Property Index1 As String
            Get
                Return CType(Typed("Index1"), String)
            End Get
            Set(value As String)
                Me("Index1") = value
            End Set
        End Property

        Public Property Index2 As String
            Get
                Return CType(Typed("Index2"), String)
            End Get
            Set(value As String)
                Me("Index2") = value
            End Set
        End Property

        Public Property Index3 As String
            Get
                Return CType(Typed("Index3"), String)
            End Get
            Set(value As String)
                Me("Index3") = value
            End Set
        End Property

        Public Property Index4 As String
            Get
                Return CType(Typed("Index4"), String)
            End Get
            Set(value As String)
                Me("Index4") = value
            End Set
        End Property

        Public Property Index5 As String
            Get
                Return CType(Typed("Index5"), String)
            End Get
            Set(value As String)
                Me("Index5") = value
            End Set
        End Property

        Public Property Index6 As String
            Get
                Return CType(Typed("Index6"), String)
            End Get
            Set(value As String)
                Me("Index6") = value
            End Set
        End Property
    End Class
End Class
