Namespace Properties
''' <summary>
''' Eight address field values, each with a matching description; only the values take part in
''' ToString.
''' </summary>
Public Class AdrFields
    Inherits Thinktecture.DataObjectModel.DataObject

    ''' <summary>
    ''' The eight value fields start as Nothing and stay Nothing until a setter receives a non-empty
    ''' string, because a "" assignment to an unset field is skipped; that is what lets ToString
    ''' leave out a field that was never filled.
    ''' </summary>
    Private _AdrField1 As String
    Private _AdrField2 As String
    Private _AdrField3 As String
    Private _AdrField4 As String
    Private _AdrField5 As String
    Private _AdrField6 As String
    Private _AdrField7 As String
    Private _AdrField8 As String
    ''' <summary>
    ''' Description n pairs with value n by number only; nothing in this class links them, so
    ''' setting a value never changes its description or raises an event under the description's
    ''' name.
    ''' </summary>
    Private _AdrFieldDescription1 As String
    Private _AdrFieldDescription2 As String
    Private _AdrFieldDescription3 As String
    Private _AdrFieldDescription4 As String
    Private _AdrFieldDescription5 As String
    Private _AdrFieldDescription6 As String
    Private _AdrFieldDescription7 As String
    Private _AdrFieldDescription8 As String

    ''' <summary>
    ''' The getter hands back the backing field as it is, so a field never set reads as Nothing
    ''' rather than "", and callers testing with Is Nothing see a difference that the setter's
    ''' comparison ignores.
    ''' </summary>
    Public Property AdrField1() As String
        Get
            Return _AdrField1
        End Get
        Set(ByVal value As String)
            ' VB string <> treats Nothing and "" as equal, so assigning "" to an unset field
            ' raises no events and keeps Nothing. Every setter in this class follows the same
            ' rule.
            If value <> _AdrField1 Then
                ' Changing is raised before the backing field is written and Changed after it, so
                ' listeners see the old value first and the new value second.
                OnPropertyChanging("AdrField1")
                _AdrField1 = value
                ' The name passed here is a string literal, so renaming the property without
                ' editing both literals would raise the events under the old name.
                OnPropertyChanged("AdrField1")
            End If
        End Set
    End Property

    Public Property AdrField2() As String
        Get
            Return _AdrField2
        End Get
        Set(ByVal value As String)
            ' The comparison follows the project's Option Compare setting; under the default
            ' binary mode a case-only edit such as "main st" to "Main St" counts as a change and
            ' raises both events.
            If value <> _AdrField2 Then
                OnPropertyChanging("AdrField2")
                _AdrField2 = value
                OnPropertyChanged("AdrField2")
            End If
        End Set
    End Property

    Public Property AdrField3() As String
        Get
            Return _AdrField3
        End Get
        Set(ByVal value As String)
            ' Assigning the value already held raises neither event, so writing the same text
            ' twice notifies no one the second time.
            If value <> _AdrField3 Then
                OnPropertyChanging("AdrField3")
                _AdrField3 = value
                OnPropertyChanged("AdrField3")
            End If
        End Set
    End Property

    Public Property AdrField4() As String
        Get
            Return _AdrField4
        End Get
        Set(ByVal value As String)
            ' A field that once held text and was cleared to "" cannot be brought back to Nothing
            ' through this setter, since Nothing and "" compare equal and the write is skipped;
            ' only a non-empty value moves it off "".
            If value <> _AdrField4 Then
                OnPropertyChanging("AdrField4")
                _AdrField4 = value
                OnPropertyChanged("AdrField4")
            End If
        End Set
    End Property

    Public Property AdrField5() As String
        Get
            Return _AdrField5
        End Get
        Set(ByVal value As String)
            ' The check and the write are not guarded against concurrent callers, so two threads
            ' setting the same property can both pass the comparison and each raise its own pair
            ' of events.
            If value <> _AdrField5 Then
                OnPropertyChanging("AdrField5")
                _AdrField5 = value
                OnPropertyChanged("AdrField5")
            End If
        End Set
    End Property

    Public Property AdrField6() As String
        Get
            Return _AdrField6
        End Get
        Set(ByVal value As String)
            If value <> _AdrField6 Then
                OnPropertyChanging("AdrField6")
                _AdrField6 = value
                OnPropertyChanged("AdrField6")
            End If
        End Set
    End Property

    Public Property AdrField7() As String
        Get
            Return _AdrField7
        End Get
        Set(ByVal value As String)
            If value <> _AdrField7 Then
                OnPropertyChanging("AdrField7")
                _AdrField7 = value
                OnPropertyChanged("AdrField7")
            End If
        End Set
    End Property

    Public Property AdrField8() As String
        Get
            Return _AdrField8
        End Get
        Set(ByVal value As String)
            If value <> _AdrField8 Then
                OnPropertyChanging("AdrField8")
                _AdrField8 = value
                OnPropertyChanged("AdrField8")
            End If
        End Set
    End Property

    Public Property AdrFieldDescription1() As String
        Get
            Return _AdrFieldDescription1
        End Get
        Set(ByVal value As String)
            ' Description setters follow the same rule as the value setters: equal or
            ' Nothing-versus-"" writes are skipped, and a real change raises Changing, writes,
            ' then raises Changed.
            If value <> _AdrFieldDescription1 Then
                OnPropertyChanging("AdrFieldDescription1")
                _AdrFieldDescription1 = value
                OnPropertyChanged("AdrFieldDescription1")
            End If
        End Set
    End Property

    Public Property AdrFieldDescription2() As String
        Get
            Return _AdrFieldDescription2
        End Get
        Set(ByVal value As String)
            If value <> _AdrFieldDescription2 Then
                OnPropertyChanging("AdrFieldDescription2")
                _AdrFieldDescription2 = value
                OnPropertyChanged("AdrFieldDescription2")
            End If
        End Set
    End Property

    Public Property AdrFieldDescription3() As String
        Get
            Return _AdrFieldDescription3
        End Get
        Set(ByVal value As String)
            If value <> _AdrFieldDescription3 Then
                OnPropertyChanging("AdrFieldDescription3")
                _AdrFieldDescription3 = value
                OnPropertyChanged("AdrFieldDescription3")
            End If
        End Set
    End Property

    Public Property AdrFieldDescription4() As String
        Get
            Return _AdrFieldDescription4
        End Get
        Set(ByVal value As String)
            If value <> _AdrFieldDescription4 Then
                OnPropertyChanging("AdrFieldDescription4")
                _AdrFieldDescription4 = value
                OnPropertyChanged("AdrFieldDescription4")
            End If
        End Set
    End Property

    Public Property AdrFieldDescription5() As String
        Get
            Return _AdrFieldDescription5
        End Get
        Set(ByVal value As String)
            If value <> _AdrFieldDescription5 Then
                OnPropertyChanging("AdrFieldDescription5")
                _AdrFieldDescription5 = value
                OnPropertyChanged("AdrFieldDescription5")
            End If
        End Set
    End Property

    Public Property AdrFieldDescription6() As String
        Get
            Return _AdrFieldDescription6
        End Get
        Set(ByVal value As String)
            ' The order Changing, write, Changed is the same here as for every other property, so
            ' a listener can read the old description during Changing and the new one during
            ' Changed.
            If value <> _AdrFieldDescription6 Then
                OnPropertyChanging("AdrFieldDescription6")
                _AdrFieldDescription6 = value
                OnPropertyChanged("AdrFieldDescription6")
            End If
        End Set
    End Property

    Public Property AdrFieldDescription7() As String
        Get
            Return _AdrFieldDescription7
        End Get
        Set(ByVal value As String)
            If value <> _AdrFieldDescription7 Then
                OnPropertyChanging("AdrFieldDescription7")
                _AdrFieldDescription7 = value
                OnPropertyChanged("AdrFieldDescription7")
            End If
        End Set
    End Property

    Public Property AdrFieldDescription8() As String
        Get
            Return _AdrFieldDescription8
        End Get
        Set(ByVal value As String)
            ' This is the last of the sixteen setters; each one raises events only under its own
            ' property name, so a listener never learns of a change to one field through another
            ' field's name.
            If value <> _AdrFieldDescription8 Then
                OnPropertyChanging("AdrFieldDescription8")
                _AdrFieldDescription8 = value
                OnPropertyChanged("AdrFieldDescription8")
            End If
        End Set
    End Property

    ''' <summary>
    ''' IgnoreNulls drops only Nothing. A field that was never set is skipped, but one cleared to ""
    ''' after holding text leaves an empty segment: "A" and "C" with AdrField2 cleared give "A |  |
    ''' C", and with AdrField2 never set they give "A | C".
    ''' </summary>
    Public Overrides Function ToString() As String
        ' The array is built through the getters in number order, so segments always run from
        ' AdrField1 to AdrField8 whichever were set; with AdrField1 "Main St 1", AdrField8
        ' "Springfield" and the rest never set, the result is "Main St 1 | Springfield", and the
        ' descriptions never appear.
        Return (New String() {AdrField1, AdrField2, AdrField3, AdrField4, AdrField5, AdrField6, AdrField7, AdrField8}).IgnoreNulls.ConcatWith(" | ")
    End Function
End Class
End Namespace
