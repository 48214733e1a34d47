' Holds the data of one seminar booking as properties that raise the inherited changing and
' changed notifications: the day and begin and end times, a duration, the Rechnung and Storno
' dates and amounts, status flags, texts and a master flag. The begin and end times are not kept
' as free dates. Both their setters and getters pass them through GetSeminarTime, which puts the
' hour and minute onto SeminarDatum, or onto today when SeminarDatum is not plausible. Because the
' getters do this again on every read, SeminarDatum decides the day that SeminarBeginn and
' SeminarEnde return.
Imports FluentDateTime

Namespace Properties
Public Class ConferenceInfo
    Inherits Thinktecture.DataObjectModel.DataObject

#Region "Seminar values"

    Private _SeminarBeginn As Date
    ''' <summary>
    ''' The stored field already carries a re-anchored time, but the getter anchors it again against
    ''' the current SeminarDatum. Changing SeminarDatum later therefore moves the returned begin to
    ''' the new day without any SeminarBeginn notification. Example: with SeminarDatum left at its
    ''' default (year 1), setting 09:30 and reading it back gives today at 09:30.
    ''' </summary>
    Public Property SeminarBeginn As Date
        Get
            Return GetSeminarTime(_SeminarBeginn)
        End Get
        Set(value As Date)
            OnPropertyChanging("SeminarBeginn")
            ' Only the hour and minute of value are kept and its date part is replaced, so
            ' assigning a full date here never changes SeminarDatum.
            _SeminarBeginn = GetSeminarTime(value)
            OnPropertyChanged("SeminarBeginn")
        End Set
    End Property

    ''' <summary>
    ''' Like most setters in this class, this one raises both notifications on every write, even
    ''' when the value is unchanged.
    ''' </summary>
    Private _SeminarBezahlt As Boolean
    Public Property SeminarBezahlt As Boolean
        Get
            Return _SeminarBezahlt
        End Get
        Set(value As Boolean)
            OnPropertyChanging("SeminarBezahlt")
            _SeminarBezahlt = value
            OnPropertyChanged("SeminarBezahlt")
        End Set
    End Property

    Private _SeminarDatum As Date
    ''' <summary>
    ''' Both the SeminarBeginn and SeminarEnde getters read this day. Setting it shifts what they
    ''' return, but only SeminarDatum is announced as changed.
    ''' </summary>
    Public Property SeminarDatum As Date
        Get
            Return _SeminarDatum
        End Get
        Set(value As Date)
            OnPropertyChanging("SeminarDatum")
            _SeminarDatum = value
            OnPropertyChanged("SeminarDatum")
        End Set
    End Property

    ''' <summary>
    ''' Stored as given. Nothing in this class computes it from SeminarBeginn and SeminarEnde or
    ''' keeps the three consistent.
    ''' </summary>
    Private _SeminarDauer As TimeSpan
    Public Property SeminarDauer As TimeSpan
        Get
            Return _SeminarDauer
        End Get
        Set(value As TimeSpan)
            OnPropertyChanging("SeminarDauer")
            _SeminarDauer = value
            OnPropertyChanged("SeminarDauer")
        End Set
    End Property

    Private _SeminarEnde As Date
    Public Property SeminarEnde As Date
        Get
            ' Re-anchored the same way as SeminarBeginn. Nothing checks that the end lies after
            ' the begin, so an end of 08:00 with a begin of 09:00 is kept as is.
            Return GetSeminarTime(_SeminarEnde)
        End Get
        Set(value As Date)
            OnPropertyChanging("SeminarEnde")
            ' Setting the end before SeminarDatum stores today's date with the given time, but
            ' later reads still follow SeminarDatum because the getter re-anchors.
            _SeminarEnde = GetSeminarTime(value)
            OnPropertyChanged("SeminarEnde")
        End Set
    End Property

    Private _SeminarKurzBeschr As String
    Public Property SeminarKurzBeschr As String
        Get
            Return _SeminarKurzBeschr
        End Get
        Set(value As String)
            OnPropertyChanging("SeminarKurzBeschr")
            _SeminarKurzBeschr = value
            OnPropertyChanged("SeminarKurzBeschr")
        End Set
    End Property

    Private _SeminarName As String
    Public Property SeminarName As String
        Get
            Return _SeminarName
        End Get
        Set(value As String)
            OnPropertyChanging("SeminarName")
            _SeminarName = value
            OnPropertyChanged("SeminarName")
        End Set
    End Property

    Private _SeminarNotiz As String
    Public Property SeminarNotiz As String
        Get
            Return _SeminarNotiz
        End Get
        Set(value As String)
            OnPropertyChanging("SeminarNotiz")
            _SeminarNotiz = value
            OnPropertyChanged("SeminarNotiz")
        End Set
    End Property

    Private _SeminarNr As String
    Public Property SeminarNr As String
        Get
            Return _SeminarNr
        End Get
        Set(value As String)
            OnPropertyChanging("SeminarNr")
            _SeminarNr = value
            OnPropertyChanged("SeminarNr")
        End Set
    End Property

    Private _SeminarOrt As String
    Public Property SeminarOrt As String
        Get
            Return _SeminarOrt
        End Get
        Set(value As String)
            OnPropertyChanging("SeminarOrt")
            _SeminarOrt = value
            OnPropertyChanged("SeminarOrt")
        End Set
    End Property

    Private _SeminarRechnungBezahltAm As Date
    Public Property SeminarRechnungBezahltAm As Date
        Get
            Return _SeminarRechnungBezahltAm
        End Get
        Set(value As Date)
            OnPropertyChanging("SeminarRechnungBezahltAm")
            _SeminarRechnungBezahltAm = value
            OnPropertyChanged("SeminarRechnungBezahltAm")
        End Set
    End Property

    Private _SeminarRechnungFaellig As Date
    Public Property SeminarRechnungFaellig As Date
        Get
            Return _SeminarRechnungFaellig
        End Get
        Set(value As Date)
            OnPropertyChanging("SeminarRechnungFaellig")
            _SeminarRechnungFaellig = value
            OnPropertyChanged("SeminarRechnungFaellig")
        End Set
    End Property

    Private _SeminarRechnungsdatum As Date
    Public Property SeminarRechnungsdatum As Date
        Get
            Return _SeminarRechnungsdatum
        End Get
        Set(value As Date)
            OnPropertyChanging("SeminarRechnungsdatum")
            _SeminarRechnungsdatum = value
            OnPropertyChanged("SeminarRechnungsdatum")
        End Set
    End Property

    Private _SeminarGebuehr As Decimal
    Public Property SeminarGebuehr As Decimal
        Get
            Return _SeminarGebuehr
        End Get
        Set(value As Decimal)
            OnPropertyChanging("SeminarGebuehr")
            _SeminarGebuehr = value
            OnPropertyChanged("SeminarGebuehr")
        End Set
    End Property

    Private _SeminarStornoGebuehr As Decimal
    Public Property SeminarStornoGebuehr As Decimal
        Get
            Return _SeminarStornoGebuehr
        End Get
        Set(value As Decimal)
            OnPropertyChanging("SeminarStornoGebuehr")
            _SeminarStornoGebuehr = value
            OnPropertyChanged("SeminarStornoGebuehr")
        End Set
    End Property

    Private _SeminarStornoBis As Date
    Public Property SeminarStornoBis As Date
        Get
            Return _SeminarStornoBis
        End Get
        Set(value As Date)
            OnPropertyChanging("SeminarStornoBis")
            _SeminarStornoBis = value
            OnPropertyChanged("SeminarStornoBis")
        End Set
    End Property

    Private _SeminarTeilgenommen As Boolean
    Public Property SeminarTeilgenommen As Boolean
        Get
            Return _SeminarTeilgenommen
        End Get
        Set(value As Boolean)
            OnPropertyChanging("SeminarTeilgenommen")
            _SeminarTeilgenommen = value
            OnPropertyChanged("SeminarTeilgenommen")
        End Set
    End Property

    Private _SeminarTeilnehmerliste As Boolean
    Public Property SeminarTeilnehmerliste As Boolean
        Get
            Return _SeminarTeilnehmerliste
        End Get
        Set(value As Boolean)
            OnPropertyChanging("SeminarTeilnehmerliste")
            _SeminarTeilnehmerliste = value
            OnPropertyChanged("SeminarTeilnehmerliste")
        End Set
    End Property

    Private _SeminarTrainer As String
    Public Property SeminarTrainer As String
        Get
            Return _SeminarTrainer
        End Get
        Set(value As String)
            OnPropertyChanging("SeminarTrainer")
            _SeminarTrainer = value
            OnPropertyChanged("SeminarTrainer")
        End Set
    End Property

    Private _SeminarZugesagt As Boolean
    Public Property SeminarZugesagt As Boolean
        Get
            Return _SeminarZugesagt
        End Get
        Set(value As Boolean)
            OnPropertyChanging("SeminarZugesagt")
            _SeminarZugesagt = value
            OnPropertyChanged("SeminarZugesagt")
        End Set
    End Property

    Private _SeminarZugesagtAm As Date
    Public Property SeminarZugesagtAm As Date
        Get
            Return _SeminarZugesagtAm
        End Get
        Set(value As Date)
            OnPropertyChanging("SeminarZugesagtAm")
            _SeminarZugesagtAm = value
            OnPropertyChanged("SeminarZugesagtAm")
        End Set
    End Property

    Private _isConferenceMaster As Boolean
    Public Property IsConferenceMaster As Boolean
        Get
            Return _isConferenceMaster
        End Get
        Set(value As Boolean)
            ' Assigning the current value returns early, so a no-op write raises no notifications,
            ' unlike the unguarded setters above.
            If value = _isConferenceMaster Then Return
            OnPropertyChanging("IsConferenceMaster")
            _isConferenceMaster = value
            OnPropertyChanged("IsConferenceMaster")
        End Set
    End Property

    ''' <summary>
    ''' Builds a Date from the day of SeminarDatum and the hour and minute of time, using the
    ''' FluentDateTime SetTime extension. A SeminarDatum whose year is not strictly between 1900 and
    ''' 3000 is treated as unset and today is used instead. This includes the default Date of year 1
    ''' and a year of exactly 1900 or 3000, since both bounds are exclusive.
    ''' </summary>
    Private Function GetSeminarTime(time As Date) As Date
        ' Today is read at each call, so while no valid SeminarDatum is set the result follows the
        ' current system date from one read to the next.
        Dim seminarDay As Date = Today
        If SeminarDatum.Year > 1900 AndAlso SeminarDatum.Year < 3000 Then
            seminarDay = SeminarDatum
        End If

        ' Only time.Hour and time.Minute are passed on, so the date part of time is dropped and
        ' only SeminarDatum or today supplies the day.
        Return seminarDay.SetTime(time.Hour, time.Minute)
    End Function
#End Region

End Class
End Namespace
