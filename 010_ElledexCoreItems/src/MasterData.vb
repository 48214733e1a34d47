' Keeps the program's lookup lists: address-field choices, users, index lists, activities,
' subjects, categories, statuses, activity buttons and invoice numbers, each in a BindingList that
' editors can bind to. LoadMasterData reads a saved file and passes the result through
' CheckMDBEntries, which drops nameless users and fills empty lists with built-in defaults. Save
' drops nameless users again before writing. LoadOldMDB instead appends rows from an Access
' database read through OLE DB. The lookup methods search the lists by name, ID or short sign, and
' GetFilteredMDB trims a copy to the entries whose folder filter fits one Outlook folder path,
' while the shared UserNameExpression changes what every User reports as its Name.
Imports Microsoft.VisualBasic.FileIO
Imports System.ComponentModel
Imports System.Data.OleDb
Imports FluentDateTime
Imports Elledex.Core.Items.CloneDeep
Imports System.ComponentModel.DataAnnotations

''' <summary>
''' Every list property starts as an empty BindingList, so a freshly constructed instance, such as
''' the one LoadMasterData creates, holds no Nothing lists. The nested classes below are the item
''' types of these lists.
''' </summary>
<Serializable>
Public Class MasterData
    Public Property AdrField1 As New BindingList(Of AdrField)
    Public Property AdrField2 As New BindingList(Of AdrField)
    Public Property AdrField3 As New BindingList(Of AdrField)
    Public Property AdrField4 As New BindingList(Of AdrField)
    Public Property AdrField5 As New BindingList(Of AdrField)
    Public Property AdrField6 As New BindingList(Of AdrField)
    Public Property AdrField7 As New BindingList(Of AdrField)
    Public Property AdrField8 As New BindingList(Of AdrField)
    Public Property Users As New BindingList(Of User)
    Public Property Index1 As New BindingList(Of Index)
    Public Property Index2 As New BindingList(Of Index)
    Public Property Index3 As New BindingList(Of Index)
    Public Property Index4 As New BindingList(Of Index)
    Public Property Index5 As New BindingList(Of Index)
    Public Property Index6 As New BindingList(Of Index)
    Public Property Workings As New BindingList(Of Work)
    Public Property LetterSalution As New BindingList(Of AdrField)
    Public Property LetterEnding As New BindingList(Of AdrField)
    Public Property Salutions As New BindingList(Of AdrField)
    Public Property Suffix As New BindingList(Of AdrField)
    Public Property TitlePredicate As New BindingList(Of AdrField)
    Public Property TitleAcademic As New BindingList(Of AdrField)
    Public Property Profession As New BindingList(Of AdrField)
    Public Property JobTitle As New BindingList(Of AdrField)
    Public Property Subjects As New BindingList(Of Subject)
    Public Property Categories As New BindingList(Of Category)
    ''' <summary>
    ''' CheckMDBEntries makes sure this list holds, for each ID 0 to 4, a status whose OutlookStatus
    ''' equals its ID; GetOutlookTaskStatus depends on that pairing.
    ''' </summary>
    Public Property States As New BindingList(Of Status)
    Public Property ActivityButtons As New BindingList(Of Button)
    ''' <summary>
    ''' LoadOldMDB appends every RechnungNr it reads here without checking for duplicates.
    ''' </summary>
    Public Property InvoiceNumbers As New BindingList(Of String)

    ''' <summary>
    ''' Shared across all instances and all User objects. When it is not blank, every User.Name
    ''' getter derives the name from this expression instead of returning the stored value, so
    ''' changing it changes the matches in GetUserFromName and which users the blank-name removal in
    ''' Save and CheckMDBEntries drops.
    ''' </summary>
    Public Shared UserNameExpression As String

    ''' <summary>
    ''' Compares against User.Name as the getter returns it, so with UserNameExpression set the
    ''' match is on the derived name. When nothing matches, the result is a new User that is not
    ''' added to Users. It is flagged inactive, not in the master data and not in admin mode, so its
    ''' MasterDataUser reads False.
    ''' </summary>
    Public Function GetUserFromName(name As String) As MasterData.User
        ' The VB = operator on strings treats Nothing and the empty string as equal, so a Nothing
        ' name matches a user whose name is empty.
        Dim tmpUser As MasterData.User = Users.FirstOrDefault(Function(u) u.Name = name)
        If tmpUser.IsNotNull Then
            Return tmpUser
        Else
            tmpUser = New MasterData.User With {.Name = name, .IsNotInMDB = True, .Inactiv = True, .MasterDataUser = False, .AdminModus = False}
        End If

        Return tmpUser
    End Function
    ''' <summary>
    ''' Returns the first user in list order whose ShortSign equals the argument, or Nothing. Unlike
    ''' GetUserFromName it builds no substitute user, so callers must handle Nothing. Under VB
    ''' string comparison an empty shortSign also matches users whose ShortSign was never set.
    ''' </summary>
    Public Function GetUserFromShortSign(shortSign As String) As MasterData.User
        For Each tmpUser In Users.Where(Function(u) u.ShortSign = shortSign)
            Return tmpUser
        Next

        Return Nothing
    End Function
    ''' <summary>
    ''' A new dictionary is built on every call, so edits to Workings show up at once, but each
    ''' lookup walks the whole list. Keys use the default comparer, which is case-sensitive, so
    ''' "Beratung" and "beratung" become two entries.
    ''' </summary>
    Public Function GetWorkingsAsDictionary() As Dictionary(Of String, MasterData.Work)
        Dim workDictionary As New Dictionary(Of String, MasterData.Work)

        For Each work As MasterData.Work In Workings
            If work.Name.IsNotEmptyOrWhiteSpace Then
                ' When two Workings share a name, the first one is kept. Blank names
                ' are left out.
                If Not workDictionary.ContainsKey(work.Name) Then workDictionary.Add(work.Name, work)
            End If
        Next

        Return workDictionary
    End Function
    ''' <summary>
    ''' An unknown name gives a new Work that carries only that name, with Cost and CostIntern at 0,
    ''' and it is not added to Workings. A blank name never matches because GetWorkingsAsDictionary
    ''' leaves blank names out. A Nothing name makes Dictionary.ContainsKey throw
    ''' ArgumentNullException.
    ''' </summary>
    Public Function GetWorkFromName(name As String) As MasterData.Work
        Dim workDictionary As Dictionary(Of String, MasterData.Work) = GetWorkingsAsDictionary()
        If workDictionary.ContainsKey(name) Then
            Return workDictionary.Item(name)
        Else
            Return New MasterData.Work With {.Name = name}
        End If
    End Function
    ''' <summary>
    ''' Unlike the user and work lookups, a missing subject is created inside Subjects, so asking
    ''' for a new name adds it to the data that Save later writes. Where several subjects share a
    ''' name, the first in list order is returned.
    ''' </summary>
    Public Function GetSubjectFromName(name As String) As MasterData.Subject
        Dim foundSubject = Subjects.Where(Function(u) u.Name = name)
        If foundSubject.Count <> 0 Then Return foundSubject.First
        ' AddNew builds the Subject with its parameterless constructor and appends it to the list
        ' before the name is known, which is why the name is assigned afterwards.
        Dim newSubject = Subjects.AddNew()
        newSubject.Name = name
        ' The name was set after the item entered the list, so ResetBindings makes bound controls
        ' re-read the whole list and show the new name.
        Subjects.ResetBindings()
        Return newSubject
    End Function
    Public Function GetOutlookTaskStatus(olTaskStatus As OutlookTaskStatus) As Status
        ' OrderBy is stable and every match has the same ID, so the result is the first matching
        ' status in list order. The match is on ID, not OutlookStatus. When no status has that ID,
        ' a fresh NotStarted status is returned that is not part of States.
        Return States.OrderBy(Function(x) x.ID).Where(Function(x) x.ID = olTaskStatus).FirstOrDefault(New Status(OutlookTaskStatus.NotStarted))
    End Function
    ''' <summary>
    ''' The loop runs to the end and overwrites status on each hit, so with duplicate IDs the last
    ''' one in States wins. No hit returns Nothing.
    ''' </summary>
    Public Function GetStatus(id As Integer) As Status
        Dim status As Status = Nothing
        For Each tmp As Status In States
            If tmp.ID = id Then
                status = tmp
            Else
                Continue For
            End If
        Next
        Return status
    End Function
    ''' <param name="name">Name des Status</param>
    ''' <returns>Status</returns>
    Public Function GetStatus(name As String) As Status
        ' With Option Infer this variable is typed Object and is converted back to Status on
        ' return. As with the ID overload, the last status with this name wins and no hit gives
        ' Nothing.
        Dim status = Nothing
        For Each tmp As Status In States
            If tmp.Name = name Then
                status = tmp
            Else
                Continue For
            End If
        Next
        Return status
    End Function
    Public Function ContainsTimeUser() As Boolean
        Dim found As Boolean = False
        ' This is True when at least one user has ElledexTime, inactive users included.
        For Each tmpUser In Users
            If tmpUser.ElledexTime Then
                found = True
            Else
                Continue For
            End If
        Next
        Return found
    End Function

    ''' <summary>
    ''' Nameless users are removed here as well as on load, so a user added in an editor and left
    ''' blank is not written. A failure in that removal is swallowed, and the file is still written
    ''' with the users as they stand.
    ''' </summary>
    Public Sub Save(path As String)
        Try
            Users.RemoveWhere(Function(x) x.Name.IsEmptyOrWhiteSpace)
        Catch ex As Exception

        End Try


        Me.SaveToFile(path)
    End Sub
    ''' <summary>
    ''' The throwaway instance serves only as the receiver for LoadFromFile; the loaded object is
    ''' what gets checked and returned. CheckMDBEntries edits that object in place, so its return
    ''' value is not needed here.
    ''' </summary>
    Public Shared Function LoadMasterData(path As String) As MasterData
        Dim master As New MasterData
        Dim masterDB As MasterData = master.LoadFromFile(path)
        CheckMDBEntries(masterDB)

        Return masterDB
    End Function
    ''' <summary>
    ''' Imports lists from an Access .mdb through the Jet 4.0 OLE DB provider, which exists only for
    ''' 32-bit processes. Rows are appended without clearing the lists first, so running it on a
    ''' loaded instance duplicates entries. It returns False when the file is missing or a table
    ''' read fails. In the second case a message box shows the error, and everything read before the
    ''' failure stays in the lists.
    ''' </summary>
    Public Function LoadOldMDB(ByVal MDBPath As String) As Boolean

        Try

            If Not System.IO.File.Exists(MDBPath) Then Return False

            Dim Dbt_DbFile As New OleDb.OleDbDataAdapter
            Dim DB_AdrFeld As DataTable
            Dim DR_DbFile As DataRow
            ' The connection is never opened here; DataAdapter.Fill opens a closed connection for
            ' its query and closes it again.
            Dim Dbcon_Main As New OleDb.OleDbConnection

            '**Connection herstellen
            Dbcon_Main.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;User ID=Admin;Data Source={0}".FormatWith(MDBPath)


            'AdrFelder einlesen

            For i As Integer = 1 To 8
                ' Tables AdresseAdrFeld1 to AdresseAdrFeld8 each feed one list, and the value
                ' column carries the same number. For example, table AdresseAdrFeld3 is read from
                ' column AdrFeld3 into AdrField3.
                Dbt_DbFile.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM AdresseAdrFeld" & i.ToString, Dbcon_Main)

                DB_AdrFeld = New DataTable
                Dbt_DbFile.Fill(DB_AdrFeld) ' Festlegen der Datenquelle
                Dbt_DbFile.Dispose() 'ADO Objekt Freigeben

                For Each DR_DbFile In DB_AdrFeld.Rows 'Lesen der Tabelleneinträge

                    ' Each row has its own Try, so a bad row is dropped without ending the table.
                    ' DataRow.IsNull throws ArgumentException for a column the table lacks, which
                    ' also lands here.
                    Try

                        Dim adrField As New AdrField
                        If DR_DbFile.IsNull("AdrFeld" & i.ToString) Then Continue For

                        adrField.Name = DR_DbFile.Item("AdrFeld" & i.ToString)

                        Select Case i
                            Case 1 : AdrField1.Add(adrField)
                            Case 2 : AdrField2.Add(adrField)
                            Case 3 : AdrField3.Add(adrField)
                            Case 4 : AdrField4.Add(adrField)
                            Case 5 : AdrField5.Add(adrField)
                            Case 6 : AdrField6.Add(adrField)
                            Case 7 : AdrField7.Add(adrField)
                            Case 8 : AdrField8.Add(adrField)
                        End Select

                        ' The field is already in its list, but setting Description afterwards
                        ' still reaches it because the list holds the same object. The separate
                        ' Try keeps a table without a Beschreibung column from losing the field.
                        Try

                            If Not DR_DbFile.IsNull("Beschreibung") Then adrField.Description = DR_DbFile.Item("Beschreibung")

                        Catch ex As Exception
                        End Try

                    Catch ex As Exception
                    End Try


                Next

            Next

            Dbt_DbFile.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM Nummer", Dbcon_Main)

            DB_AdrFeld = New DataTable
            Dbt_DbFile.Fill(DB_AdrFeld) ' Festlegen der Datenquelle

            For Each DR_DbFile In DB_AdrFeld.Rows 'Lesen der Tabelleneinträge


                Try
                    ' Item returns Object, which is converted to String on Add. A null RechnungNr
                    ' is skipped.
                    If Not DR_DbFile.IsNull("RechnungNr") Then Me.InvoiceNumbers.Add(DR_DbFile.Item("RechnungNr"))
                Catch ex As Exception
                End Try


            Next


            '**Tätigkeiten einlesen
            Dbt_DbFile.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM Taetigkeiten", Dbcon_Main)

            DB_AdrFeld = New DataTable
            Dbt_DbFile.Fill(DB_AdrFeld) ' Festlegen der Datenquelle

            For Each DR_DbFile In DB_AdrFeld.Rows 'Lesen der Tabelleneinträge

                Try

                    ' Only rows with a Taetigkeit value become a Work. Each cost column is read in
                    ' its own Try, so a missing or unconvertible cost leaves that cost at 0 while
                    ' the Work is still added.
                    If DR_DbFile.IsNull("Taetigkeit") Then Continue For
                    Dim tmpWork As New Work
                    tmpWork.Name = DR_DbFile.Item("Taetigkeit")

                    Try
                        If Not DR_DbFile.IsNull("KostensatzIntern") Then tmpWork.CostIntern = DR_DbFile.Item("KostensatzIntern")
                    Catch ex As Exception
                    End Try

                    Try
                        If Not DR_DbFile.IsNull("Kostensatz") Then tmpWork.Cost = DR_DbFile.Item("Kostensatz")
                    Catch ex As Exception
                    End Try


                    ' Names are not checked for duplicates here; GetWorkingsAsDictionary keeps
                    ' the first Work of each name.
                    Me.Workings.Add(tmpWork)

                Catch ex As Exception
                End Try


            Next

            '**Indexe einlesen
            For i As Integer = 1 To 6
                ' Tables VorgangIndex1 to VorgangIndex6 fill Index1 to Index6, with the value
                ' column numbered like the table; for example, VorgangIndex2 is read from column
                ' Index2.
                Dbt_DbFile.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM VorgangIndex" & i.ToString, Dbcon_Main)

                DB_AdrFeld = New DataTable
                Dbt_DbFile.Fill(DB_AdrFeld) ' Festlegen der Datenquelle
                Dbt_DbFile.Dispose() 'ADO Objekt Freigeben

                For Each DR_DbFile In DB_AdrFeld.Rows 'Lesen der Tabelleneinträge

                    Try

                        If DR_DbFile.IsNull("Index" & i.ToString) Then Continue For

                        Dim tmpIndex As New Index

                        tmpIndex.Name = DR_DbFile.Item("Index" & i.ToString)

                        Try
                            If Not DR_DbFile.IsNull("Beschreibung") Then tmpIndex.Description = DR_DbFile.Item("Beschreibung")
                        Catch ex As Exception
                        End Try


                        Try
                            ' Columns.Contains is checked first, so a table without a preset
                            ' column leaves that default unset. The six preset columns map in
                            ' order onto this entry's own Index1 to Index6 templates.
                            If DB_AdrFeld.Columns.Contains("VorbelegungIndex1") Then If Not DR_DbFile.IsNull("VorbelegungIndex1") Then tmpIndex.Index1.DefaultValue = DR_DbFile.Item("VorbelegungIndex1")
                        Catch ex As Exception
                        End Try
                        Try
                            If DB_AdrFeld.Columns.Contains("VorbelegungIndex2") Then If Not DR_DbFile.IsNull("VorbelegungIndex2") Then tmpIndex.Index2.DefaultValue = DR_DbFile.Item("VorbelegungIndex2")
                        Catch ex As Exception
                        End Try
                        Try
                            If DB_AdrFeld.Columns.Contains("VorbelegungIndex3") Then If Not DR_DbFile.IsNull("VorbelegungIndex3") Then tmpIndex.Index3.DefaultValue = DR_DbFile.Item("VorbelegungIndex3")
                        Catch ex As Exception
                        End Try
                        Try
                            If DB_AdrFeld.Columns.Contains("VorbelegungIndex4") Then If Not DR_DbFile.IsNull("VorbelegungIndex4") Then tmpIndex.Index4.DefaultValue = DR_DbFile.Item("VorbelegungIndex4")
                        Catch ex As Exception
                        End Try
                        Try
                            If DB_AdrFeld.Columns.Contains("VorbelegungIndex5") Then If Not DR_DbFile.IsNull("VorbelegungIndex5") Then tmpIndex.Index5.DefaultValue = DR_DbFile.Item("VorbelegungIndex5")
                        Catch ex As Exception
                        End Try
                        Try
                            If DB_AdrFeld.Columns.Contains("VorbelegungIndex6") Then If Not DR_DbFile.IsNull("VorbelegungIndex6") Then tmpIndex.Index6.DefaultValue = DR_DbFile.Item("VorbelegungIndex6")
                        Catch ex As Exception
                        End Try

                        ' The Index joins its list only after all its presets are set; a row that
                        ' throws before this point is dropped by the row's Try.
                        Select Case i
                            Case 1 : Index1.Add(tmpIndex)
                            Case 2 : Index2.Add(tmpIndex)
                            Case 3 : Index3.Add(tmpIndex)
                            Case 4 : Index4.Add(tmpIndex)
                            Case 5 : Index5.Add(tmpIndex)
                            Case 6 : Index6.Add(tmpIndex)
                        End Select
                    Catch ex As Exception
                    End Try


                Next

            Next

            '**Betreff einlesen
            Dbt_DbFile.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM VorgangBetreff", Dbcon_Main)

            DB_AdrFeld = New DataTable
            Dbt_DbFile.Fill(DB_AdrFeld) ' Festlegen der Datenquelle
            Dbt_DbFile.Dispose() 'ADO Objekt Freigeben

            For Each DR_DbFile In DB_AdrFeld.Rows 'Lesen der Tabelleneinträge
                Try
                    ' Subject rows read the six preset columns without a Columns.Contains check. A
                    ' missing column makes IsNull throw, and that column's own Try absorbs the
                    ' exception. VorbelegungLangtext and VorbelegungDocVorlage fill Body and
                    ' Template.
                    If DR_DbFile.IsNull("Betreff") Then Continue For
                    Dim tmpSubject As New Subject
                    tmpSubject.Name = DR_DbFile.Item("Betreff")

                    Try
                        If Not DR_DbFile.IsNull("Beschreibung") Then tmpSubject.Description = DR_DbFile.Item("Beschreibung")
                    Catch ex As Exception
                    End Try
                    Try
                        If Not DR_DbFile.IsNull("VorbelegungIndex1") Then tmpSubject.Index1.DefaultValue = DR_DbFile.Item("VorbelegungIndex1")
                    Catch ex As Exception
                    End Try
                    Try
                        If Not DR_DbFile.IsNull("VorbelegungIndex2") Then tmpSubject.Index2.DefaultValue = DR_DbFile.Item("VorbelegungIndex2")
                    Catch ex As Exception
                    End Try
                    Try
                        If Not DR_DbFile.IsNull("VorbelegungIndex3") Then tmpSubject.Index3.DefaultValue = DR_DbFile.Item("VorbelegungIndex3")
                    Catch ex As Exception
                    End Try
                    Try
                        If Not DR_DbFile.IsNull("VorbelegungIndex4") Then tmpSubject.Index4.DefaultValue = DR_DbFile.Item("VorbelegungIndex4")
                    Catch ex As Exception
                    End Try
                    Try
                        If Not DR_DbFile.IsNull("VorbelegungIndex5") Then tmpSubject.Index5.DefaultValue = DR_DbFile.Item("VorbelegungIndex5")
                    Catch ex As Exception
                    End Try
                    Try
                        If Not DR_DbFile.IsNull("VorbelegungIndex6") Then tmpSubject.Index6.DefaultValue = DR_DbFile.Item("VorbelegungIndex6")
                    Catch ex As Exception
                    End Try
                    Try
                        If Not DR_DbFile.IsNull("VorbelegungLangtext") Then tmpSubject.Body = DR_DbFile.Item("VorbelegungLangtext")
                    Catch ex As Exception
                    End Try
                    Try
                        If Not DR_DbFile.IsNull("VorbelegungDocVorlage") Then tmpSubject.Template = DR_DbFile.Item("VorbelegungDocVorlage")
                    Catch ex As Exception
                    End Try

                    Me.Subjects.Add(tmpSubject)

                Catch ex As Exception
                End Try

            Next

            '**Zuständige einlesen
            Dbt_DbFile.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM VorgangZustaendig", Dbcon_Main)

            DB_AdrFeld = New DataTable
            Dbt_DbFile.Fill(DB_AdrFeld) ' Festlegen der Datenquelle
            Dbt_DbFile.Dispose() 'ADO Objekt Freigeben

            For Each DR_DbFile In DB_AdrFeld.Rows 'Lesen der Tabelleneinträge

                Try

                    ' A user row needs a Zustaendig value, which becomes the stored name. Every
                    ' other column is optional and read in its own Try, so one bad value loses
                    ' only that property.
                    If DR_DbFile.IsNull("Zustaendig") Then Continue For
                    Dim tmpUser As New User
                    tmpUser.Name = DR_DbFile.Item("Zustaendig")

                    Try
                        If Not DR_DbFile.IsNull("Firma") Then tmpUser.CompanyName = DR_DbFile.Item("Firma")
                    Catch ex As Exception
                    End Try
                    Try
                        If Not DR_DbFile.IsNull("Abteilung") Then tmpUser.Department = DR_DbFile.Item("Abteilung")
                    Catch ex As Exception
                    End Try
                    Try
                        If Not DR_DbFile.IsNull("Tel") Then tmpUser.Telephone = DR_DbFile.Item("Tel")
                    Catch ex As Exception
                    End Try
                    Try
                        If Not DR_DbFile.IsNull("Fax") Then tmpUser.Fax = DR_DbFile.Item("Fax")
                    Catch ex As Exception
                    End Try
                    Try
                        If Not DR_DbFile.IsNull("Funk") Then tmpUser.Mobil = DR_DbFile.Item("Funk")
                    Catch ex As Exception
                    End Try
                    Try
                        If Not DR_DbFile.IsNull("Email") Then tmpUser.EMail = DR_DbFile.Item("Email")
                    Catch ex As Exception
                    End Try
                    Try
                        If Not DR_DbFile.IsNull("Strasse") Then tmpUser.Street = DR_DbFile.Item("Strasse")
                    Catch ex As Exception
                    End Try
                    Try
                        If Not DR_DbFile.IsNull("PlzOrt") Then tmpUser.PLZCity = DR_DbFile.Item("PlzOrt")
                    Catch ex As Exception
                    End Try
                    Try
                        If Not DR_DbFile.IsNull("Kurzzeichen") Then tmpUser.ShortSign = DR_DbFile.Item("Kurzzeichen")
                    Catch ex As Exception
                    End Try
                    Try
                        If Not DR_DbFile.IsNull("KostensatzMitarbeiter") Then tmpUser.CostEmployee = DR_DbFile.Item("KostensatzMitarbeiter")
                    Catch ex As Exception
                    End Try
                    Try
                        ' Modul1 and Modul2 map to ElledexTime and Seminarverwaltung.
                        If Not DR_DbFile.IsNull("Modul1") Then tmpUser.ElledexTime = CBool(DR_DbFile.Item("Modul1"))
                    Catch ex As Exception
                    End Try
                    Try
                        ' CBool accepts a Boolean or numeric column value, and any nonzero number
                        ' reads as True.
                        If Not DR_DbFile.IsNull("Modul2") Then tmpUser.Seminarverwaltung = CBool(DR_DbFile.Item("Modul2"))
                    Catch ex As Exception
                    End Try

                    Me.Users.Add(tmpUser)

                Catch ex As Exception
                End Try

            Next


            Dbt_DbFile.Dispose()

            Return True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        Return False

    End Function
    ''' <summary>
    ''' Brings a loaded object into the state the rest of the class expects. It removes nameless
    ''' users, seeds salutations, academic titles, job titles, title predicates, letter openings and
    ''' endings, statuses and activity buttons, and normalises Work names. Each list is seeded only
    ''' when it is empty, so once a list keeps even one entry its defaults are not restored. Each
    ''' step has its own Try, so a failing step does not stop the steps after it.
    ''' </summary>
    Private Shared Function CheckMDBEntries(ByRef masterDB As MasterData) As MasterData
        Try
            masterDB.Users.RemoveWhere(Function(x) x.Name.IsEmptyOrWhiteSpace)
        Catch ex As Exception

        End Try

        Try
            If masterDB.Salutions.Count = 0 Then
                masterDB.Salutions.Add(New AdrField With {.Name = "Eheleute"})
                masterDB.Salutions.Add(New AdrField With {.Name = "Familie"})
                masterDB.Salutions.Add(New AdrField With {.Name = "Frau"})
                masterDB.Salutions.Add(New AdrField With {.Name = "Herr"})
                masterDB.Salutions.Add(New AdrField With {.Name = "Miss"})
                masterDB.Salutions.Add(New AdrField With {.Name = "Mr."})
                masterDB.Salutions.Add(New AdrField With {.Name = "Mrs."})
                masterDB.Salutions.Add(New AdrField With {.Name = "Ms."})
            End If
        Catch ex As Exception

        End Try
        Try
            If masterDB.TitleAcademic.Count = 0 Then
                masterDB.TitleAcademic.Add(New AdrField With {.Name = "Prof."})
                masterDB.TitleAcademic.Add(New AdrField With {.Name = "Prof. Dr."})
                masterDB.TitleAcademic.Add(New AdrField With {.Name = "Dr."})
                masterDB.TitleAcademic.Add(New AdrField With {.Name = "Dr.-Ing."})
                masterDB.TitleAcademic.Add(New AdrField With {.Name = "Dipl.-Ing."})
                masterDB.TitleAcademic.Add(New AdrField With {.Name = "Dipl.-Kfm."})
            End If
        Catch ex As Exception

        End Try
        Try
            If masterDB.JobTitle.Count = 0 Then
                masterDB.JobTitle.Add(New AdrField With {.Name = "Abgeordnete"})
                masterDB.JobTitle.Add(New AdrField With {.Name = "Abgeordneter"})
                masterDB.JobTitle.Add(New AdrField With {.Name = "Abteilungsleiter"})
                masterDB.JobTitle.Add(New AdrField With {.Name = "Abteilungsleiterin"})
                masterDB.JobTitle.Add(New AdrField With {.Name = "Aufsichtsrat"})
                masterDB.JobTitle.Add(New AdrField With {.Name = "Aufsichtsratsvorsitzende"})
                masterDB.JobTitle.Add(New AdrField With {.Name = "Aufsichtsratsvorsitzender"})
                masterDB.JobTitle.Add(New AdrField With {.Name = "Bereichlseiterin"})
                masterDB.JobTitle.Add(New AdrField With {.Name = "Bereichsleiter"})
                masterDB.JobTitle.Add(New AdrField With {.Name = "Bundesministerin"})
                masterDB.JobTitle.Add(New AdrField With {.Name = "Bundesminister"})
                masterDB.JobTitle.Add(New AdrField With {.Name = "Geschäftsführerin"})
                masterDB.JobTitle.Add(New AdrField With {.Name = "Geschäftsführer"})
                masterDB.JobTitle.Add(New AdrField With {.Name = "Ministerin"})
                masterDB.JobTitle.Add(New AdrField With {.Name = "Minister"})
                masterDB.JobTitle.Add(New AdrField With {.Name = "Präsidentin"})
                masterDB.JobTitle.Add(New AdrField With {.Name = "Präsident"})
                masterDB.JobTitle.Add(New AdrField With {.Name = "Referatsleiterin"})
                masterDB.JobTitle.Add(New AdrField With {.Name = "Referatsleiter"})
                masterDB.JobTitle.Add(New AdrField With {.Name = "Vorsitzende"})
                masterDB.JobTitle.Add(New AdrField With {.Name = "Vorsitzender"})
                masterDB.JobTitle.Add(New AdrField With {.Name = "Vorstand"})
                masterDB.JobTitle.Add(New AdrField With {.Name = "Vorstandssprecherin"})
                masterDB.JobTitle.Add(New AdrField With {.Name = "Vorstandssprecher"})
                masterDB.JobTitle.Add(New AdrField With {.Name = "Vorstandsvorsitzende"})
                masterDB.JobTitle.Add(New AdrField With {.Name = "Vorstandsvorsitzender"})
            End If
        Catch ex As Exception

        End Try
        Try
            If masterDB.TitlePredicate.Count = 0 Then
                masterDB.TitlePredicate.Add(New AdrField With {.Name = "Ihre Exzellenz"})
                masterDB.TitlePredicate.Add(New AdrField With {.Name = "Ihre Exzellenzen"})
                masterDB.TitlePredicate.Add(New AdrField With {.Name = "Ihre Königliche Hoheit"})
                masterDB.TitlePredicate.Add(New AdrField With {.Name = "Ihre Königlichen Hoheiten"})
                masterDB.TitlePredicate.Add(New AdrField With {.Name = "Ihre Majestät"})
                masterDB.TitlePredicate.Add(New AdrField With {.Name = "Ihre Majestäten"})
                masterDB.TitlePredicate.Add(New AdrField With {.Name = "Präsident"})
                masterDB.TitlePredicate.Add(New AdrField With {.Name = "Präsidentin"})
                masterDB.TitlePredicate.Add(New AdrField With {.Name = "Seine Exzellenz"})
                masterDB.TitlePredicate.Add(New AdrField With {.Name = "Seine Königliche Hoheit"})
                masterDB.TitlePredicate.Add(New AdrField With {.Name = "Seine Majestät"})
            End If
        Catch ex As Exception

        End Try
        Try
            If masterDB.LetterSalution.Count = 0 Then
                ' Stored as plain text with their brace placeholders intact; nothing in this class
                ' expands them.
                masterDB.LetterSalution.Add(New AdrField With {.Name = "Sehr geehrte{$""Herr""|""Mr"";""r"";""""$} {Title} {LastName}"})
                masterDB.LetterSalution.Add(New AdrField With {.Name = "Sehr geehrte{$""Herr""|""Mr"";""r"";""""$} {Title} {$""Familie"";"""";""{TitleAcademic} ""$}{LastName}"})
                masterDB.LetterSalution.Add(New AdrField With {.Name = "Liebe{$""Herr""|""Mr"";""r"";""""$} {FirstName}"})
                masterDB.LetterSalution.Add(New AdrField With {.Name = "Hello {Title} {LastName}"})
                masterDB.LetterSalution.Add(New AdrField With {.Name = "Hello {FirstName}"})
                masterDB.LetterSalution.Add(New AdrField With {.Name = "Hallo {Title} {LastName}"})
                masterDB.LetterSalution.Add(New AdrField With {.Name = "Hallo {FirstName}"})
                masterDB.LetterSalution.Add(New AdrField With {.Name = "Dear {Title} {LastName}"})
                masterDB.LetterSalution.Add(New AdrField With {.Name = "Sehr geehrte Damen und Herren"})
            End If
        Catch ex As Exception

        End Try
        Try
            If masterDB.LetterEnding.Count = 0 Then
                masterDB.LetterEnding.Add(New AdrField With {.Name = "Best regards"})
                masterDB.LetterEnding.Add(New AdrField With {.Name = "Liebe Grüße"})
                masterDB.LetterEnding.Add(New AdrField With {.Name = "Mit ausgezeichneter Hochachtung"})
                masterDB.LetterEnding.Add(New AdrField With {.Name = "Mit dem Ausdruck meiner ausgezeichneten Hochachtung"})
                masterDB.LetterEnding.Add(New AdrField With {.Name = "Mit dem Ausdruck meiner vorzüglichen Hochachtung"})
                masterDB.LetterEnding.Add(New AdrField With {.Name = "Mit freundlichen Grüßen"})
                masterDB.LetterEnding.Add(New AdrField With {.Name = "Mit vorzüglicher Hochachtung"})
                masterDB.LetterEnding.Add(New AdrField With {.Name = "Yours faithfully"})
                masterDB.LetterEnding.Add(New AdrField With {.Name = "Yours sincerely"})
            End If
        Catch ex As Exception

        End Try
        Try
            ' An empty list first gets an entry with ID 5. ID 5 lies outside the loop's range of 0
            ' to 4, so the loop never touches it.
            If masterDB.States.Count = 0 Then
                masterDB.States.Add(New Status(5, "Weitere möglich ..."))
            End If
            ' Each ID from 0 to 4 needs a status whose ID and OutlookStatus both equal that
            ' number. Otherwise every status with that ID is removed and a fresh one built from
            ' the enum is appended, and that constructor sets both values to i. For example, a
            ' saved status with ID 2 and OutlookStatus 1 is replaced by New Status(2). A status
            ' that already matches keeps its custom Name.
            For i As Integer = 0 To 4
                If Not masterDB.States.Any(Function(x) x.ID = i AndAlso
                                                  x.OutlookStatus = i) Then
                    masterDB.States.RemoveWhere(Function(x) x.ID = i)
                    masterDB.States.Add(New Status(CType(i, OutlookTaskStatus)))
                End If
            Next
        Catch ex As Exception
        End Try
        Try
            ' The color is stored as an ARGB Integer, which Button's Cheader, Centry and Cfooter
            ' split back into red, green and blue.
            If masterDB.ActivityButtons.Count = 0 Then
                masterDB.ActivityButtons.Add(New Button With {
                                                 .Name = "- Bis hierher bearbeitet -",
                                                 .Color = Drawing.Color.LightGreen.ToArgb})
            End If
        Catch ex As Exception
        End Try

        ' Nothing entries are skipped. A Work whose Name IsEmpty reports as empty gets the empty
        ' string as its Name.
        masterDB.Workings.ForEach(Sub(x)
                                      If x IsNot Nothing Then
                                          If x.Name.IsEmpty Then x.Name = ""
                                      End If
                                  End Sub)
        Return masterDB
    End Function

    ''' <summary>
    ''' Stand-in: Microsoft Dataverse, where the folder filters of the master data are kept online,
    ''' is a server that can't be had here; the filters stay those of MasterData.xml.
    ''' </summary>
    Public Shared Sub GetMasterFilterFromDataverse()
    End Sub

    ''' <summary>
    ''' Returns master data narrowed to one Outlook folder. Subjects, users, indexes and address
    ''' fields whose OutlookFolderPathFilter does not fit the path are removed, and inactive users
    ''' are removed too. Categories, Workings and the other lists are left as they are. A blank path
    ''' returns this same instance rather than a clone, so changes to the result then change Me.
    ''' </summary>
    Public Function GetFilteredMDB(outlookFolderPath As String) As MasterData
        If outlookFolderPath.IsEmptyOrWhiteSpace Then
            Return Me
        End If
        'Ersten two Backslash entfernen, Postfach Namen ausschließen
        outlookFolderPath = outlookFolderPath.Replace("\\", "")
        outlookFolderPath = outlookFolderPath.Replace(outlookFolderPath.GetBefore("\"), "")
        ' All removals below run on the result of Clone, not on Me's own lists.
        Dim filteredMasterData As MasterData = Me.Clone
        ' The delegate returns True for entries to remove. A blank filter gives False, so entries
        ' without a filter remain for every folder. A non-blank filter is split at ";", so
        ' "Vertrieb;Einkauf" becomes the two parts "Vertrieb" and "Einkauf". The entry is removed
        ' when ContainsAny reports none of those parts in the path.
        Dim getFiterdFolders As FolderFilter(Of String, Boolean) = Function(folderFilter) Not folderFilter.IsEmptyOrWhiteSpace AndAlso (Not folderFilter.IsNotEmptyOrWhiteSpace OrElse Not outlookFolderPath.ContainsAny(folderFilter.Split(";").IgnoreNulls.ToArray))

        filteredMasterData.Subjects.RemoveWhere(Function(x) getFiterdFolders.Invoke(x.OutlookFolderPathFilter))
        ' Subject names that end in ":" (trailing spaces ignored) lose every ": " and ":". For
        ' example, "Angebot: " becomes "Angebot".
        filteredMasterData.Subjects.Where(Function(x) x.Name.IsNotEmpty AndAlso x.Name.TrimEnd.EndsWith(":")).ForEach(Sub(x) x.Name = x.Name.Replace(": ", "").Replace(":", ""))
        filteredMasterData.Users.RemoveWhere(Function(x) x.Inactiv OrElse getFiterdFolders.Invoke(x.OutlookFolderPathFilter))

        For i = 1 To 6
            ' Lists are fetched by property name, so Index1 to Index6 and AdrField1 to AdrField8
            ' must keep exactly these names for this loop and the next one to find them.
            Dim getIndex As BindingList(Of Index) = filteredMasterData.GetPropertyValue(Of BindingList(Of Index))($"Index{i}")
            getIndex.RemoveWhere(Function(x) getFiterdFolders.Invoke(x.OutlookFolderPathFilter))
        Next
        For i = 1 To 8
            Dim getAdrfilters As BindingList(Of AdrField) = filteredMasterData.GetPropertyValue(Of BindingList(Of AdrField))($"AdrField{i}")
            getAdrfilters.RemoveWhere(Function(x) getFiterdFolders.Invoke(x.OutlookFolderPathFilter))
        Next

        Return filteredMasterData
    End Function

    ''' <summary>
    ''' Erstellt deep clone
    ''' </summary>
    Public Function Clone() As MasterData
        Return CloneDeepFactory.CloneDeep(Of MasterData)(Me)
    End Function

    ''' <summary>
    ''' One selectable entry of an address-type list. The same class serves AdrField1 to AdrField8
    ''' and the salutation, title, job and letter lists. Each entry carries eight AdrFieldTemplate
    ''' settings, reachable by number through GetAdrFieldTemplate.
    ''' </summary>
    <System.Serializable()> _
    Public Class AdrField
        <DisplayName("Name")>
        Public Property Name As String
        <DisplayName("Beschreibung")>
        Public Property Description As String
        Public Property AdrField1 As New AdrFieldTemplate
        Public Property AdrField2 As New AdrFieldTemplate
        Public Property AdrField3 As New AdrFieldTemplate
        Public Property AdrField4 As New AdrFieldTemplate
        Public Property AdrField5 As New AdrFieldTemplate
        Public Property AdrField6 As New AdrFieldTemplate
        Public Property AdrField7 As New AdrFieldTemplate
        Public Property AdrField8 As New AdrFieldTemplate
        ''' <summary>
        ''' IsSelected is XmlIgnore, so it does not survive saving and loading.
        ''' </summary>
        <Xml.Serialization.XmlIgnore>
        <DisplayName("Gefiltert")>
        Public Property IsSelected As Boolean
        <DisplayName("Outlook Ordnerpfad Filter")>
        Public Property OutlookFolderPathFilter As String
        ''' <summary>An inactive entry is no longer offered (as a salutation).</summary>
        <DisplayName("Inaktiv")>
        Public Property IsInactive As Boolean

        Public Overrides Function ToString() As String
            Return Name
        End Function
        ''' <summary>
        ''' Reads the property named "AdrField" plus the number, so 3 gives AdrField3. An index
        ''' outside 1 to 8 gives Nothing rather than an exception.
        ''' </summary>
        Public Function GetAdrFieldTemplate(index As Integer) As AdrFieldTemplate
            If index.IsBetween(1, 8) Then
                Return Me.GetPropertyValue("AdrField" & index.ToString)
            Else
                Return Nothing
            End If
        End Function
    End Class
    <System.Serializable()> _
    Public Class AdrFieldTemplate
        Public Property DefaultValue As String
        Public Property ItemsString As String
        <Xml.Serialization.XmlIgnore>
        Public ReadOnly Property Items As IEnumerable(Of String)
            Get
                ' The LINQ query is deferred, so Items reflects ItemsString at the moment it is
                ' enumerated. For example, "Herr; Frau;; " yields "Herr" and "Frau": blank parts
                ' are dropped and the rest are trimmed. Items is XmlIgnore, so only ItemsString is
                ' stored.
                Return ItemsString.IfEmpty("").Split(";").Where(Function(x) Not x.IsEmptyOrWhiteSpace).Select(Function(x) x.Trim)
            End Get
        End Property
    End Class
    <System.Serializable()> _
    Public Class User
        ''' <summary>
        ''' Benutzerbezeichner
        ''' </summary>
        Private _name As String
        ''' <summary>
        ''' The setter always stores the raw value, but the getter returns it only while the shared
        ''' UserNameExpression is blank. Otherwise the name comes from GetUserNameFromExpression
        ''' applied to this user, and the stored value is the fallback when that result is blank.
        ''' Reading Name back after setting it can therefore give a different string.
        ''' </summary>
        Public Overloads Property Name As String
            Get
                If UserNameExpression.IsEmptyOrWhiteSpace Then
                    Return _name
                Else
                    Return Me.GetUserNameFromExpression(UserNameExpression).IfEmptyOrWhiteSpace(_name)
                End If
            End Get
            Set(value As String)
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
        Public Property AdminModus As Boolean
        Public Property Comment As String
        Public Property ID As String
        Public Property Location As String
        Public Property Inactiv As Boolean
        Public Property Position As String
        Private _masterDataUser As Boolean = True
        ''' <summary>
        ''' Reads True whenever AdminModus is True, whatever was set, and the stored flag starts as
        ''' True. For example, setting False on an admin user still reads True.
        ''' </summary>
        Public Property MasterDataUser As Boolean
            Get
                Return _masterDataUser OrElse AdminModus
            End Get
            Set(value As Boolean)
                _masterDataUser = value
            End Set
        End Property
        Public Property DummyUser As Boolean
        <Xml.Serialization.XmlIgnore>
        Public Property IsNotInMDB As Boolean
        Public Property DeleteLocalCategories As Boolean
        Public Property SQLConnectionString As String
        Public Property CanStartIndexer As Boolean
        Public Property TaskViewXMLFileName As String
        Public Property ContactViewXMLFileName As String
        Public Property Picture As String
        Public Property Signature As String
        Public Property AccountName As String
        Public Property OutlookFolderPathFilter As String
        Public Property IP As New ElledexPhone
        Public Property DashboardXMLFileNames As String
        <DisplayName("Vorgangsbearbeitung")>
        Public Property IsContactModulTaskUser As Boolean
        <DisplayName("Event Admin")>
        Public Property IsEventManagementAdmin As Boolean


        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class
    <System.Serializable>
    Public Class ElledexPhone
        Public Property TKName As String
        Public Property Nebenstelle As String
        Public Property NumberToAddDialingDisplay As String
    End Class
    ''' <summary>
    ''' Cost and CostIntern start at 0 and stay 0 when LoadOldMDB finds no value for them.
    ''' </summary>
    <System.Serializable()> _
    Public Class Work ' Tätigkeiten
        Public Property Name As String
        Public Property Cost As Decimal = 0
        Public Property CostIntern As Decimal = 0

    End Class
    ''' <summary>
    ''' Selected is XmlIgnore, and Indexname mirrors Name, so neither adds anything to the stored
    ''' data.
    ''' </summary>
    <System.Serializable()>
    Public Class Index
        Inherits IndexBase
        <Xml.Serialization.XmlIgnore>
        Public Property Selected As Boolean
        Public Property WithOutPreSelectionInvisible As Boolean
        Public Property StartElledexTimer As Boolean
        Public Property UseActualWorkTimer As Boolean
        ''' <summary>The entry's name, as 009 looks it up.</summary>
        <Xml.Serialization.XmlIgnore>
        Public ReadOnly Property Indexname As String
            Get
                Return Name
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Common base of Index and Subject: a named entry with six IndexList presets and the folder
    ''' filter that GetFilteredMDB tests.
    ''' </summary>
    <System.Serializable()>
    Public Class IndexBase
        Public Property Name As String
        Public Property Description As String
        Public Property Index1 As New IndexList
        Public Property Index2 As New IndexList
        Public Property Index3 As New IndexList
        Public Property Index4 As New IndexList
        Public Property Index5 As New IndexList
        Public Property Index6 As New IndexList
        <DisplayName("Outlook Ordnerpfad Filter")>
        Public Property OutlookFolderPathFilter As String

        Public Overrides Function ToString() As String
            Return Name
        End Function
        ''' <summary>
        ''' Works like AdrField.GetAdrFieldTemplate but is limited to 1 to 6, so 2 gives Index2
        ''' while 0 or 7 give Nothing.
        ''' </summary>
        Public Function GetIndexTemplate(index As Integer) As IndexList
            If index.IsBetween(1, 6) Then
                Return Me.GetPropertyValue("Index" & index.ToString)
            Else
                Return Nothing
            End If
        End Function
    End Class
    <System.Serializable()> _
    Public Class IndexList
        Public Property DefaultValue As String
        Public Property SelectionString As String
    End Class
    <System.Serializable()> _
    Public Class Subject
        Inherits IndexBase
        Public Property Body As String
        Public Property Template As String
        Public Property Importance As Integer = 1
        Public Property Status As Integer
        Public Property User As String
        ''' <summary>
        ''' XmlSerializer does not write a TimeSpan's value, so DueDate and Reminder are XmlIgnore
        ''' and are persisted through DueDateTicks and ReminderTicks. For example, one day is
        ''' 864,000,000,000 ticks.
        ''' </summary>
        <Xml.Serialization.XmlIgnore>
        Public Property DueDate As TimeSpan
            Get
                Dim duetime As New TimeSpan(DueDateTicks)
                Return duetime
            End Get
            Set(value As TimeSpan)
                DueDateTicks = value.Ticks
            End Set
        End Property
        <Xml.Serialization.XmlIgnore>
        Public Property Reminder As TimeSpan
            Get
                Dim remindertime As New TimeSpan(ReminderTicks)
                Return remindertime
            End Get
            Set(value As TimeSpan)
                ReminderTicks = value.Ticks
            End Set
        End Property
        ''' <summary>
        ''' These Long properties are the stored form of Reminder and DueDate; setting either
        ''' TimeSpan writes here, and 0 reads back as TimeSpan.Zero.
        ''' </summary>
        Public Property ReminderTicks As Long
        Public Property DueDateTicks As Long

    End Class
    <System.Serializable()> _
    Public Class Category
        Public Property Name As String
        Public Property Description As String
        Public Property ColorID As Integer = 0
        Public Property ShortcutKey As Integer = 0
        Public Property IsDeleted As Boolean
        Public Property MasterDataUserOnly As Boolean
        Public Property OutlookFolderPathFilter As String

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class
    <System.Serializable()> _
    Public Class Status
        Public Property Name As String
        <ComponentModel.DisplayName("Beschreibung")>
        Public Property Description As String
        ''' <summary>
        ''' ReadOnly(True) affects only property editors, and code can still set ID. The default of
        ''' 5 applies when the parameterless constructor is used.
        ''' </summary>
        <ComponentModel.ReadOnly(True)>
        Public Property ID As Integer = 5
        Public Property OutlookStatus As Integer = 1
        ''' <summary>
        ''' XmlSerializer, whose XmlIgnore attributes this file uses, requires a public
        ''' parameterless constructor to build objects when reading.
        ''' </summary>
        Public Sub New()

        End Sub
        ''' <summary>
        ''' Sets ID and OutlookStatus to the same enum value, which is the pairing CheckMDBEntries
        ''' checks for; the name comes from DisplayString.
        ''' </summary>
        Public Sub New(olTaskStatus As OutlookTaskStatus)
            ID = olTaskStatus
            Name = olTaskStatus.DisplayString()
            OutlookStatus = olTaskStatus
        End Sub
        ''' <summary>
        ''' OutlookStatus keeps its default of 1 here, as for the ID 5 entry that CheckMDBEntries
        ''' adds.
        ''' </summary>
        Public Sub New(id As Integer, name As String)
            Me.ID = id
            Me.Name = name
        End Sub
        Public Sub New(id As Integer, name As String, olTaskStatus As OutlookTaskStatus)
            Me.ID = id
            Me.Name = name
            Me.OutlookStatus = olTaskStatus
        End Sub
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    <System.Serializable()>
    Public Class Button

        <ComponentModel.DisplayName("Farbe")>
        Public Property Color As Integer
        Public Property Name As String
        Public Property Text As String
        Public Property ShortCutSTRG As Integer

        ' The red, green and blue parts of Color.
        <Xml.Serialization.XmlIgnore>
        Public ReadOnly Property Cheader As Integer
            Get
                ' LightGreen, the default color in CheckMDBEntries, has red 144, green 238 and
                ' blue 144, so Cheader, Centry and Cfooter read 144, 238 and 144.
                Return Drawing.Color.FromArgb(Color).R
            End Get
        End Property
        <Xml.Serialization.XmlIgnore>
        Public ReadOnly Property Centry As Integer
            Get
                Return Drawing.Color.FromArgb(Color).G
            End Get
        End Property
        <Xml.Serialization.XmlIgnore>
        Public ReadOnly Property Cfooter As Integer
            Get
                Return Drawing.Color.FromArgb(Color).B
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return Name
        End Function

    End Class

End Class
