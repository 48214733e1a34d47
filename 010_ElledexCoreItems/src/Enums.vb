Imports System.ComponentModel.DataAnnotations

Namespace Global.Elledex.Core.Enumerations
    ''' <summary>The states of an activity that its result gives (ActivityItem.AddResult).</summary>
    Public Class ElledexEnums
        Public Enum ActivityState
            Open
            Finished
        End Enum
    End Class
End Namespace

''' <summary>
''' Brief, Email, None, List, Personal,
''' </summary>
Public Enum InvitationType
    ''' <summary>
    ''' These numbers are the stored values, so members must not be renumbered.
    ''' </summary>
    <Display(Name:="Nicht gesetzt")> None = 0
    <Display(Name:="E-Mail")> Email = 1
    <Display(Name:="Brief")> Letter = 2
    <Display(Name:="Liste")> List = 3
    <Display(Name:="Persönlich")> Personal = 4
End Enum

''' <summary>
''' Email, Brief, List, None
''' </summary>
Public Enum MailMergeType
    <Display(Name:="Nicht gesetzt")> None = 0
    <Display(Name:="E-Mail")> Email = 1
    <Display(Name:="Brief")> Letter = 2
    <Display(Name:="Liste")> List = 3
End Enum

''' <summary>
''' Im Entwurf, Freigegeben, Erledigt
''' </summary>
Public Enum EventStatus
    <Display(Name:="Im Entwurf")> IsInDesign = 0
    <Display(Name:="Freigegeben")> IsApproved = 1
    <Display(Name:="Erledigt")> IsDone = 2
End Enum

''' <summary>
''' Uses DisplayString from PGK.Extensions instead of Display, so it needs that library's lookup
''' for captions.
''' </summary>
<Serializable>
Public Enum OutlookTaskStatus
    <DisplayString("Nicht begonnen")> NotStarted = 0
    <DisplayString("In Bearbeitung")> InProgress = 1
    <DisplayString("Erledigt")> Complete = 2
    <DisplayString("Wartet auf jemand anderen")> Waiting = 3
    <DisplayString("Zurückgestellt")> Deferred = 4
    ' The names 009 uses for the same states.
    <DisplayString("Erledigt")> Completed = Complete
    <DisplayString("In Bearbeitung")> Active = InProgress
End Enum

''' <summary>
''' None, Privat, Business, Other
''' </summary>
Public Enum SelectedMailingAddress
    <Display(Name:="Keine")> None
    <Display(Name:="Privat")> Home
    <Display(Name:="Geschäftlich")> Business
    <Display(Name:="Weitere")> Other
End Enum

''' <summary>
''' None comes first so it is the default value of VerteilerType.
''' </summary>
Public Enum VerteilerType
    None
    Contact
    OAB
    Category
End Enum

''' <summary>
''' The state of an activity entry: none, or part of a Vorgang (own or a third party's).
''' </summary>
Public Enum EnumState
    None = 0
    Vorgang = 1
    VorgangDritter = 2
End Enum
