' Holds six index values, each with a matching description, and renders the values as text in two
' ways. Every setter compares with the stored value first and raises the inherited changing and
' changed notifications only when it differs. GetTextIndex reads the six values back by building
' the names Index1 through Index6 and passing them to the inherited GetValue, skipping placeholder
' entries. ToString joins the properties directly with a pipe separator. The description
' properties take part in neither output.
Namespace Properties
Public Class IndexFields
    Inherits Thinktecture.DataObjectModel.DataObject

    Private _Index1 As String
    Public Property Index1 As String
        Get
            Return _Index1
        End Get
        Set(value As String)
            ' VB string comparison treats Nothing and the empty string as equal. Switching Index1
            ' between the two therefore stores nothing and raises no notification, and the same
            ' holds for every setter in this class.
            If value = _Index1 Then Return
            OnPropertyChanging("Index1")
            _Index1 = value
            OnPropertyChanged("Index1")
        End Set
    End Property

    Private _Index2 As String
    Public Property Index2 As String
        Get
            Return _Index2
        End Get
        Set(value As String)
            If value = _Index2 Then Return
            OnPropertyChanging("Index2")
            _Index2 = value
            OnPropertyChanged("Index2")
        End Set
    End Property

    Private _Index3 As String
    Public Property Index3 As String
        Get
            Return _Index3
        End Get
        Set(value As String)
            If value = _Index3 Then Return
            OnPropertyChanging("Index3")
            _Index3 = value
            OnPropertyChanged("Index3")
        End Set
    End Property

    Private _Index4 As String
    Public Property Index4 As String
        Get
            Return _Index4
        End Get
        Set(value As String)
            If value = _Index4 Then Return
            OnPropertyChanging("Index4")
            _Index4 = value
            OnPropertyChanged("Index4")
        End Set
    End Property

    Private _Index5 As String
    Public Property Index5 As String
        Get
            Return _Index5
        End Get
        Set(value As String)
            If value = _Index5 Then Return
            OnPropertyChanging("Index5")
            _Index5 = value
            OnPropertyChanged("Index5")
        End Set
    End Property

    Private _Index6 As String
    Public Property Index6 As String
        Get
            Return _Index6
        End Get
        Set(value As String)
            If value = _Index6 Then Return
            OnPropertyChanging("Index6")
            _Index6 = value
            OnPropertyChanged("Index6")
        End Set
    End Property

    Private _IndexDescription1 As String
    Public Property IndexDescription1 As String
        Get
            Return _IndexDescription1
        End Get
        Set(value As String)
            If value = _IndexDescription1 Then Return
            OnPropertyChanging("IndexDescription1")
            _IndexDescription1 = value
            OnPropertyChanged("IndexDescription1")
        End Set
    End Property

    Private _IndexDescription2 As String
    Public Property IndexDescription2 As String
        Get
            Return _IndexDescription2
        End Get
        Set(value As String)
            If value = _IndexDescription2 Then Return
            OnPropertyChanging("IndexDescription2")
            _IndexDescription2 = value
            OnPropertyChanged("IndexDescription2")
        End Set
    End Property

    Private _IndexDescription3 As String
    Public Property IndexDescription3 As String
        Get
            Return _IndexDescription3
        End Get
        Set(value As String)
            If value = _IndexDescription3 Then Return
            OnPropertyChanging("IndexDescription3")
            _IndexDescription3 = value
            OnPropertyChanged("IndexDescription3")
        End Set
    End Property

    Private _IndexDescription4 As String
    Public Property IndexDescription4 As String
        Get
            Return _IndexDescription4
        End Get
        Set(value As String)
            If value = _IndexDescription4 Then Return
            OnPropertyChanging("IndexDescription4")
            _IndexDescription4 = value
            OnPropertyChanged("IndexDescription4")
        End Set
    End Property

    Private _IndexDescription5 As String
    Public Property IndexDescription5 As String
        Get
            Return _IndexDescription5
        End Get
        Set(value As String)
            If value = _IndexDescription5 Then Return
            OnPropertyChanging("IndexDescription5")
            _IndexDescription5 = value
            OnPropertyChanged("IndexDescription5")
        End Set
    End Property

    Private _IndexDescription6 As String
    Public Property IndexDescription6 As String
        Get
            Return _IndexDescription6
        End Get
        Set(value As String)
            If value = _IndexDescription6 Then Return
            OnPropertyChanging("IndexDescription6")
            _IndexDescription6 = value
            OnPropertyChanged("IndexDescription6")
        End Set
    End Property

    ''' <summary>
    ''' Builds a list of the non-placeholder index values in order 1 to 6, each followed by " / ".
    ''' The result ends with that separator, or is empty when no value qualifies. Example: Index1
    ''' "A", Index2 Nothing, Index3 "\" and Index4 "B" give "A / B / ".
    ''' </summary>
    Function GetTextIndex() As String
        Dim _index As String = ""
        ' Any exception in the loop is caught and discarded, and the text built so far is
        ' returned. A failure partway through yields a shorter list rather than an error.
        Try
            For i = 1 To 6
                ' The property name is built from the loop counter, so it must match the Index1 to
                ' Index6 property names exactly. A renamed property would no longer be read here.
                Dim _ind As String = Me.GetValue("Index" + i.ToString)
                ' And does not short-circuit, so all three comparisons run. A Nothing value
                ' compares equal to "" and is skipped, along with the two placeholder strings
                ' "<nicht zugeordnet>" and "\".
                If _ind <> "" And _ind <> "<nicht zugeordnet>" And _ind <> "\" Then
                    _index &= _ind & " / "
                End If
            Next
        Catch ex As Exception
        End Try
        Return _index
    End Function

    ''' <summary>
    ''' Unlike GetTextIndex, this joins the six properties with " | " and does no check for the
    ''' placeholder strings that GetTextIndex skips, and it adds no trailing separator of its own.
    ''' </summary>
    Overrides Function ToString() As String
        Return {Index1, Index2, Index3, Index4, Index5, Index6}.IgnoreNulls.ConcatWith(" | ")
    End Function

End Class
End Namespace
