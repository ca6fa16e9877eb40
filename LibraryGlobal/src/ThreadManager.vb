' A process-wide singleton queues ThreadStart delegates and runs them on at most MaxThread worker
' threads at once. Add enqueues a delegate, and Start launches a dispatcher thread that runs
' Process. Process keeps scanning the worker slots while TaskPending reports queued work, starting
' the next queued delegate in any slot that is empty or whose thread has finished. TaskPending
' clears mProcessRunning when the queue drains, so a later Start creates a fresh dispatcher.
' Changes to the queue, the slot array and the running flag happen under mMutex, while the status
' properties read without it.
Imports System.Threading

Public Class ThreadManager : Implements IDisposable
    Private Const InfoLabel As String = "ThreadMgnt"

    Private Shared _ThreadManager As ThreadManager
    Private Shared ReadOnly mylock As New Object
    ' Return a unique thread manager instance.
    Public Shared Function GetInstance() As ThreadManager
        SyncLock mylock
            ' The instance is created lazily inside mylock, so concurrent first callers all
            ' receive the same object.
            If _ThreadManager Is Nothing Then _ThreadManager = New ThreadManager()
            Return _ThreadManager
        End SyncLock
    End Function

    Private ThreadTaskList As Queue(Of ThreadStart)
    Private mMaxThread As Integer = 4
    Public Property MaxThread() As Integer
        Get
            Return mMaxThread
        End Get
        Set(value As Integer)
            Try
                mMutex.WaitOne()
                Try
                    mMaxThread = value
                    ' ReDim Preserve keeps the lower slots, so going from 4 to 2 keeps slots 0 and
                    ' 1; threads in the dropped slots keep running but are no longer counted by
                    ' ThreadRun or aborted by Dispose.
                    ReDim Preserve ThreadList(0 To mMaxThread - 1)
                Finally
                    mMutex.ReleaseMutex()
                End Try
            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- setting max thread operation failed." & "|" & ex.Message, False, False)
            End Try
        End Set
    End Property
    Private ThreadList() As Thread
    Private ThreadProcess As Thread
    Private mWaitStartProcess As Boolean = True
    Private mProcessRunning As Boolean = False

    ''' <summary>
    ''' A named mutex is visible system-wide, so any process opening the same name contends for this
    ''' lock as well.
    ''' </summary>
    Private mMutex As New System.Threading.Mutex(False, "ThreadMgntMutex")
    Private ThreadsPriority As ThreadPriority = ThreadPriority.Normal

#Region "Constructor"
    Private Sub New()
        Try
            ThreadProcess = New Thread(AddressOf Process)

            If ThreadProcess IsNot Nothing Then
                ' This thread is never started; Start replaces it, so until then ProcessAlive
                ' reports False.
                ThreadProcess.Name = "thread process" & CInt(Rnd() * 255)
                ThreadTaskList = New Queue(Of ThreadStart)
                If ThreadTaskList Is Nothing Then
                    ErrorListMgnt.addError(InfoLabel & "- adding new thread queue manager operation failed." & "|" & ThreadProcess.Name, False, False)
                    ThreadProcess = Nothing
                    Return
                End If

                ' The slot array is sized from MaxThread, which defaults to 4 slots, indexed 0 to
                ' 3.
                ReDim ThreadList(0 To MaxThread - 1)
            End If

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- new thread manager operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub
#End Region

#Region "Interface"
    Public Sub Add(threadFunction As ThreadStart, CanDuplicate As Boolean)
        Try
            mMutex.WaitOne()
            Try
                ' Delegate equality compares target and method, so the same method bound to the
                ' same object counts as a duplicate.
                If CanDuplicate = False AndAlso ThreadTaskList.Contains(threadFunction) Then Return
                ThreadTaskList.Enqueue(threadFunction)
            Finally
                mMutex.ReleaseMutex()
            End Try

            'If process thread not started; start it
            If mWaitStartProcess = False Then
                ' With the default ProcessStartWait of True this branch is skipped, and the caller
                ' must call Start to begin dispatching.
                Start()
            End If

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- adding thread function operation failed: " & CanDuplicate & "|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub Process()
        Dim i As Integer = 0
        Try
            'Loop into all tasks
            While (TaskPending())
                'Get next available thread
                For i = 0 To mMaxThread - 1
                    ' The mutex is taken per slot rather than per pass, so Add can enqueue between
                    ' slot checks; when every slot is busy, the outer loop rescans immediately
                    ' with no wait.
                    mMutex.WaitOne()
                    Try
                        ' The For bound was fixed when the loop began, so if MaxThread shrinks
                        ' mid-scan, this length check keeps i inside the resized array.
                        If ThreadTaskList.Count > 0 AndAlso i < ThreadList.Length Then
                            If ThreadList(i) Is Nothing OrElse ThreadList(i).IsAlive = False Then
                                ' Tasks start in FIFO order. With 6 queued and 4 free slots, the
                                ' first pass starts 4, and the other 2 wait for a slot's thread to
                                ' finish.
                                ThreadList(i) = New Thread(ThreadTaskList.Dequeue)

                                ThreadList(i).Priority = ThreadsPriority
                                ThreadList(i).Start()
                            End If
                        End If
                    Finally
                        mMutex.ReleaseMutex()
                    End Try

                Next
            End While

        Catch ex As Exception
            ' The flag is cleared here as well, so a dispatcher that failed does not block the
            ' next Start from creating a new one.
            mProcessRunning = False
            ErrorListMgnt.addError(InfoLabel & "- processing thread operation failed: " & i & "|" & ex.Message, False, False)
        End Try
    End Sub
    Private Function TaskPending() As Boolean
        mMutex.WaitOne()
        Try
            If ThreadTaskList.Count > 0 Then Return True
            ' The flag is cleared under the same mutex hold that saw the empty queue, so an Add
            ' after this point makes Start launch a new dispatcher.
            mProcessRunning = False
            Return False
        Finally
            mMutex.ReleaseMutex()
        End Try
    End Function
    Public Sub Start()
        Try
            mMutex.WaitOne()
            Try
                ' A new dispatcher is created only when none is running.
                If Not mProcessRunning Then
                    ThreadProcess = New Thread(AddressOf Process)
                    If ThreadProcess IsNot Nothing Then
                        ThreadProcess.Start()
                        mProcessRunning = True
                    End If
                End If
            Finally
                mMutex.ReleaseMutex()
            End Try

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- starting thread operation failed." & "|" & ex.Message, False, False)
        End Try


    End Sub

#End Region

#Region "function"
    Public Property ProcessStartWait() As Boolean
        Get
            Return mWaitStartProcess
        End Get
        Set(value As Boolean)
            mWaitStartProcess = value
        End Set
    End Property
    Public ReadOnly Property ProcessAlive() As Boolean
        Get
            Return ThreadProcess.IsAlive
        End Get
    End Property
    Public ReadOnly Property ThreadRun() As Integer
        Get
            Dim RunningCounts As Integer = 0
            Try
                ' Only live threads in the current slots are counted, and this read takes no lock,
                ' so the result is a snapshot.
                For i As Integer = 0 To mMaxThread - 1
                    If ThreadList(i) IsNot Nothing Then
                        If ThreadList(i).IsAlive Then RunningCounts += 1
                    End If
                Next

            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- getting ThreadRun operation failed." & "|" & ex.Message, False, False)
            End Try

            Return RunningCounts
        End Get
    End Property
    Public ReadOnly Property TaskCounts() As Integer
        Get
            If ThreadTaskList IsNot Nothing Then
                ' Running plus queued: 3 live workers and 2 waiting delegates give 5.
                Return ThreadRun + ThreadTaskList.Count
            Else
                Return 0
            End If

        End Get
    End Property
    Public ReadOnly Property HaveTask() As Boolean
        Get
            Dim flag As Boolean = False
            If TaskCounts > 0 Then Return True

            Return flag
        End Get
    End Property
    Public ReadOnly Property TaskCount() As Integer
        Get
            If ThreadTaskList IsNot Nothing Then
                Return ThreadTaskList.Count
            Else
                Return 0
            End If
        End Get

    End Property
#End Region

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    Protected Overridable Sub Dispose(disposing As Boolean)
        Try
            If Not Me.disposedValue Then
                If disposing Then
                    ' The queue is emptied first, so a dispatcher still running sees no pending
                    ' work in TaskPending before the workers and the dispatcher are aborted.
                    ThreadTaskList.Clear()

                    For i As Integer = 0 To mMaxThread - 1
                        If ThreadList(i) IsNot Nothing Then
                            If ThreadList(i).IsAlive Then ThreadList(i).Abort()
                            ThreadList(i) = Nothing
                        End If
                    Next

                    If ThreadProcess.IsAlive Then ThreadProcess.Abort()
                    ThreadProcess = Nothing
                End If

                ' The mutex is closed on both the disposing and the non-disposing paths.
                mMutex.Close()
                mMutex = Nothing
            End If

            Me.disposedValue = True

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- disposing thread operation failed." & "|" & ex.Message, False, False)
        End Try

    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
