Imports System.Threading

''' -------------------------------------------------------------------------
''' <summary>
''' Cancellation Compositor and Inspector
''' </summary>
''' -------------------------------------------------------------------------
Friend Class CombinedCancellation
	Implements IDisposable

	''' <summary>
	''' The input tokens are kept so that an exception can name the one that was actually cancelled.
	''' The linked source fires when any input is cancelled or when Cancel is called.
	''' </summary>
	Private ReadOnly _tokens As CancellationToken()
	Private ReadOnly _cts As CancellationTokenSource

	''' <summary>
	''' Instances come only from the Create factories, which always build a linked source from the
	''' same tokens they store.
	''' </summary>
	Private Sub New(ByVal cts As CancellationTokenSource, ByVal tokens As CancellationToken())
		_cts = cts
		_tokens = tokens
	End Sub

	''' -------------------------------------------------------------------------
	''' <summary>
	''' Gets the composite token.
	''' </summary>
	''' <value>The token.</value>
	''' -------------------------------------------------------------------------
	Public ReadOnly Property Token As CancellationToken
		Get
			Return _cts.Token
		End Get
	End Property

	''' -------------------------------------------------------------------------
	''' <summary>
	''' Gets a value indicating whether cancellation has been requested.
	''' </summary>
	''' <value>
	'''   <c>true</c> if this instance is cancellation requested; otherwise, <c>false</c>.
	''' </value>
	''' -------------------------------------------------------------------------
	Public ReadOnly Property IsCancellationRequested As Boolean
		Get
			Return _cts.IsCancellationRequested
		End Get
	End Property

	''' -------------------------------------------------------------------------
	''' <summary>
	''' Forwards to the inner CancellationTokenSource.Cancel.
	''' </summary>
	''' -------------------------------------------------------------------------
	Public Sub Cancel()
		' This cancels only the composite token. The inputs stay uncancelled, so
		' ThrowIfAnyCanceled does not throw after Cancel alone.
		_cts.Cancel()
	End Sub

	''' -------------------------------------------------------------------------
	''' <summary>
	''' Throws an OperationCanceledException if the specified exception
	''' belongs to the composite token and any input token is cancelled.
	''' </summary>
	''' <param name="ex">The <exception cref="System.OperationCanceledException"></exception> instance.</param>
	''' <param name="message">The message.</param>
	''' -------------------------------------------------------------------------
	Public Sub ThrowIfOwnCanceled(ByVal ex As OperationCanceledException, Optional ByVal message As String = Nothing)
		' Exceptions raised for some other token are ignored. If only Cancel caused this
		' exception, the method returns normally and the caller decides.
		If ex.CancellationToken = Token Then
			ThrowIfAnyCanceled(ex, message)
		End If
	End Sub

	''' -------------------------------------------------------------------------
	''' <summary>
	''' Throws an OperationCanceledException if any specified input token is cancelled.
	''' </summary>
	''' -------------------------------------------------------------------------
	Public Sub ThrowIfCanceled()
		ThrowIfAnyCanceled(Nothing, Nothing)
	End Sub

	Public Sub ThrowIfCanceledWithMessage(ByVal message As String)
		ThrowIfAnyCanceled(Nothing, message)
	End Sub

	''' -------------------------------------------------------------------------
	''' <summary>
	''' Throws an OperationCanceledException if any specified input token is cancelled.
	''' </summary>
	''' <param name="ex">The inner exception.</param>
	''' <param name="message">The message.</param>
	''' -------------------------------------------------------------------------
	Public Sub ThrowIfAnyCanceled(ByVal ex As Exception, Optional ByVal message As String = Nothing)
		' Inputs are checked in order and the first cancelled one wins. For example, with {a, b}
		' both cancelled, the exception carries a. With no inputs, the method never throws.
		For i As Integer = 0 To _tokens.Length - 1
			If _tokens(i).IsCancellationRequested Then
				' The exception carries the input token, not the composite, so callers can match
				' it against their own token.
				Throw New OperationCanceledException(message, ex, _tokens(i))
			End If
		Next
	End Sub

	''' -------------------------------------------------------------------------
	''' <summary>
	''' Initializes an instance of CombinedCancellation from two cancellation tokens.
	''' </summary>
	''' <param name="token1">The first token.</param>
	''' <param name="token2">The second token.</param>
	''' <returns>Cancellation compositor</returns>
	''' -------------------------------------------------------------------------
	Public Shared Function CreateLinkedPair(ByVal token1 As CancellationToken, ByVal token2 As CancellationToken) As CombinedCancellation
		' The linked source registers with both inputs until Dispose releases it.
		Dim cts = CancellationTokenSource.CreateLinkedTokenSource(token1, token2)
		Return New CombinedCancellation(cts, New CancellationToken() {token1, token2})
	End Function

	''' -------------------------------------------------------------------------
	''' <summary>
	''' Initializes an instance of CombinedCancellation from some number of cancellation tokens.
	''' </summary>
	''' <param name="tokens">The tokens to compose.</param>
	''' <returns>Cancellation compositor</returns>
	''' -------------------------------------------------------------------------
	Public Shared Function CreateLinkedSet(ByVal ParamArray tokens As CancellationToken()) As CombinedCancellation
		Dim cts = CancellationTokenSource.CreateLinkedTokenSource(tokens)
		' The caller's array is stored as passed, so later changes to it change which tokens are
		' checked.
		Return New CombinedCancellation(cts, tokens)
	End Function

#Region "IDisposable Support"
	Private disposedValue As Boolean ' To detect redundant calls

	' This code added by Visual Basic to correctly implement the disposable pattern.
	Protected Overridable Sub Dispose(ByVal disposing As Boolean)
		' After this, Cancel throws ObjectDisposedException because the linked source is disposed.
		If Not Me.disposedValue Then
			If disposing Then
				' Free other state (managed objects).
				_cts.Dispose()
			End If
		End If
		Me.disposedValue = True
	End Sub

	' This code added by Visual Basic to correctly implement the disposable pattern.
	Public Sub Dispose() Implements IDisposable.Dispose
		' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
		Dispose(True)
		GC.SuppressFinalize(Me)
	End Sub
#End Region
End Class
