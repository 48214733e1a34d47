Imports System.Threading
Imports PGK.Extensions
Imports System.Windows.Forms
Imports PGK.Extensions.ObjectExtensions

''' <summary>
''' Provides base class for a background worker, 
''' capable of providing the following features: 
''' <list type="bullet">
''' <item>it is doing its job asyncronously in backgound</item>
''' <item>providing rich event model to manage the process:
''' <see cref="StartWork"/>, <see cref="Working"/>, <see cref="Completed"/>
''' </item>
''' <item>the loop cycles may be aborted by <see cref="Abort"/>.</item>
''' <item>the time when the worker's task is actually performed may be delayed, see the delay argument of <see cref="Start"/></item> 
''' </list>
''' 
''' </summary>
Public Class Worker

#Region "Fields and Props"
    Dim cancelToken As CancellationToken
    Dim cancelTokenSource As CancellationTokenSource
    Dim _isRunning As Boolean
#End Region

#Region "Ctor"
#End Region
    ''' <summary>
    ''' Handlers run on the calling thread, which is the worker thread when called from the action.
    ''' </summary>
    Protected Friend Sub OnWorking(msg As String)
        RaiseEvent Working(Me, New WorkEventArgs(msg))
    End Sub

    Protected Friend Sub OnCompleted(msg As String)
        RaiseEvent Completed(Me, New WorkEventArgs(msg))
    End Sub


    Protected Friend Sub OnStartWork(count As Integer, msg As String)
        RaiseEvent StartWork(Me, New StartWorkEventArgs(count, msg))
    End Sub


#Region "Methods and Funcs"

    ''' <summary>
    ''' Gets the value indicating if this <see cref="Worker"/> is currently running its task.
    ''' </summary>
    Public ReadOnly Property IsWorking As Boolean
        Get
            ' True only while the action itself runs, not during the start delay.
            Return _isRunning
        End Get
    End Property

    ''' <summary>
    ''' Conditionally aborts the execution of this <see cref="Worker"/>.
    ''' </summary>
    Public Sub Abort()
        ' Needs a prior Start, which creates the source; the action stops only if it checks its
        ' token.
        cancelTokenSource.Cancel()
    End Sub

    ''' <summary>
    ''' Determines wether the <see cref="Worker"/> runs in the background, 
    ''' depending on the window state of the MainForm (minimized). The argument runningInBackground setted in [True]
    ''' of the <see cref="Start(System.Action(Of System.Threading.CancellationToken), Integer, Boolean)"/>
    ''' method overrides this.</summary>
    ''' <remarks>
    ''' This property is currently not used, as the blocky <see cref="Start"/> won't allow to handle this type of
    ''' property independently. Stay for the future.
    ''' </remarks>
    Friend Property RunningInBackground As Boolean

    ''' <summary>
    ''' Starts the manager in background.
    ''' </summary>
    ''' <param name="action">The action: what exactly do we are doing in the background</param>
    ''' <param name="runningInBackground">If set to <c>[True]</c> runs the <see cref="Worker"/> 
    ''' in background, if set to FALSE, tryes to determine this from the main form:
    ''' True when it is minimized.</param>
    ''' <param name="delay">Optional value in milliseconds to delay the start of the manager.</param>
    Public Sub Start(action As Action(Of CancellationToken), Optional delay As Integer = 0, Optional runningInBackground As Boolean = False)
        ' A Start call while an action is running is ignored and its action is dropped. During the
        ' delay IsWorking is still False, so a second Start replaces the pending one.
        If Not IsWorking Then
            ' if cancellationTokenSource is alive:
            If cancelTokenSource.IsNotNull Then
                'cancel the previous task:
                cancelTokenSource.Cancel()
            End If
            cancelTokenSource = New CancellationTokenSource()
            cancelToken = cancelTokenSource.Token
            ' Runs after delay milliseconds; IgnoreExceptions swallows any exception thrown by the
            ' action.
            Task.Factory.StartNewDelayed(delay, Sub(ct As CancellationToken)
                                                    Try
                                                        ' A thread's Name can be set only once, so an
                                                        ' already named pool thread keeps its name.
                                                        If Thread.CurrentThread.Name Is Nothing Then
                                                            Thread.CurrentThread.Name = "Worker"
                                                        End If
                                                        ' Cancellation requested during the delay ends the
                                                        ' task here, before IsWorking turns True.
                                                        If ct.IsCancellationRequested Then
                                                            Return
                                                        End If
                                                        _isRunning = True
                                                        ' With runningInBackground False, this follows the
                                                        ' main form being minimized; with no main form it
                                                        ' becomes False.
                                                        Me.RunningInBackground = If(Not runningInBackground, Common.MainForm?.WindowState = FormWindowState.Minimized, True)
                                                        action(ct)
                                                    Finally
                                                        ' Reset even when the action throws or returns after
                                                        ' cancellation.
                                                        _isRunning = False
                                                        Me.RunningInBackground = False
                                                    End Try
                                                End Sub,
                               cancelToken).IgnoreExceptions
        End If
    End Sub


#End Region

#Region "Events"

    ''' <summary>
    ''' Raised when [completed].
    ''' </summary>
    Public Event Completed(sender As Object, e As WorkEventArgs)

    ''' <summary>
    ''' Raised when something has been processed during the work.
    ''' </summary>
    Public Event Working(sender As Object, e As WorkEventArgs)

    ''' <summary>
    ''' Occurs before the work starts.
    ''' </summary>
    Public Event StartWork(sender As Object, e As StartWorkEventArgs)
#End Region

#Region "NESTED TYPES: Event Args"

    ''' <summary>
    ''' event args from <see cref="Working"/>, <see cref="Completed"/> events
    ''' </summary>
    Public Class WorkEventArgs
        Inherits EventArgs
        Public Sub New(msg As String)
            Message = msg
        End Sub

        Public Sub New()
        End Sub

        Property Message As String
    End Class

    ''' <summary>
    ''' Event args for <see cref="Worker.StartWork"/> event.
    ''' </summary>
    Public Class StartWorkEventArgs
        Inherits WorkEventArgs
        ''' <summary>
        ''' Message stays Nothing with this overload.
        ''' </summary>
        Public Sub New(count As Integer)
            ItemsCount = count
        End Sub

        Public Sub New(count As Integer, msg As String)
            ItemsCount = count
            Message = msg
        End Sub

        Public Sub New()
        End Sub

        Public Sub New(msg As String)
            MyBase.New(msg)
        End Sub

        Property ItemsCount As Integer
    End Class

#End Region


End Class
