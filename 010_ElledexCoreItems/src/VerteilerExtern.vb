' Keeps a bindable list of external recipients for an ActivityItem and stores it in three fields
' of that activity: semicolon-joined contact IDs, semicolon-joined categories, and a serialized
' list of free address-book entries. Load rebuilds the list from those fields. It queries the
' database by ID or category, appends the deserialized entries and tags each item with a
' VerteilerType. AddContact, Remove and Clear change the list and write the matching activity
' field back at once. ConvertVerteiler must run before loading so that old-format data has already
' been moved into these fields.
Imports System.ComponentModel
Imports DevExpress.Xpo
Imports PGK.Extensions

''' <summary>
''' Bindingliste für ZielpersonenController.VerteilerExtern
''' </summary>
Public Class VerteilerExtern
    Inherits BindingList(Of XPOContact)
    Sub New()
        MyBase.New
    End Sub
    Sub New(parent As ActivityItem)
        MyBase.New
        Me.Activity = parent
    End Sub

    Sub New(list As IList(Of XPOContact))
        MyBase.New(list)
    End Sub

    Public Property Activity As ActivityItem
    Public Property ListHasChanged() As Boolean
    Public Property WriteAll As Boolean

    Private _IsLoading As Boolean
    Public ReadOnly Property IsLoading As Boolean
        Get
            Return _IsLoading
        End Get
    End Property
    ''' <summary>
    ''' A Reset while the list holds items clears the flag, as after Load. Any other change,
    ''' including a Reset that leaves the list empty, sets it.
    ''' </summary>
    Private Sub VerteilerExtern_ListChanged(sender As Object, e As System.ComponentModel.ListChangedEventArgs) Handles Me.ListChanged
        If e.ListChangedType = ComponentModel.ListChangedType.Reset And Me.Count Then
            ListHasChanged = False
        Else
            ListHasChanged = True
        End If
    End Sub

    ''' <summary>
    ''' falls noch im alten Verteiler alle Kontakte gespeichert sind, werden diese in neuem Format in die Classe ActivtyItem geschrieben
    ''' </summary>
    Private Sub ConvertVerteiler()
        ' Converts the old combined string, e.g. "a@x;b@y;Kategorien: Kunde", into the new fields.
        ' Here the addresses become "a@x;b@y;" and the categories become "Kunde" (12 is the length
        ' of the marker). Blank parts from the trailing ";" are dropped.
        If Activity.IsNull Then Exit Sub
        'convert to new Format
        If Activity.VerteilerExternString.IsNotEmpty() Then
            Dim s As String = Activity.VerteilerExternString
            Dim value As String = ""
            If s.Contains("Kategorien: ") Then
                value = s.Substring(0, s.IndexOf("Kategorien: "))
                Activity.VerteilerCategories = s.Substring(s.IndexOf("Kategorien: ") + 12)
            Else
                value = s
            End If

            Dim result As New List(Of XPOContact)
            ' Old addresses are only written when no serialized list exists yet. The old string is
            ' cleared either way, so the conversion runs once.
            If Activity.VerteilerExternObject.IsEmpty() And value.IsNotEmpty() Then
                Dim addresses() = value.Split(";")
                Dim contacts = addresses.Where(Function(x As String) x.IsNotEmptyOrWhiteSpace).Distinct() _
                                                 .Select(Function(x As String) New  _
                                                               XPOContact With {.Email1Address = x}, True)
                If contacts.Any Then
                    result.AddRange(contacts)
                    Activity.VerteilerExternObject = result.SaveToString
                End If
            End If
            Activity.VerteilerExternString = ""
        End If
        ' Serialized entries that carry a contact ID are merged into VerteilerContactIDs and
        ' removed from the serialized list. The rest is saved back, and WriteAll is set to report
        ' the rewrite.
        Dim verteilerOAB = New List(Of XPOContact)(GetVerteilerOAB())

        Dim contactIds = verteilerOAB.Where(Function(x) x.OIContactID.IsNotEmptyOrWhiteSpace).Select(Function(x As XPOContact) x.OIContactID, True).Distinct()
        If contactIds.Any Then
            'ganz raus damit, sonst schmeißt XPO beim saven der Activity eine Exception raus
            Activity.VerteilerContactIDs = StringExtensions.IfEmpty(Activity.VerteilerContactIDs, "").Split(";").Where(Function(x As String) x.IsNotEmptyOrWhiteSpace).Concat(contactIds).Distinct().ToArray.JoinNotNullOrEmpty(";")
            verteilerOAB.RemoveWhere(Function(x) x.OIContactID.IsNotEmptyOrWhiteSpace)
            'den Rest wieder eintragen
            Activity.VerteilerExternObject = verteilerOAB.SaveToString
            WriteAll = True
        End If
    End Sub
    ''' <summary>
    ''' Deserializes the address-book entries. If a closing array tag is found, only the text from
    ''' the first "&lt;" through that tag and one more character (its "&gt;") is kept. If it is
    ''' missing but an item tag is present, the array is closed by hand: "...&lt;/XPOContact"
    ''' becomes "...&lt;/XPOContact&gt;&lt;/ArrayOfXPOContact&gt;".
    ''' </summary>
    Shared Function GetVerteilerOAB(verteilerExternObject As String) As IEnumerable(Of XPOContact)
        Dim result = New List(Of XPOContact)
        Dim s = verteilerExternObject
        If s.IsNotEmptyOrWhiteSpace Then
            s = s.Replace(My.Resources.VerteilerReplaceTextOld1, My.Resources.VerteilerReplaceText1)
            s = s.Replace(My.Resources.VerteilerReplaceTextOld2, My.Resources.VerteilerReplaceText2)
            s = s.Replace(My.Resources.VerteilerReplaceTextOld3, My.Resources.VerteilerReplaceText3)
            s = s.Replace(My.Resources.VerteilerReplaceTextOld4, My.Resources.VerteilerReplaceText4)
            Dim ziel = "</ArrayOfXPOContact"
            Dim v = s
            Dim startIndex = v.IndexOf("<")
            Dim endIndex = v.IndexOf(ziel)
            If endIndex = -1 Then
                endIndex = s.LastIndexOf("</XPOContact")
                If endIndex > -1 Then
                    If s.EndsWith(">") Then
                        v = v & "</ArrayOfXPOContact>"
                    Else
                        v = v & "></ArrayOfXPOContact>"
                    End If
                End If
            Else
                endIndex += ziel.Length + 1
                v = s.Substring(startIndex, endIndex - startIndex)
            End If


            result.LoadFromString(v)

        End If
        ' Every deserialized entry gets Oid -1. Load relies on this negative key to tag the
        ' entries as OAB.
        result.ForEach(Sub(x As XPOContact)
                           x.Oid = -1
                       End Sub)
        Return result
    End Function
    Private Function GetVerteilerOAB() As IEnumerable(Of XPOContact)
        If Activity.IsNull Then
            Return Enumerable.Empty(Of XPOContact)()
        Else
            Return GetVerteilerOAB(Activity.VerteilerExternObject)

        End If

    End Function

    Public Function Load() As VerteilerExtern
        ' ClearItems empties only the list. The shadowed Clear would also erase the activity
        ' fields that Load reads next.
        ClearItems()
        ConvertVerteiler()
        _IsLoading = True
        Try
            If Activity.IsNull Then Return Me

            Dim contactIds = StringExtensions.IfEmpty(Activity.VerteilerContactIDs, "").Split(";").Where(Function(x As String) x.IsNotEmptyOrWhiteSpace)
            ' Single quotes are doubled so IDs and categories stay valid criteria literals. IDs
            ' "A1;B2" and category "Kunde" give "[OIContactID] = 'A1' OR [OIContactID] = 'B2' OR
            ' Contains([Categories], 'Kunde')".
            Dim criteriaContact = contactIds.Distinct.Select(Function(x As String) "[OIContactID] = '{0}'".FormatWith(x.Replace("'", "''")), True)
            Dim categories = StringExtensions.IfEmpty(Activity.VerteilerCategories, "").Split(";").Where(Function(x As String) x.IsNotEmptyOrWhiteSpace)
            Dim criteriaCategory = categories.Select(Function(x As String) "Contains([Categories], '{0}')".FormatWith(x.Trim.Replace("'", "''")), True)

            Dim criteria = criteriaContact.Concat(criteriaCategory).ToArray.JoinNotNullOrEmpty(" OR ")
            If criteria.IsNotEmptyOrWhiteSpace Then
                Using unitOfWork As UnitOfWork = New UnitOfWork()
                    Using extContacts As XPCollection(Of XPOContact) = New XPCollection(Of XPOContact)
                        extContacts.CriteriaString = criteria
                        Me.AddRangeUnique(extContacts)
                    End Using
                End Using
            End If

            Dim VerteilerOAB = GetVerteilerOAB()
            If VerteilerOAB.Any Then
                Me.AddRangeUnique(VerteilerOAB)
            End If
            ' Tagging order matters. Items whose ID is listed become Contact and all others
            ' Category. The last pass then overrides both with OAB for entries with a negative
            ' Oid.
            Me.Where(Function(x) contactIds.Contains(x.OIContactID)).ForEach(Sub(x) x.VerteilerType = VerteilerType.Contact)
            Me.Where(Function(x) contactIds.Contains(x.OIContactID) = False).ForEach(Sub(x) x.VerteilerType = VerteilerType.Category)
            Me.Where(Function(x) x.Oid < 0).ForEach(Sub(x) x.VerteilerType = VerteilerType.OAB)
        Finally
            _IsLoading = False
        End Try

        Return Me
    End Function

    Public Function LoadAsync(Optional delay As Integer = 0) As Task(Of VerteilerExtern)
        ' Conversion runs on the caller's thread first. Load then runs on a pool thread after the
        ' delay and converts again; by then the old-format data has already been moved.
        ConvertVerteiler()
        Return Task.Run(Async Function()
                            Await Task.Delay(delay)
                            Dim result = Load()
                            Return result
                        End Function)
    End Function

    ''' <summary>
    ''' Shadows hides the base method only when it is called through this type. A call made through
    ''' a BindingList reference clears the items but leaves the activity fields intact.
    ''' </summary>
    Public Shadows Sub Clear()
        MyBase.Clear()
        If Activity.IsNull Then Exit Sub
        Me.Activity.VerteilerCategories = Nothing
        Me.Activity.VerteilerExternObject = Nothing
        Me.Activity.VerteilerContactIDs = Nothing
    End Sub
    Shadows Sub Remove(item As XPOContact)
        ' Each case rebuilds the activity field of the removed item's type from the items that
        ' remain.
        Select Case item.VerteilerType
            Case VerteilerType.Contact
                MyBase.Remove(item)

                Activity.VerteilerContactIDs = GetItems(VerteilerType.Contact).Select(Function(x As XPOContact) x.OIContactID, True).ToArray.JoinNotNullOrEmpty(";")

            Case VerteilerType.OAB
                MyBase.Remove(item)
                Activity.VerteilerExternObject = GetItems(VerteilerType.OAB).ToArray.SaveToString
            Case VerteilerType.None
                MyBase.Remove(item)
        End Select
    End Sub

    Public Function GetItems(type As VerteilerType) As IEnumerable(Of XPOContact)
        Return Me.Where(Function(x As XPOContact) x.VerteilerType = type)
    End Function
    Public Sub AddContact(item As XPOContact)

        ' A positive Oid together with a contact ID marks a database contact. Anything else is
        ' treated as a free address-book entry and serialized into VerteilerExternObject.
        If item.Oid > 0 AndAlso item.OIContactID.IsNotEmpty Then
            Dim equalityContact = Me.FirstOrDefault(Function(x) x.OIContactID.EquivalentTo(item.OIContactID))
            If equalityContact.IsNull Then
                ' A contact not yet in the list is fetched again through the default session by
                ' its key, so the list holds that session's instance.
                equalityContact = XpoDefault.Session.GetObjectByKey(Of XPOContact)(item.Oid)
                equalityContact.VerteilerType = VerteilerType.Contact
                MyBase.Add(equalityContact)
            Else
                equalityContact.VerteilerType = VerteilerType.Contact
            End If
            Activity.VerteilerContactIDs = GetItems(VerteilerType.Contact).Select(Function(x As XPOContact) x.OIContactID, True).ToArray.JoinNotNullOrEmpty(";")
            ' If the rebuilt ID list still lacks the new ID, it is appended explicitly.
            If Me.Activity.VerteilerContactIDs.Contains(item.OIContactID) = False Then
                Dim ls = GetItems(VerteilerType.Contact).Select(Function(x As XPOContact) x.OIContactID, True).ToList
                ls.AddUnique(item.OIContactID)
                Activity.VerteilerContactIDs = ls.ToArray.JoinNotNullOrEmpty(";")
            End If
        Else
            item.VerteilerType = VerteilerType.OAB
            MyBase.Add(item)
            Activity.VerteilerExternObject = GetItems(VerteilerType.OAB).ToArray.SaveToString

        End If


    End Sub

    ''' <summary>
    ''' After both fields are cleared, the reload leaves only recipients matched by category.
    ''' </summary>
    Public Async Function RemoveContactsAndOAB() As Task
        If Activity.IsNull = False Then
            Activity.VerteilerExternObject = Nothing
            Activity.VerteilerContactIDs = Nothing

            Await Me.LoadAsync()
        End If
    End Function

    ''' <summary>
    ''' After the categories are cleared, the reload leaves only listed contacts and address-book
    ''' entries.
    ''' </summary>
    Public Async Function RemoveCategories() As Task
        If Activity.IsNull = False Then
            Activity.VerteilerCategories = Nothing

            Await Me.LoadAsync()
        End If
    End Function
End Class
