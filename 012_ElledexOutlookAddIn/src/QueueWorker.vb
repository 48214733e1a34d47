' Queues items and processes them as one batch on a timer thread once no new item has arrived for
' the interval, which is three seconds by default. Each item passes through DoWork, and the
' non-null results go to OnCompleted, which raises Completed. Subclasses override either step.
Imports System.Runtime.CompilerServices
Imports System.Timers

Friend Class QueueWorker(Of T)
    Implements IDisposable

    Private _isBusy As Boolean

    Private ReadOnly items As New Concurrent.ConcurrentQueue(Of T)
    ''' <summary>
    ''' Kept one-shot and restarted by hand after each add and each run; it is set to Nothing on
    ''' Dispose, which stops processing.
    ''' </summary>
    Private WithEvents timer As New Timer(3000)

    Private workingAction As Action(Of T)
    Public Event Completed As Action(Of IEnumerable(Of T))

    Public Sub New()
    End Sub

    Public Sub New(action As Action(Of T))
        SetWorkingAction(action)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If timer IsNot Nothing Then
            timer.Dispose()
            timer = Nothing
        End If

    End Sub

    Public ReadOnly Property IsBusy As Boolean
        Get
            Return _isBusy
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return items.Count
        End Get
    End Property

    Public ReadOnly Property IsEmpty As Boolean
        Get
            Return items.IsEmpty
        End Get
    End Property

    Public Overridable Sub AddItem(item As T)
        ' Stopping and restarting the timer means each new item pushes the batch back by a full
        ' interval.
        timer.Stop()
        items.Enqueue(item)
        timer.AutoReset = False
        timer.Start()
    End Sub

    Public Overridable Sub AddItemUnique(item As T)
        ' Only items still waiting are compared, so an item already dequeued for the current batch
        ' can be queued again.
        If Not items.Contains(item) Then
            AddItem(item)
        End If
    End Sub

    Private Sub timer_Elapsed(sender As Object, e As ElapsedEventArgs) Handles timer.Elapsed
        If IsBusy Or IsEmpty Or timer.IsNull Then Return
        Try
            _isBusy = True
            Dim completedItems As List(Of T) = New List(Of T)

            Dim item As T
            While items.TryDequeue(item)
                ' After Dispose the loop stops at once; items already dequeued are dropped and
                ' OnCompleted is not called.
                If timer.IsNull Then Return

                Dim completedItem As T = DoWork(item)
                If completedItem.IsNotNull Then completedItems.Add(completedItem)

            End While

            OnCompleted(completedItems.ToArray)
            completedItems.Clear()

        Finally
            _isBusy = False

            ' Restarting here keeps the queue polled every interval even when no further items are
            ' added.
            If timer.IsNotNull AndAlso Not timer.Enabled Then
                timer.AutoReset = False
                timer.Start()

            End If
        End Try
    End Sub

    Protected Friend Overridable Function DoWork(item As T) As T
        If workingAction.IsNotNull Then workingAction(item)
        Return item
    End Function

    Protected Friend Overridable Sub OnCompleted(completedItems As IEnumerable(Of T))
        RaiseEvent Completed(completedItems)
    End Sub

    Public Sub SetTimerIntervall(ms As Integer)
        Dim _enabled As Boolean = timer.Enabled
        timer.Stop()
        ' Intervals below 100 ms are raised to 100, so 50 becomes 100.
        If ms < 100 Then ms = 100

        timer.Interval = ms
        timer.AutoReset = False
        If _enabled Then

            timer.Start()
        End If
    End Sub

    Public Sub SetWorkingAction(action As Action(Of T))
        workingAction = action
    End Sub

End Class
