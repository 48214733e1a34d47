' Extension helpers over address-field lists, users and master data. AdrField sequences are
' filtered on IsSelected, mapped to their names and handed to ConcatWith with a semicolon. User
' sequences are narrowed by GetActiveUsers, which the module getters at the end reuse after
' filtering on their own flag. Other helpers count admins, pick the next status ID and expand a
' name template from a user's properties.
Imports System.Runtime.CompilerServices
Imports System.Text.RegularExpressions
Imports Elledex.Core.Items.Properties
Imports MasterData

''' <summary>
''' Collection of Extensions for IEnummerable/ICollection classes
''' </summary>
<HideModuleName()> _
Public Module MasterDataExtensions

    <Extension()> _
    Public Function GetSelectedItems(obj As IEnumerable(Of AdrField)) As IEnumerable(Of AdrField)
        Return From n In obj
        Where n.IsSelected
    End Function

    <Extension()> _
    Public Function GetSelectedItemsNames(ByVal obj As IEnumerable(Of AdrField)) As IEnumerable(Of String)
        Return From n In obj.GetSelectedItems Select n.Name
    End Function

    <Extension()> _
    Public Function NamesToString(ByVal obj As IEnumerable(Of AdrField)) As String
        Return obj.GetSelectedItemsNames.ConcatWith(";")
    End Function

    ''' <summary>
    ''' Returns True only when the given user may not start the indexer while some user in the list
    ''' with an equivalent connection string may. Any exception, such as one from a null user, is
    ''' swallowed and yields False.
    ''' </summary>
    <Extension()> _
    Public Function IsIndexerDisabled(obj As IEnumerable(Of MasterData.User), user As MasterData.User) As Boolean

        Try
            If Not user.CanStartIndexer Then
                Return obj.Where(Function(x) x.SQLConnectionString.EquivalentTo(user.SQLConnectionString)).Any(Function(x) x.CanStartIndexer)
            End If
        Catch ex As Exception
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Counts every user with AdminModus, including dummy and inactive ones, unlike
    ''' GetActiveUserCount.
    ''' </summary>
    <Extension()> _
    Public Function GetAdminUserCount(ByVal obj As MasterData) As Integer
        Dim tmpCount = 0
        obj.Users.ForEach(Sub(tmpUser As MasterData.User)
                              If tmpUser.AdminModus Then
                                  tmpCount += 1
                              End If
                          End Sub)
        Return tmpCount
    End Function

    <Extension()> _
    Public Function GetActiveUserCount(ByVal obj As MasterData) As Integer
        Return obj.Users.GetActiveUsers.Count
    End Function

    <Extension()> _
    Public Function GetActiveUsers(ByVal obj As IEnumerable(Of MasterData.User)) As IEnumerable(Of MasterData.User)
        ' A user counts as active unless it is a dummy, is inactive or has a blank name.
        Return From n In obj
            Where Not (n.DummyUser Or n.Inactiv Or n.Name.IsEmptyOrWhiteSpace)
    End Function

    <Extension()> _
    Public Function GetNextStatusID(obj As MasterData) As Integer
        ' The scan starts at 5, so the result is never below 6: IDs 2, 7 and 4 give 8, and an
        ' empty list gives 6.
        Dim tmpStatusID As Integer = 5
        obj.States.ForEach(Sub(tmp As MasterData.Status) If tmp.ID > tmpStatusID Then tmpStatusID = tmp.ID)
        Return tmpStatusID + 1
    End Function

    <Extension()> _
    Public Function GetUserNameFromExpression(ByVal obj As MasterData.User, ByVal exp As String) As String
        Try
            ' Placeholders are word characters or pipes in braces, such as {FirstName} or {A|B}.
            ' Each is replaced by the property value as a string. If the lookup or cast fails, the
            ' value stays Nothing, and String.Replace then deletes the placeholder. Replace hits
            ' every occurrence, so a repeated placeholder is fully handled on its first match.
            Dim listOfMatches As MatchCollection = Regex.Matches(exp, "\{(?'valName'[\w|]+)\}")
            For Each m As Match In listOfMatches
                If m.Success Then
                    Dim propertyName As String = m.Groups("valName").Value
                    Dim tmpValue As String = Nothing
                    Try
                        tmpValue = CType(obj.GetPropertyValue(propertyName), String)
                    Catch ex As Exception
                    End Try
                    exp = exp.Replace(m.Value, tmpValue)
                End If
            Next
        Catch ex As Exception
        End Try

        Try
            ' Strips separators left dangling at either end: "{FirstName} - {LastName}" with
            ' LastName failing becomes "Ann - " and then "Ann".
            exp = Regex.Replace(exp, "\A[^\w\d]+", "")
            exp = Regex.Replace(exp, "[^\w\d]+\Z", "")
        Catch ex As Exception
        End Try

        Return exp.IfEmpty("").Trim()
    End Function

    <Extension()> _
    Public Function GetModuleTimeUsers(ByVal obj As MasterData) As IEnumerable(Of MasterData.User)
        ' Filters on the module flag first, then applies the shared active-user rules; the two
        ' getters below work the same way.
        Return obj.Users.Where(Function(x) x.ElledexTime).GetActiveUsers
    End Function

    <Extension()> _
    Public Function GetModuleEventManagementUsers(ByVal obj As MasterData) As IEnumerable(Of MasterData.User)
        Return obj.Users.Where(Function(x) x.Seminarverwaltung).GetActiveUsers
    End Function

    <Extension()> _
    Public Function GetModuleContactTaskUsers(ByVal obj As MasterData) As IEnumerable(Of MasterData.User)
        Return obj.Users.Where(Function(x) x.IsContactModulTaskUser).GetActiveUsers
    End Function

End Module
