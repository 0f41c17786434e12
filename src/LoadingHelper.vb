''' <summary>
''' A one-slot semaphore lets only one load run at a time: StartLoading waits for the slot and
''' returns a token whose Dispose frees it, and IsLoading reports whether the slot is taken.
''' </summary>
Public Module LoadingHelper
    Private _lock As New System.Threading.SemaphoreSlim(1)

    Public ReadOnly Property IsLoading() As Boolean
        Get
            Return _lock.CurrentCount() = 0
        End Get
    End Property

    Private Class LoadingInstance
        Implements IDisposable

        Public Sub Dispose() Implements IDisposable.Dispose
            _lock.Release()
        End Sub
    End Class

    Public Async Function StartLoading() As Task(Of IDisposable)
        Await _lock.WaitAsync()
        Return New LoadingInstance()
    End Function
End Module
