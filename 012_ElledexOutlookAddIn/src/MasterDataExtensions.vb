''' <summary>
''' Fills a template's {name} placeholders from a user's properties, then strips leftover
''' punctuation from both ends.
''' </summary>
Public Module MasterDataExtensions

    Public Function GetUserNameFromExpression(obj As MasterData.User, exp As String) As String

        Try
            ' Names may contain letters, digits, underscores or pipes, as in "{LastName},
            ' {FirstName}".
            Dim matches = System.Text.RegularExpressions.Regex.Matches(exp, "\{(?'valName'[\w|]+)\}")
            For Each matchItem As System.Text.RegularExpressions.Match In matches
                If matchItem.Success Then
                    Dim valName = matchItem.Groups("valName").Value
                    Dim val As String = Nothing
                    Try
                        val = obj.GetPropertyValue(valName)
                    Catch ex As Exception

                    End Try
                    ' A failed lookup leaves val as Nothing, so Replace simply removes the
                    ' placeholder.
                    exp = exp.Replace(matchItem.Value, val)
                End If

            Next
        Catch ex As Exception

        End Try

        Try
            ' With an empty last name, ", John" becomes "John".
            exp = System.Text.RegularExpressions.Regex.Replace(exp, "\A[^\w\d]+", "")
            exp = System.Text.RegularExpressions.Regex.Replace(exp, "[^\w\d]+\Z", "")
        Catch ex As Exception

        End Try

        Return exp.IfEmpty("").Trim

    End Function

End Module
