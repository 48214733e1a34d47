Namespace Properties
''' <summary>
''' Holds a contact's telephone and fax numbers as separate string properties. Each setter raises
''' PropertyChanging and PropertyChanged only when the value really changes. DisplayName supplies
''' the label.
''' </summary>
Public Class ContactTelephoneNumbers
    Inherits Thinktecture.DataObjectModel.DataObject

#Region "Public phone fields"

    ''' <summary>
    ''' Starts as Nothing because it has no initializer. Within this class only the setter below
    ''' assigns it, and it does so between the two change notifications.
    ''' </summary>
    Private _AssistantTelephoneNumber As String
    ''' <summary>
    ''' The label is metadata only. GetTelephoneNumbers and ToString work with the property name, so
    ''' changing this text never changes which values they return or how ToString names them.
    ''' </summary>
    <ComponentModel.DisplayName("Assistant")>
    Public Property AssistantTelephoneNumber As String
        Get
            ' Returns Nothing until the setter first stores a value, since nothing else
            ' initializes the field.
            Return _AssistantTelephoneNumber
        End Get
        Set(value As String)
            ' VB's string = treats Nothing and "" as equal. So replacing one with the other
            ' returns here, raises no events and keeps the old field value. Every setter in this
            ' class behaves the same way.
            If value = _AssistantTelephoneNumber Then Return
            ' This is raised while the field still holds the old value, so code that runs during
            ' this call and reads the getter sees the value from before the change. Moving it
            ' below the assignment would change that.
            OnPropertyChanging("AssistantTelephoneNumber")
            ' The field is written only after the equality check has let the call through, so an
            ' equal value never reaches this line.
            _AssistantTelephoneNumber = value
            ' The string must match the property name exactly. Listeners that compare the reported
            ' name with the property name would not recognise a misspelled one.
            OnPropertyChanged("AssistantTelephoneNumber")
        End Set
    End Property

    Private _BusinessTelephoneNumber As String
    <ComponentModel.DisplayName("Geschäftlich")>
    Public Property BusinessTelephoneNumber As String
        Get
            Return _BusinessTelephoneNumber
        End Get
        Set(value As String)
            ' Example: when the field is Nothing, assigning " " compares unequal, because Nothing
            ' counts as "" and " " differs from "". The events fire and the whitespace-only value
            ' is stored. It is the blank check in GetTelephoneNumbers, not this setter, that keeps
            ' such a value out of its result.
            If value = _BusinessTelephoneNumber Then Return
            OnPropertyChanging("BusinessTelephoneNumber")
            _BusinessTelephoneNumber = value
            OnPropertyChanged("BusinessTelephoneNumber")
        End Set
    End Property

    ''' <summary>
    ''' This setter writes only its own field and reports only its own name, so a change here never
    ''' notifies listeners about BusinessTelephoneNumber, and the reverse is also true.
    ''' </summary>
    Private _Business2TelephoneNumber As String
    <ComponentModel.DisplayName("Geschäftlich 2")>
    Public Property Business2TelephoneNumber As String
        Get
            Return _Business2TelephoneNumber
        End Get
        Set(value As String)
            ' Equality follows the Option Compare setting in effect. Under Binary, "abc" and "ABC"
            ' differ and raise events; under Text they count as equal and the setter returns
            ' early.
            If value = _Business2TelephoneNumber Then Return
            OnPropertyChanging("Business2TelephoneNumber")
            _Business2TelephoneNumber = value
            OnPropertyChanged("Business2TelephoneNumber")
        End Set
    End Property

    ''' <summary>
    ''' Whether GetTelephoneNumbers leaves this property out depends on how ContainsEquivalenceTo
    ''' compares "fax" with the "Fax" in this name. The property itself behaves like every other
    ''' number property here.
    ''' </summary>
    Private _BusinessFaxNumber As String
    <ComponentModel.DisplayName("Fax geschäftlich")>
    Public Property BusinessFaxNumber As String
        Get
            Return _BusinessFaxNumber
        End Get
        Set(value As String)
            If value = _BusinessFaxNumber Then Return
            OnPropertyChanging("BusinessFaxNumber")
            _BusinessFaxNumber = value
            OnPropertyChanged("BusinessFaxNumber")
        End Set
    End Property

    Private _CallbackTelephoneNumber As String
    <ComponentModel.DisplayName("Rückmeldung")>
    Public Property CallbackTelephoneNumber As String
        Get
            Return _CallbackTelephoneNumber
        End Get
        Set(value As String)
            If value = _CallbackTelephoneNumber Then Return
            OnPropertyChanging("CallbackTelephoneNumber")
            _CallbackTelephoneNumber = value
            OnPropertyChanged("CallbackTelephoneNumber")
        End Set
    End Property

    Private _CarTelephoneNumber As String
    <ComponentModel.DisplayName("Autotelefon")>
    Public Property CarTelephoneNumber As String
        Get
            Return _CarTelephoneNumber
        End Get
        Set(value As String)
            If value = _CarTelephoneNumber Then Return
            OnPropertyChanging("CarTelephoneNumber")
            _CarTelephoneNumber = value
            OnPropertyChanged("CarTelephoneNumber")
        End Set
    End Property

    Private _CompanyMainTelephoneNumber As String
    <ComponentModel.DisplayName("Firma / Zentrale")>
    Public Property CompanyMainTelephoneNumber As String
        Get
            Return _CompanyMainTelephoneNumber
        End Get
        Set(value As String)
            If value = _CompanyMainTelephoneNumber Then Return
            OnPropertyChanging("CompanyMainTelephoneNumber")
            _CompanyMainTelephoneNumber = value
            OnPropertyChanged("CompanyMainTelephoneNumber")
        End Set
    End Property

    Private _Home2TelephoneNumber As String
    <ComponentModel.DisplayName("Privat 2")>
    Public Property Home2TelephoneNumber As String
        Get
            Return _Home2TelephoneNumber
        End Get
        Set(value As String)
            If value = _Home2TelephoneNumber Then Return
            OnPropertyChanging("Home2TelephoneNumber")
            _Home2TelephoneNumber = value
            OnPropertyChanged("Home2TelephoneNumber")
        End Set
    End Property

    ''' <summary>
    ''' Like BusinessFaxNumber, this is kept out of GetTelephoneNumbers only by the name filter.
    ''' Renaming it without "fax" in the name would bring it into that method and into ToString.
    ''' </summary>
    Private _HomeFaxNumber As String
    <ComponentModel.DisplayName("Fax privat")>
    Public Property HomeFaxNumber As String
        Get
            Return _HomeFaxNumber
        End Get
        Set(value As String)
            If value = _HomeFaxNumber Then Return
            OnPropertyChanging("HomeFaxNumber")
            _HomeFaxNumber = value
            OnPropertyChanged("HomeFaxNumber")
        End Set
    End Property

    Private _HomeTelephoneNumber As String
    <ComponentModel.DisplayName("Privat")>
    Public Property HomeTelephoneNumber As String
        Get
            Return _HomeTelephoneNumber
        End Get
        Set(value As String)
            If value = _HomeTelephoneNumber Then Return
            OnPropertyChanging("HomeTelephoneNumber")
            _HomeTelephoneNumber = value
            OnPropertyChanged("HomeTelephoneNumber")
        End Set
    End Property

    Private _ISDNNumber As String
    <ComponentModel.DisplayName("ISDN")>
    Public Property ISDNNumber As String
        Get
            Return _ISDNNumber
        End Get
        Set(value As String)
            If value = _ISDNNumber Then Return
            OnPropertyChanging("ISDNNumber")
            _ISDNNumber = value
            OnPropertyChanged("ISDNNumber")
        End Set
    End Property

    Private _MobileTelephoneNumber As String
    <ComponentModel.DisplayName("Mobil")>
    Public Property MobileTelephoneNumber As String
        Get
            Return _MobileTelephoneNumber
        End Get
        Set(value As String)
            If value = _MobileTelephoneNumber Then Return
            OnPropertyChanging("MobileTelephoneNumber")
            _MobileTelephoneNumber = value
            OnPropertyChanged("MobileTelephoneNumber")
        End Set
    End Property

    ''' <summary>
    ''' The same name-based exclusion applies here as to the other two fax properties. The value is
    ''' still stored and notified normally; it is only skipped when the numbers are listed.
    ''' </summary>
    Private _OtherFaxNumber As String
    <ComponentModel.DisplayName("Weiteres Fax")>
    Public Property OtherFaxNumber As String
        Get
            Return _OtherFaxNumber
        End Get
        Set(value As String)
            If value = _OtherFaxNumber Then Return
            OnPropertyChanging("OtherFaxNumber")
            _OtherFaxNumber = value
            OnPropertyChanged("OtherFaxNumber")
        End Set
    End Property

    Private _OtherTelephoneNumber As String
    <ComponentModel.DisplayName("Weitere")>
    Public Property OtherTelephoneNumber As String
        Get
            Return _OtherTelephoneNumber
        End Get
        Set(value As String)
            If value = _OtherTelephoneNumber Then Return
            OnPropertyChanging("OtherTelephoneNumber")
            _OtherTelephoneNumber = value
            OnPropertyChanged("OtherTelephoneNumber")
        End Set
    End Property

    ''' <summary>
    ''' Pager, telex and radio numbers have no "Telephone" in their names. GetTelephoneNumbers never
    ''' looks for that word and only tests for "number" and "fax", so these are handled exactly like
    ''' the telephone properties.
    ''' </summary>
    Private _PagerNumber As String
    <ComponentModel.DisplayName("Pager")>
    Public Property PagerNumber As String
        Get
            Return _PagerNumber
        End Get
        Set(value As String)
            If value = _PagerNumber Then Return
            OnPropertyChanging("PagerNumber")
            _PagerNumber = value
            OnPropertyChanged("PagerNumber")
        End Set
    End Property

    ''' <summary>
    ''' Nothing in this class links this value to the other numbers. Setting it stores and reports
    ''' this one property only and never copies into or clears any other field.
    ''' </summary>
    Private _PrimaryTelephoneNumber As String
    <ComponentModel.DisplayName("Haupttelefon")>
    Public Property PrimaryTelephoneNumber As String
        Get
            Return _PrimaryTelephoneNumber
        End Get
        Set(value As String)
            If value = _PrimaryTelephoneNumber Then Return
            OnPropertyChanging("PrimaryTelephoneNumber")
            _PrimaryTelephoneNumber = value
            OnPropertyChanged("PrimaryTelephoneNumber")
        End Set
    End Property

    Private _RadioTelephoneNumber As String
    <ComponentModel.DisplayName("Funkruf")>
    Public Property RadioTelephoneNumber As String
        Get
            Return _RadioTelephoneNumber
        End Get
        Set(value As String)
            If value = _RadioTelephoneNumber Then Return
            OnPropertyChanging("RadioTelephoneNumber")
            _RadioTelephoneNumber = value
            OnPropertyChanged("RadioTelephoneNumber")
        End Set
    End Property

    ''' <summary>
    ''' Kept as a plain string like the rest, with no format check. The setter accepts any text,
    ''' including letters, and stores it once it differs from the current value.
    ''' </summary>
    Private _TelexNumber As String
    <ComponentModel.DisplayName("Telex")>
    Public Property TelexNumber As String
        Get
            Return _TelexNumber
        End Get
        Set(value As String)
            If value = _TelexNumber Then Return
            OnPropertyChanging("TelexNumber")
            _TelexNumber = value
            OnPropertyChanged("TelexNumber")
        End Set
    End Property

    ''' <summary>
    ''' The property name is used as written by ToString, so a renamed property would show its new
    ''' name in that output.
    ''' </summary>
    Private _TTYTDDTelephoneNumber As String
    <ComponentModel.DisplayName("Texttelefon")>
    Public Property TTYTDDTelephoneNumber As String
        Get
            Return _TTYTDDTelephoneNumber
        End Get
        Set(value As String)
            If value = _TTYTDDTelephoneNumber Then Return
            OnPropertyChanging("TTYTDDTelephoneNumber")
            _TTYTDDTelephoneNumber = value
            OnPropertyChanged("TTYTDDTelephoneNumber")
        End Set
    End Property

    ''' <summary>
    ''' Selects properties by name, not by type or attribute: a name must contain "number" and must
    ''' not contain "fax". Renaming a property, or adding one whose name fits, changes which ones
    ''' are returned. Properties with blank values are left out. GetType reads the runtime type, so
    ''' properties added in a subclass are included too.
    ''' </summary>
    Public Function GetTelephoneNumbers() As IEnumerable(Of Reflection.PropertyInfo)
        ' TryCast gives Nothing for a property that is not a String. Only string values can pass
        ' the blank check.
        Return Me.GetType.GetProperties.Where(Function(x) x.Name.ContainsEquivalenceTo("number") AndAlso Not x.Name.ContainsEquivalenceTo("fax") AndAlso TryCast(x.GetValue(Me), String).IsNotEmptyOrWhiteSpace)
    End Function
#End Region

    ''' <summary>
    ''' Builds "PropertyName: value" pairs joined with " | ", for example "MobileTelephoneNumber:
    ''' 0170 1 | HomeTelephoneNumber: 089 2". It uses the property name, not the DisplayName label.
    ''' Reflection does not guarantee property order, so the order of pairs is not fixed.
    ''' </summary>
    Public Overrides Function ToString() As String
        ' The value is read twice per property, once in the filter and once in String.Format. If
        ' the value is Nothing, the ?. operator yields Nothing rather than calling ToString, so
        ' the filter's own null-conditional check avoids an exception for a null value. For a pair
        ' such as PagerNumber set to "12", "{0}: {1}" produces "PagerNumber: 12".
        Return Me.GetTelephoneNumbers.Where(Function(x) x.GetValue(Me)?.ToString.IsNotEmpty()).Select(Function(x) String.Format("{0}: {1}", x.Name, x.GetValue(Me))).ConcatWith(" | ")
    End Function
End Class
End Namespace
