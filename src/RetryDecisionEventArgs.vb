''' <summary>
''' Carries a failed operation's exception and how many retries have already happened to event
''' handlers, which answer through Retry and Handled. Setting Retry to True also sets Handled, so
''' one assignment is enough to ask for a retry, while setting Retry to False leaves Handled as it
''' was.
''' </summary>
Friend Class RetryDecisionEventArgs
    Inherits EventArgs

    Private ReadOnly _error As Exception
    Private ReadOnly _retriedCount As Integer
    Private _retry As Boolean
    Private _handled As Boolean

    Public ReadOnly Property [Error]() As Exception
        Get
            Return _error
        End Get
    End Property

    Public ReadOnly Property RetriedCount() As Integer
        Get
            Return _retriedCount
        End Get
    End Property

    Public Property Retry() As Boolean
        Get
            Return _retry
        End Get
        Set(value As Boolean)
            _retry = value
            If value Then
                Me.Handled = True
            End If
        End Set
    End Property

    Public Property Handled() As Boolean
        Get
            Return _handled
        End Get
        Set(value As Boolean)
            _handled = value
        End Set
    End Property

    Public Sub New(exceptionError As Exception, retriedTimes As Integer)
        _error = exceptionError
        _retriedCount = retriedTimes
    End Sub
End Class
