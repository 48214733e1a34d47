' Watches an Outlook folder's items and forwards added, changed and moved items to the Elledex
' application in batches. Add and change events go through RefreshTbl and carry an item type. Move
' events carry only the EntryID, which later means "delete". Every event is pushed into a Subject
' that is buffered in 10-second windows. Small deduplicated batches go into a lock-guarded queue
' that a one-second timer drains one entry at a time. Large batches, or a queue holding more than
' six entries, trigger a full indexer run instead.
Imports System.Runtime.InteropServices
Imports System.Reactive
Imports System.Reactive.Linq
Imports System.Reactive.Subjects
Imports AddinExpress.MSO
Imports Elledex.Contracts
Imports Microsoft.Office.Interop.Outlook
Imports PGK.Extensions
Imports Task = System.Threading.Tasks.Task
Imports Exception = System.Exception

''' <summary>
'''   Refreshes the current item, when changed
''' </summary>
Public Class ElledexItemsEventsClass
    Inherits ADXOutlookItemsEvents

    ''' <summary>
    ''' Entry point for all event handlers. Each OnNext lands in the current 10-second buffer window
    ''' of LoadBuffer.
    ''' </summary>
    Private ReadOnly refreshItems As New Subject(Of RefreshItem)
    ''' <summary>
    ''' Filled by the buffer subscription and drained by the interval subscription on different
    ''' threads, so every access holds its own lock.
    ''' </summary>
    Private ReadOnly refreshQueue As New Queue(Of RefreshItem)
    ''' <summary>
    ''' Handle of the buffer subscription. It also serves as the marker that LoadBuffer has already
    ''' wired the pipelines.
    ''' </summary>
    Private buffer As IDisposable

    ' Merkmale:
    '   - Die Klasse erbt von der Klasse ADXOutlookItemsEvents

#Region " non-CS Interfacemember implementation "

    Public Overrides Sub ProcessItemAdd(Item As Object)
        ' Adds and changes take the same path, so a new item and an edited item are refreshed the
        ' same way.
        RefreshTbl(Item)
    End Sub

    Public Overrides Sub ProcessItemChange(Item As Object)
        RefreshTbl(Item)
    End Sub

    Public Overrides Sub ProcessItemRemove()

    End Sub

#End Region

    Public Overrides Sub ProcessBeforeFolderMove(moveTo As Object, e As ADXCancelEventArgs)

    End Sub

    Public Overrides Sub ProcessBeforeItemMove(item As Object, moveTo As Object, e As ADXCancelEventArgs)
        Try
            ' Nothing is queued when auto-refresh is disabled or the Elledex process is not
            ' running.
            If GetDisableAutoRefresh() Then Return
            If Not IsElledexApplicationProcessRunning() Then Return

            ' No item type is passed, so RefreshQueues later sends this EntryID to DeleteItem
            ' rather than AddItemToRefresh.
            refreshItems.OnNext(New RefreshItem(TryCast(item.EntryID, String)))
        Catch ex As AggregateException

        Catch ex As Exception

        End Try
    End Sub

    Public Sub New(ADXModule As AddinExpress.MSO.ADXAddinModule)
        MyBase.New(ADXModule)

        ' The pipelines must exist before any event arrives, otherwise OnNext calls would have no
        ' subscriber and would be lost.
        LoadBuffer()
    End Sub

    Private Sub RefreshTbl(item As Object)
        Try
            If GetDisableAutoRefresh() Then Return
            If Not IsElledexApplicationProcessRunning() Then Return
            ' Items without an EntryID are skipped, since both AddItemToRefresh and DeleteItem are
            ' keyed by it.
            Dim objId As String = TryCast(item.EntryID, String)
            If objId.IsEmpty Then Return
            ' Items that are not task, contact or appointment keep olType's default value, so
            ' their RefreshItem still has a type and is treated as a refresh, not a delete.
            Dim olType As OlItemType
            If TypeOf item Is TaskItem Then
                olType = OlItemType.olTaskItem
            ElseIf TypeOf item Is ContactItem Then
                olType = OlItemType.olContactItem
            ElseIf TypeOf item Is AppointmentItem Then
                olType = OlItemType.olAppointmentItem
            End If

            refreshItems.OnNext(New RefreshItem(objId, olType))

        Catch ex As Exception

        End Try
    End Sub

    Private Sub LoadBuffer()
        If buffer.IsNull Then
            ' Collects everything raised within 10 seconds into one list. Windows with no events
            ' are dropped, so the handler only runs when something happened.
            buffer = refreshItems.Buffer(TimeSpan.FromSeconds(10)).Where(Function(x) x.Any).Subscribe(Sub(items)
                                                                                                           Try
                                                                                                               ' Orders entries by type, with untyped (moved)
                                                                                                               ' entries first, then collapses entries that share
                                                                                                               ' an EntryID. For example, three change events for
                                                                                                               ' the same contact yield a single entry.
                                                                                                               Dim toDelete = items.OrderBy(Function(x) x.ItemType).Distinct(Function(x) x.EntryID)
                                                                                                               ' Up to six distinct items are refreshed one by one.
                                                                                                               ' Seven or more start the indexer once instead,
                                                                                                               ' passing True when any entry came from a move.
                                                                                                               If toDelete.Count < 7 Then
                                                                                                                   SyncLock refreshQueue
                                                                                                                       toDelete.ForEach(Sub(x)
                                                                                                                                            refreshQueue.Enqueue(x)
                                                                                                                                        End Sub)
                                                                                                                   End SyncLock
                                                                                                               Else
                                                                                                                   ' Task.Run keeps the cross-process call off the Rx
                                                                                                                   ' timer thread, and IgnoreExceptions drops its
                                                                                                                   ' failures.
                                                                                                                   Task.Run(Sub()
                                                                                                                                Dim objApp As IApplication = GetElledexApplication(False)
                                                                                                                                objApp.Outlook.StartIndexer(toDelete.Any(Function(x) Not x.ItemType.HasValue))
                                                                                                                            End Sub).IgnoreExceptions()
                                                                                                               End If
                                                                                                           Catch ex As Exception
                                                                                                               ex.Save()
                                                                                                           End Try
                                                                                                       End Sub)

            ' This fires each second only while the queue holds entries, and each tick sends
            ' one entry. So 5 queued entries take about 5 seconds. The queue is filled and
            ' emptied on different pool threads, so each use of it holds its lock.
            Observable.Interval(1.Seconds).Where(Function(x)
                                                     SyncLock refreshQueue
                                                         Return refreshQueue.Any
                                                     End SyncLock
                                                 End Function).Subscribe(Sub(a) RefreshQueues())
        End If
    End Sub

    Private Sub RefreshQueues()
        Try
            SyncLock refreshQueue
                ' Catches queues that grew past six across several buffer windows. The whole queue
                ' is replaced by one indexer run and cleared, for example eight pending entries
                ' produce one StartIndexer call.
                If refreshQueue.Count > 6 Then
                    Dim anyMoved = refreshQueue.Any(Function(x) Not x.ItemType.HasValue)
                    Task.Run(Sub()
                                 Dim objApp As IApplication = GetElledexApplication(False)
                                 objApp.Outlook.StartIndexer(anyMoved)
                             End Sub).IgnoreExceptions()
                    refreshQueue.Clear()
                Else
                    Dim item = refreshQueue.Dequeue()

                    If item.IsNull Then Return

                    ' A typed entry came from an add or change and is refreshed. An untyped entry
                    ' came from ProcessBeforeItemMove and is deleted on the Elledex side.
                    If item.ItemType.HasValue Then
                        Task.Run(Sub()
                                     Dim objApp As IApplication = GetElledexApplication(False)
                                     objApp.Outlook.AddItemToRefresh(item.EntryID, item.ItemType)
                                 End Sub).IgnoreExceptions()
                    Else
                        Task.Run(Sub()
                                     Dim objApp As IApplication = GetElledexApplication(False)
                                     objApp.Outlook.DeleteItem(item.EntryID)
                                 End Sub).IgnoreExceptions()
                    End If

                End If
            End SyncLock
        Catch ex As Exception
            ex.Save()
        End Try
    End Sub

    ''' <summary>
    ''' A value type pairing an EntryID with an optional item type. A missing type is the only
    ''' marker that distinguishes a moved item from a changed one.
    ''' </summary>
    Private Structure RefreshItem
        Public Property EntryID As String
        Public Property ItemType As OlItemType?

        Public Sub New(eid As String, Optional olItemType As OlItemType? = Nothing)
            Me.EntryID = eid
            Me.ItemType = olItemType
        End Sub
    End Structure

End Class
