' Holds the add-in's master data: address field values, users, six index lists, activities with
' cost rates, subjects, categories and invoice numbers, each kept in a BindingList so it can be
' bound to UI controls. Save and LoadMasterData persist the whole graph through Serialization(Of
' MasterData). LoadOldMDB instead fills the lists from a Jet database one table at a time. The
' lookup functions find entries by name and differ on misses: users and activities get a detached
' placeholder, while a missing subject is created and added to Subjects. User display names depend
' on the shared UserNameExpression, so lookups by name see the derived name whenever that
' expression is set.
Imports System.ComponentModel
Imports PGK.Data
Imports PGK.Extensions
Imports Elledex.Contracts.Data
Imports System.IO
Imports Elledex.OutlookAddIn.MasterDataExtensions
Imports System.Data.OleDb
Imports System.Xml.Serialization

''' <summary>
''' Root object of the persisted graph. Every list property is created with New, so a fresh instance
''' or a deserialized one that lacks a list never holds Nothing in these lists.
''' </summary>
<Serializable()>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class MasterData

    ''' <summary>
    ''' Shared, so one expression applies to every User in every MasterData instance. It is read on
    ''' each Name get. An XML serializer skips shared members, so it is never stored with Save.
    ''' </summary>
    Public Shared UserNameExpression As String

    Public Class AdrField
        Public Property Name As String
        Public Property Description As String
    End Class
    Public Class User
        Private _name As String

        ''' <summary>
        ''' StoredName and Name share the _name field. The XmlElement("Name") here plus XmlIgnore on
        ''' Name means XML output stores the raw name under the element Name, never the evaluated
        ''' one.
        ''' </summary>
        <Browsable(False)>
        <XmlElement("Name")>
        Public Property StoredName() As String
            Get
                Return _name
            End Get
            Set(value As String)
                _name = value
            End Set
        End Property

        ''' <summary>
        ''' Wenn <see cref="UserNameExpression"/> nicht leer ist, 
        ''' wird dieser Ausdruck ausgewertet und zurückgegeben
        ''' Ansonsten wird <see cref="_name"/> zurückgegeben
        ''' </summary>
        ''' <returns></returns>
        <XmlIgnore>
        Public Property Name() As String
            Get
                If UserNameExpression.IsEmptyOrWhiteSpace Then
                    Return _name
                End If
                ' A blank result of the expression falls back to the stored name, so Name is never
                ' blanker than _name.
                Return GetUserNameFromExpression(Me, UserNameExpression).IfEmptyOrWhiteSpace(_name)
            End Get
            Set(value As String)
                ' Writes the same field as StoredName. With an expression set, a value written
                ' here can read back differently from Name.
                _name = value

            End Set
        End Property

        Public Property Title As String
        Public Property FirstName As String
        Public Property LastName As String
        Public Property CompanyName As String
        Public Property Department As String
        Public Property Telephone As String
        Public Property Fax As String
        Public Property Mobil As String
        Public Property EMail As String
        Public Property Street As String
        Public Property PLZCity As String
        Public Property ShortSign As String
        Public Property CostEmployee As Decimal
        Public Property ElledexTime As Boolean
        Public Property Seminarverwaltung As Boolean
        Public Property Protokollverwaltung As Boolean
        Public Property AdminModus As Boolean
        Public Property Comment As String
        Public Property ID As String
        Public Property Location As String
        Public Property Inactiv As Boolean
        Public Property Position As String
        Private _masterDataUser As Boolean = True
        ''' <summary>
        ''' The getter ORs in AdminModus, so an admin always reads as a master data user even after
        ''' the setter stored False. A serializer that reads this property therefore writes True for
        ''' admins.
        ''' </summary>
        Public Property MasterDataUser() As Boolean
            Get
                Return _masterDataUser OrElse AdminModus
            End Get
            Set(value As Boolean)
                _masterDataUser = value
            End Set
        End Property
        Public Property DummyUser As Boolean

        Public Property IsNotInMDB As Boolean

        Public Property DeleteLocalCategories As Boolean

        Public Property SQLConnectionString As String
        ''' <summary>
        ''' If true the user is allowed to start the Indexer
        ''' </summary>
        ''' <returns><c>true</c> if [can indexer start]; otherwise, <c>false</c>.</returns>
        Public Property CanStartIndexer As Boolean

        ''' <summary>
        ''' Der Dateiname der TaskView.xml Datei
        ''' </summary>
        ''' <value>
        ''' Der Dateiname der TaskView.xml Datei
        ''' </value>
        Public Property TaskViewXMLFileName As String

        ''' <summary>
        ''' Der Dateiname der ContactView.xml Datei
        ''' </summary>
        ''' <value>
        ''' Der Dateiname der ContactView.xml Datei
        ''' </value>
        Public Property ContactViewXMLFileName As String


        Public Property AccountName As String

        Public Property OutlookFolderPathFilter As String

        Public Property Picture As String

        Public Property Signature As String

        ''' <summary>
        ''' Returns the derived Name, so bound lists and combo boxes show the evaluated name rather
        ''' than StoredName.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class
    Public Class Work
        Public Property Name As String

        Public Property Cost As Decimal = 0
        Public Property CostIntern As Decimal = 0
    End Class
    Public Class Index
        Public Property Name As String
        Public Property Description As String
        ''' <summary>
        ''' Each index slot starts as its own IndexList instance, so DefaultValue can be assigned
        ''' directly, as LoadOldMDB does, without a null check.
        ''' </summary>
        Public Property Index1 As New IndexList
        Public Property Index2 As New IndexList
        Public Property Index3 As New IndexList
        Public Property Index4 As New IndexList
        Public Property Index5 As New IndexList
        Public Property Index6 As New IndexList

        ''' <summary>
        ''' Excluded from XML, so a selection made in the UI is not saved.
        ''' </summary>
        <XmlIgnore>
        Public Property Selected As Boolean

    End Class
    Public Class IndexList
        Public Property DefaultValue As String
        Public Property SelectionString As String
    End Class
    <Serializable()>
    Public Class Subject


        Public Property Name As String
        Public Property Description As String
        Public Property Index1 As New IndexList
        Public Property Index2 As New IndexList
        Public Property Index3 As New IndexList
        Public Property Index4 As New IndexList
        Public Property Index5 As New IndexList
        Public Property Index6 As New IndexList
        Public Property Body As String
        Public Property Template As String
        Public Property Importance As Integer = 1
        Public Property Status As Integer
        Public Property User As String
        ''' <summary>
        ''' The TimeSpan views are XmlIgnore and only wrap the tick fields below, which are the
        ''' values that get persisted. Example: setting DueDate to one day stores 864000000000 in
        ''' DueDateTicks, and reading rebuilds the same span.
        ''' </summary>
        <XmlIgnore>
        Public Property DueDate As TimeSpan
            Get
                Return New TimeSpan(DueDateTicks)
            End Get
            Set(value As TimeSpan)
                DueDateTicks = value.Ticks
            End Set
        End Property
        <XmlIgnore>
        Public Property Reminder As TimeSpan
            Get
                Return New TimeSpan(ReminderTicks)
            End Get
            Set(value As TimeSpan)
                ReminderTicks = value.Ticks
            End Set
        End Property

        ''' <summary>
        ''' Plain Long backing fields, public so a serializer can write and read them. Changing them
        ''' changes DueDate and Reminder directly.
        ''' </summary>
        Public Property ReminderTicks As Long
        Public Property DueDateTicks As Long


    End Class

    <Serializable()>
    Public Class Category
        Public Property Name As String
        Public Property Description As String
        Public Property ColorID As Integer = 0
        Public Property ShortcutKey As Integer = 0
        Public Property IsDeleted As Boolean
    End Class

    ''' <summary>
    ''' Eight parallel lists, one per address field number. LoadOldMDB fills list n from table
    ''' AdresseAdrFeld n.
    ''' </summary>
    Public Property AdrField1 As New BindingList(Of AdrField)
    Public Property AdrField2 As New BindingList(Of AdrField)
    Public Property AdrField3 As New BindingList(Of AdrField)
    Public Property AdrField4 As New BindingList(Of AdrField)
    Public Property AdrField5 As New BindingList(Of AdrField)
    Public Property AdrField6 As New BindingList(Of AdrField)
    Public Property AdrField7 As New BindingList(Of AdrField)
    Public Property AdrField8 As New BindingList(Of AdrField)
    Public Property Users As New BindingList(Of User)
    ''' <summary>
    ''' Six lists of index entries. LoadOldMDB fills list n from table VorgangIndex n.
    ''' </summary>
    Public Property Index1 As New BindingList(Of Index)
    Public Property Index2 As New BindingList(Of Index)
    Public Property Index3 As New BindingList(Of Index)
    Public Property Index4 As New BindingList(Of Index)
    Public Property Index5 As New BindingList(Of Index)
    Public Property Index6 As New BindingList(Of Index)
    Public Property Workings As New BindingList(Of Work)
    Public Property Subjects As New BindingList(Of Subject)
    Public Property Categories As New BindingList(Of Category)
    Public Property InvoiceNumbers As New BindingList(Of String)

    Public Function GetUserFromName(name As String) As User
        ' Compares against the derived Name, not StoredName, so with UserNameExpression set a
        ' caller must pass the evaluated name. The query is deferred and runs again for
        ' FirstOrDefault and for First.
        Dim qUser As IEnumerable(Of User) = From u As User In Users Where u.Name = name
        Dim result As User
        If qUser.FirstOrDefault Is Nothing Then
            ' The fallback user is not added to Users. It is marked as not from the database,
            ' inactive and not a master data user. Because AdminModus is False, its MasterDataUser
            ' getter also reads False.
            result = New User With {
                    .Name = name, .IsNotInMDB = True, .Inactiv = True, .MasterDataUser = False, .AdminModus = False}
        Else
            result = qUser.First
        End If
        Return result

    End Function
    Public Function GetWorkingsAsDictionary() As Dictionary(Of String, Work)
        ' The dictionary is rebuilt on every call. With two activities of the same name, the first
        ' one wins. A Nothing name throws.
        Dim dic As New Dictionary(Of String, Work)
        For Each w As Work In Workings
            If Not dic.ContainsKey(w.Name) Then dic.Add(w.Name, w)
        Next
        Return dic
    End Function
    Public Function GetWorkFromName(name As String) As Work
        ' The dictionary is rebuilt on every lookup, so each call costs a full pass over Workings.
        Dim dic = GetWorkingsAsDictionary()
        Dim result As Work
        If dic.ContainsKey(name) Then
            result = dic.Item(name)
        Else
            ' The placeholder is not added to Workings. Its Cost and CostIntern stay at their
            ' default of 0.
            result = New Work With {.Name = name}
        End If

        Return result
    End Function

    Public Function GetSubjectFromName(name As String) As Subject
        Dim q = From u As Subject In Subjects Where u.Name = name
        Dim result As Subject
        ' Count is taken as a Boolean, so any nonzero count picks the first match. With duplicate
        ' names, the earliest one in Subjects wins.
        If q.Count Then
            result = q.First
        Else
            ' Unlike the user and activity lookups, a missing subject is created and appended to
            ' Subjects through AddNew. The next lookup with the same name finds it, and it is
            ' saved with the rest of the graph.
            Dim s = Subjects.AddNew()
            s.Name = name
            ' Raises a reset notification so bound controls pick up the new subject.
            Subjects.ResetBindings()
            result = s
        End If
        Return result
    End Function

    ''' <summary>
    ''' The whole object graph is saved, including all lists. User names are saved as the stored
    ''' name, not the derived one.
    ''' </summary>
    Public Sub Save(path As String)
        Serialization(Of MasterData).SaveToFile(path, Me)
    End Sub
    ''' <summary>
    ''' Shared; it returns a new instance and leaves any existing MasterData untouched.
    ''' </summary>
    Public Shared Function LoadMasterData(path As String) As MasterData
        Return Serialization(Of MasterData).LoadFromFile(path)
    End Function

    ''' <summary>
    ''' Appends to the current lists without clearing them, so a second call on the same instance
    ''' adds every entry again. Returns False when the file is missing or when any table query
    ''' fails. In the failure case the lists keep whatever was loaded up to that point.
    ''' </summary>
    Public Function LoadOldMDB(MDBPath As String) As Boolean
        Try
            If Not File.Exists(MDBPath) Then
                Return False
            End If

            Dim Adapter As New OleDbDataAdapter
            Dim Verbindung As New OleDbConnection
            ' The connection is never opened here. Fill opens a closed connection itself and
            ' closes it again after each query.
            Verbindung.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;User ID=Admin;Data Source={0}".FormatWith(MDBPath)


            Dim dt As DataTable
            Dim dr As DataRow

            ' Example: i = 3 queries table AdresseAdrFeld3, reads column AdrFeld3 and appends the
            ' entry to AdrField3.
            For i As Integer = 1 To 8 ' 8 AdresseAdrFeld
                Adapter.SelectCommand = New OleDbCommand("SELECT * FROM AdresseAdrFeld" & i.ToString, Verbindung)
                dt = New DataTable
                Adapter.Fill(dt)
                Adapter.Dispose()

                For Each dr In dt.Rows
                    ' Each row is wrapped in its own Try, so a row that fails to convert is
                    ' skipped and the remaining rows still load.
                    Try
                        Dim AdrField As New AdrField
                        If dr.IsNull("AdrFeld" + i.ToString) Then
                            ' Continue For leaves the Try and moves to the next row, so rows with
                            ' a null field value produce no entry.
                            Continue For
                        End If
                        AdrField.Name = dr.Item("AdrFeld" + i.ToString)
                        Select Case i
                            Case 1
                                ' The entry is added before its description is read. A failing
                                ' description leaves the entry in the list with Description still
                                ' Nothing.
                                AdrField1.Add(AdrField)
                            Case 2
                                AdrField2.Add(AdrField)
                            Case 3
                                AdrField3.Add(AdrField)
                            Case 4
                                AdrField4.Add(AdrField)
                            Case 5
                                AdrField5.Add(AdrField)
                            Case 6
                                AdrField6.Add(AdrField)
                            Case 7
                                AdrField7.Add(AdrField)
                            Case 8
                                AdrField8.Add(AdrField)
                        End Select
                        Try
                            If Not dr.IsNull("Beschreibung") Then
                                ' Database values are assigned through implicit conversion. A
                                ' value that cannot convert is dropped by the surrounding Catch,
                                ' and the property keeps its default.
                                AdrField.Description = dr.Item("Beschreibung")
                            End If
                        Catch
                        End Try
                    Catch
                    End Try
                Next

            Next


            Adapter.SelectCommand = New OleDbCommand("SELECT * FROM Nummer", Verbindung)
            dt = New DataTable
            Adapter.Fill(dt)


            For Each dr In dt.Rows
                Try
                    If Not dr.IsNull("RechnungNr") Then
                        ' Every non-null invoice number row is appended in table order. No check
                        ' for duplicates is made.
                        InvoiceNumbers.Add(dr.Item("RechnungNr"))
                    End If
                Catch
                End Try
            Next


            Adapter.SelectCommand = New OleDbCommand("SELECT * FROM Taetigkeiten", Verbindung)
            dt = New DataTable
            Adapter.Fill(dt)

            Dim oWork As Work
            For Each dr In dt.Rows
                Try
                    ' Rows without an activity name are skipped. A name that repeats in the table
                    ' is still added, and GetWorkingsAsDictionary later keeps only the first one.
                    If dr.IsNull("Taetigkeit") Then
                        Continue For

                    End If

                    oWork = New Work
                    oWork.Name = dr.Item("Taetigkeit")
                    Try
                        If Not dr.IsNull("KostensatzIntern") Then
                            ' Each rate is read in its own Try, so a bad internal rate does not
                            ' stop the external rate from loading. A rate that fails to load stays
                            ' 0.
                            oWork.CostIntern = dr.Item("KostensatzIntern")
                        End If
                    Catch
                    End Try
                    Try
                        If Not dr.IsNull("Kostensatz") Then
                            oWork.Cost = dr.Item("Kostensatz")
                        End If
                    Catch
                    End Try

                    ' The activity is only added after both rates have been attempted.
                    Workings.Add(oWork)
                Catch
                End Try
            Next

            For i As Integer = 1 To 6 ' Index
                Adapter.SelectCommand = New OleDbCommand("SELECT * FROM VorgangIndex" & i.ToString, Verbindung)
                dt = New DataTable
                Adapter.Fill(dt)
                Adapter.Dispose()

                For Each dr In dt.Rows
                    Try
                        If dr.IsNull("Index" + i.ToString) Then
                            Continue For
                        End If
                        Dim Index As New Index
                        Index.Name = dr.Item("Index" + i.ToString)
                        Try
                            If Not dr.IsNull("Beschreibung") Then
                                Index.Description = dr.Item("Beschreibung")
                            End If
                        Catch
                        End Try
                        Try
                            ' The default value columns are checked with Columns.Contains first. A
                            ' VorgangIndex table without these columns loads its entries without
                            ' defaults instead of failing each lookup.
                            If dt.Columns.Contains("VorbelegungIndex1") AndAlso Not dr.IsNull("VorbelegungIndex1") Then
                                Index.Index1.DefaultValue = dr.Item("VorbelegungIndex1")
                            End If
                        Catch
                        End Try
                        Try
                            If dt.Columns.Contains("VorbelegungIndex2") AndAlso Not dr.IsNull("VorbelegungIndex2") Then
                                Index.Index2.DefaultValue = dr.Item("VorbelegungIndex2")
                            End If
                        Catch
                        End Try
                        Try
                            If dt.Columns.Contains("VorbelegungIndex3") AndAlso Not dr.IsNull("VorbelegungIndex3") Then
                                Index.Index3.DefaultValue = dr.Item("VorbelegungIndex3")
                            End If
                        Catch
                        End Try
                        Try
                            If dt.Columns.Contains("VorbelegungIndex4") AndAlso Not dr.IsNull("VorbelegungIndex4") Then
                                Index.Index4.DefaultValue = dr.Item("VorbelegungIndex4")
                            End If
                        Catch
                        End Try
                        Try
                            If dt.Columns.Contains("VorbelegungIndex5") AndAlso Not dr.IsNull("VorbelegungIndex5") Then
                                Index.Index5.DefaultValue = dr.Item("VorbelegungIndex5")
                            End If
                        Catch
                        End Try
                        Try
                            If dt.Columns.Contains("VorbelegungIndex6") AndAlso Not dr.IsNull("VorbelegungIndex6") Then
                                Index.Index6.DefaultValue = dr.Item("VorbelegungIndex6")
                            End If
                        Catch
                        End Try

                        ' Example: i = 2 reads column Index2 of VorgangIndex2 and appends to
                        ' Index2. The defaults were written into the entry's own six IndexList
                        ' slots.
                        Select Case i
                            Case 1
                                Index1.Add(Index)
                            Case 2
                                Index2.Add(Index)
                            Case 3
                                Index3.Add(Index)
                            Case 4
                                Index4.Add(Index)
                            Case 5
                                Index5.Add(Index)
                            Case 6
                                Index6.Add(Index)
                        End Select
                    Catch
                    End Try
                Next

            Next

            Adapter.SelectCommand = New OleDbCommand("SELECT * FROM VorgangBetreff", Verbindung)
            dt = New DataTable
            Adapter.Fill(dt)
            Adapter.Dispose()

            Dim Subject As Subject
            For Each dr In dt.Rows
                Try
                    If dr.IsNull("Betreff") Then
                        Continue For
                    End If
                    Subject = New Subject
                    ' The subject fields are read without a column check. A missing column raises
                    ' an error that the field's own Try swallows, leaving that field at its
                    ' default.
                    Subject.Name = dr.Item("Betreff")
                    Try
                        If Not dr.IsNull("Beschreibung") Then
                            Subject.Description = dr.Item("Beschreibung")
                        End If
                    Catch
                    End Try
                    Try
                        If Not dr.IsNull("VorbelegungIndex1") Then
                            Subject.Index1.DefaultValue = dr.Item("VorbelegungIndex1")
                        End If
                    Catch
                    End Try
                    Try
                        If Not dr.IsNull("VorbelegungIndex2") Then
                            Subject.Index2.DefaultValue = dr.Item("VorbelegungIndex2")
                        End If
                    Catch
                    End Try
                    Try
                        If Not dr.IsNull("VorbelegungIndex3") Then
                            Subject.Index3.DefaultValue = dr.Item("VorbelegungIndex3")
                        End If
                    Catch
                    End Try
                    Try
                        If Not dr.IsNull("VorbelegungIndex4") Then
                            Subject.Index4.DefaultValue = dr.Item("VorbelegungIndex4")
                        End If
                    Catch
                    End Try
                    Try
                        If Not dr.IsNull("VorbelegungIndex5") Then
                            Subject.Index5.DefaultValue = dr.Item("VorbelegungIndex5")
                        End If
                    Catch
                    End Try
                    Try
                        If Not dr.IsNull("VorbelegungIndex6") Then
                            Subject.Index6.DefaultValue = dr.Item("VorbelegungIndex6")
                        End If
                    Catch
                    End Try
                    Try
                        If Not dr.IsNull("VorbelegungLangtext") Then
                            ' Body and Template take the preset long text and document template
                            ' columns. Importance keeps its class default of 1, and the due date
                            ' and reminder ticks stay 0.
                            Subject.Body = dr.Item("VorbelegungLangtext")
                        End If
                    Catch
                    End Try
                    Try
                        If Not dr.IsNull("VorbelegungDocVorlage") Then
                            Subject.Template = dr.Item("VorbelegungDocVorlage")
                        End If
                    Catch
                    End Try

                    Subjects.Add(Subject)
                Catch
                End Try
            Next

            Adapter.SelectCommand = New OleDbCommand("SELECT * FROM VorgangZustaendig", Verbindung)
            dt = New DataTable
            Adapter.Fill(dt)
            Adapter.Dispose()

            ' Rows from VorgangZustaendig become users. Only contact fields, the short sign, the
            ' employee cost rate and three module flags are read. Every other user property keeps
            ' its class default, including MasterDataUser True and IsNotInMDB False.
            Dim User As User
            For Each dr In dt.Rows
                Try
                    If dr.IsNull("Zustaendig") Then
                        Continue For
                    End If
                    User = New User
                    ' Sets the stored name. With UserNameExpression set, the user's Name may later
                    ' read differently from this column.
                    User.Name = dr.Item("Zustaendig")
                    Try
                        If Not dr.IsNull("Firma") Then
                            User.CompanyName = dr.Item("Firma")
                        End If
                    Catch
                    End Try
                    Try
                        If Not dr.IsNull("Abteilung") Then
                            User.Department = dr.Item("Abteilung")
                        End If
                    Catch
                    End Try
                    Try
                        If Not dr.IsNull("Tel") Then
                            User.Telephone = dr.Item("Tel")
                        End If
                    Catch
                    End Try
                    Try
                        If Not dr.IsNull("Fax") Then
                            User.Fax = dr.Item("Fax")
                        End If
                    Catch
                    End Try
                    Try
                        If Not dr.IsNull("Funk") Then
                            User.Mobil = dr.Item("Funk")
                        End If
                    Catch
                    End Try
                    Try
                        If Not dr.IsNull("Email") Then
                            User.EMail = dr.Item("Email")
                        End If
                    Catch
                    End Try
                    Try
                        If Not dr.IsNull("Strasse") Then
                            User.Street = dr.Item("Strasse")
                        End If
                    Catch
                    End Try
                    Try
                        If Not dr.IsNull("PlzOrt") Then
                            User.PLZCity = dr.Item("PlzOrt")
                        End If
                    Catch
                    End Try
                    Try
                        If Not dr.IsNull("Kurzzeichen") Then
                            User.ShortSign = dr.Item("Kurzzeichen")
                        End If
                    Catch
                    End Try
                    Try
                        If Not dr.IsNull("KostensatzMitarbeiter") Then
                            ' The cost column is converted implicitly to Decimal. A value that
                            ' does not convert leaves CostEmployee at 0.
                            User.CostEmployee = dr.Item("KostensatzMitarbeiter")
                        End If
                    Catch
                    End Try
                    ' Modul1, Modul2 and Modul3 map to ElledexTime, Seminarverwaltung and
                    ' Protokollverwaltung.
                    Try
                        If Not dr.IsNull("Modul1") Then
                            ' The module columns are converted implicitly to Boolean. A value that
                            ' does not convert leaves the flag False.
                            User.ElledexTime = dr.Item("Modul1")
                        End If
                    Catch
                    End Try
                    Try
                        If Not dr.IsNull("Modul2") Then
                            User.Seminarverwaltung = dr.Item("Modul2")
                        End If
                    Catch
                    End Try
                    Try
                        If Not dr.IsNull("Modul3") Then
                            User.Protokollverwaltung = dr.Item("Modul3")
                        End If
                    Catch
                    End Try
                    ' The user is added even if some fields failed, since each field has its own
                    ' Try.
                    Users.Add(User)
                Catch
                End Try
            Next
            Adapter.Dispose()

            Return True
        Catch ex As Exception
            ' Any error outside the per-row handlers, such as a missing table, ends the import. It
            ' shows the message in a critical message box and the function returns False.
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        Return False
    End Function
End Class
