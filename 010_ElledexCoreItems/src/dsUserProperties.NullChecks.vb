Partial Public Class dsUserProperties
    Partial Public Class UserPropertyRow
        ''' <summary>
        ''' The Caption and CBOValues getters already turn DBNull into Nothing; these checks let
        ''' callers test for DBNull directly.
        ''' </summary>
        Public Function IsCaptionNull() As Boolean
            Return IsNull("Caption")
        End Function

        Public Function IsCBOValuesNull() As Boolean
            Return IsNull("CBOValues")
        End Function
    End Class
End Class
