''' <summary>
''' Event data for a suspend or resume transition. The constructor sets _isSuspending, its
''' complement _isResuming, and _state as Suspended or Resumed to match. The state overload maps
''' only Suspended to suspending, so Resumed or any other numeric value means resuming. Suspending
''' and Unsuspending create their instance on first use and then return that same shared object
''' every time.
''' </summary>
Friend Class SuspendStateEventArgs
    Inherits EventArgs

    Public ReadOnly _isResuming As Boolean
    Public ReadOnly _isSuspending As Boolean
    Public ReadOnly _state As SuspendState

    Private Shared _suspendingArgs As SuspendStateEventArgs
    Private Shared _unsuspendingArgs As SuspendStateEventArgs

    Public Shared ReadOnly Property Suspending As SuspendStateEventArgs
        <DebuggerStepThrough()>
        Get
            If _suspendingArgs Is Nothing Then
                _suspendingArgs = New SuspendStateEventArgs(True)
            End If
            Return _suspendingArgs
        End Get
    End Property

    Public Shared ReadOnly Property Unsuspending As SuspendStateEventArgs
        <DebuggerStepThrough()>
        Get
            If _unsuspendingArgs Is Nothing Then
                _unsuspendingArgs = New SuspendStateEventArgs(False)
            End If
            Return _unsuspendingArgs
        End Get
    End Property

    Public Sub New(ByVal isSuspending As Boolean)
        Me._isResuming = Not isSuspending
        Me._isSuspending = isSuspending

        If Me._isSuspending Then
            Me._state = SuspendState.Suspended
        Else
            Me._state = SuspendState.Resumed
        End If
    End Sub

    Public Sub New(ByVal state As SuspendState)
        Me.New(state = SuspendState.Suspended)
    End Sub

    Public Enum SuspendState As Integer
        Suspended = 0
        Resumed = 1
    End Enum

End Class
