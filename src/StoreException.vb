''' <summary>
''' The base of the errors of the program's data store: a message, a detail telling more, and the
''' error that caused it.
''' </summary>
Friend Class StoreException
	Inherits Exception

	Private ReadOnly _detail As String

	Public Sub New(ByVal message As String, ByVal detail As String, ByVal inner As Exception)
		MyBase.New(message, inner)
		Me._detail = detail
	End Sub

	''' <summary>What the error is about, in more detail.</summary>
	Public ReadOnly Property Detail As String
		Get
			Return Me._detail
		End Get
	End Property

End Class
