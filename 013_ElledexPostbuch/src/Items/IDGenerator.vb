' Hands out sequential entry ID strings, keeping one persisted counter row per year.
' CreateEntryIDNumber picks a year for an ActivityEntry, obtains that year's IDGenerator in the
' entry's UnitOfWork and calls GetNextEntryIDNumber. That method advances Number and returns it
' formatted through the EntryIDNumber alias.
Imports DevExpress.Xpo

Namespace Items

  Public Class IDGenerator
    Inherits XPObject

    Private fYear As Integer
    <DisplayName("Jahr")>
    Public Property Year As Integer
      Get
        Return fYear
      End Get
      Set
        SetPropertyValue(NameOf(Year), fYear, Value)
      End Set
    End Property

    Private fNumber As Integer
    <DisplayName("Nummer")>
    Public Property Number As Integer
      Get
        Return fNumber
      End Get
      Set
        SetPropertyValue(NameOf(Number), fNumber, Value)
      End Set
    End Property

    ''' <summary>
    ''' XPO's criteria engine evaluates this from Year and Number to give "Year-Number"; for
    ''' example, Year Y with Number 1000001 yields "Y-1000001".
    ''' </summary>
    <PersistentAlias("[Year] + '-' + [Number]")>
    Public ReadOnly Property EntryIDNumber As String
      Get
        Return CStr(EvaluateAlias(NameOf(EntryIDNumber)))
      End Get
    End Property

    Public Sub New(session As Session)
      MyBase.New(session)
    End Sub

    Public Sub New()
      MyBase.New(Session.DefaultSession)
    End Sub

    Public Overrides Sub AfterConstruction()
      MyBase.AfterConstruction()
    End Sub


    Public Function GetNextEntryIDNumber() As String
      ' A fresh counter jumps to 1000000, so the first number handed out is 1000001 and numbers
      ' keep seven digits up to 9999999.
      If Me.Number = 0 Then
        Me.Number = 1000000
      End If
      Me.Number += 1
      ' On a UnitOfWork, Save only schedules the write; the advanced number reaches the database
      ' when that unit commits.
      Me.Save()
      Return EntryIDNumber
    End Function

    Public Shared Function CreateEntryIDNumber(entry As ActivityEntry) As String
      ' The entry must belong to a UnitOfWork, or this cast throws.
      Dim s As UnitOfWork = CType(entry.Session, UnitOfWork)
      Dim y As Integer = entry.EntryDate.Year
      ' A year below 2000 is treated as unset, since an empty Date has year 1. The code then falls
      ' back to CreateDate's year and, failing that, to the current year.
      If y < 2000 Then
        y = entry.CreateDate.Year
        If y < 2000 Then
          y = Now.Year
        End If

      End If
      Dim g As IDGenerator = s.GetOrCreateObjectByPropertyValue(Of IDGenerator)(NameOf(IDGenerator.Year), y)
      Return g.GetNextEntryIDNumber
    End Function

  End Class

End Namespace
