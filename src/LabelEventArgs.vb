''' <summary>
''' Asks for the text of one token of a template label. A handler sets
''' <see cref="Replacement"/>, or sets Cancel to keep the token as written.
''' </summary>
Friend Class LabelEventArgs
	Inherits System.ComponentModel.CancelEventArgs

	Public Sub New(ByVal token As String)
		MyBase.New()
		Me.Token = token
	End Sub

	''' <summary>The name of the token, without its braces.</summary>
	Public ReadOnly Property Token As String

	''' <summary>The text that replaces the token; Nothing keeps the token as written.</summary>
	Public Property Replacement As String

End Class
