''' <summary>
''' A server the program talks to refused a request: the HTTP status and the reason it gave
''' (for example "invalid" for a license code, "credentials" for a failed sign-in).
''' </summary>
Friend NotInheritable Class ServerRefusedException
	Inherits Exception

	Private ReadOnly _status As Integer

	Public Sub New(ByVal status As Integer, ByVal reason As String, ByVal inner As Exception)
		MyBase.New(reason, inner)
		Me._status = status
	End Sub

	''' <summary>The HTTP status of the refusal (401 signed out or wrong password, 403 not allowed, 404 unknown, 409 taken).</summary>
	Public ReadOnly Property Status As Integer
		Get
			Return Me._status
		End Get
	End Property

	''' <summary>The reason the server gave.</summary>
	Public ReadOnly Property Reason As String
		Get
			Return Me.Message
		End Get
	End Property

End Class
