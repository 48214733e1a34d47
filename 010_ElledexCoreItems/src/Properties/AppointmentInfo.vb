' Holds seven independent appointment values (a TimeSpan, two Decimal figures, two Double figures,
' a text and a flag) as a data object whose setters announce each write through the inherited
' OnPropertyChanging and OnPropertyChanged calls. No property reads another, so they can be set in
' any order.
Namespace Properties
Public Class AppointmentInfo
    Inherits Thinktecture.DataObjectModel.DataObject

    Private _TerminFahrzeit As TimeSpan
    Public Property TerminFahrzeit As TimeSpan
        Get
            Return _TerminFahrzeit
        End Get
        Set(value As TimeSpan)
            ' Changing is raised before the field is written and Changed after it, so listeners
            ' see the old value first. Unlike TerminCreateReport, this setter and the other
            ' numeric and text setters here notify even when the new value equals the stored one.
            OnPropertyChanging("TerminFahrzeit")
            _TerminFahrzeit = value
            OnPropertyChanged("TerminFahrzeit")
        End Set
    End Property

    Private _TerminKm As Double
    Public Property TerminKm As Double
        Get
            Return _TerminKm
        End Get
        Set(value As Double)
            OnPropertyChanging("TerminKm")
            _TerminKm = value
            OnPropertyChanged("TerminKm")
        End Set
    End Property

    Private _TerminKostenh As Decimal
    Public Property TerminKostenh As Decimal
        Get
            Return _TerminKostenh
        End Get
        Set(value As Decimal)
            OnPropertyChanging("TerminKostenh")
            _TerminKostenh = value
            OnPropertyChanged("TerminKostenh")
        End Set
    End Property

    Private _TerminKostenKm As Decimal
    Public Property TerminKostenKm As Decimal
        Get
            Return _TerminKostenKm
        End Get
        Set(value As Decimal)
            OnPropertyChanging("TerminKostenKm")
            _TerminKostenKm = value
            OnPropertyChanged("TerminKostenKm")
        End Set
    End Property

    Private _TerminRabatt As Double
    Public Property TerminRabatt As Double
        Get
            Return _TerminRabatt
        End Get
        Set(value As Double)
            OnPropertyChanging("TerminRabatt")
            _TerminRabatt = value
            OnPropertyChanged("TerminRabatt")
        End Set
    End Property

    ''' <summary>
    ''' Accepts Nothing as well as any text; the setter does no trimming or validation.
    ''' </summary>
    Private _TerminTaetigkeit As String
    Public Property TerminTaetigkeit As String
        Get
            Return _TerminTaetigkeit
        End Get
        Set(value As String)
            OnPropertyChanging("TerminTaetigkeit")
            _TerminTaetigkeit = value
            OnPropertyChanged("TerminTaetigkeit")
        End Set
    End Property

    Private _TerminCreateReport As Boolean
    Public Property TerminCreateReport As Boolean
        Get
            Return _TerminCreateReport
        End Get
        Set(value As Boolean)
            ' Assigning the current value returns early, so a no-op write of the flag raises
            ' neither notification.
            If value = _TerminCreateReport Then Return
            OnPropertyChanging("TerminCreateReport")
            _TerminCreateReport = value
            OnPropertyChanged("TerminCreateReport")
        End Set
    End Property
End Class
End Namespace
