''' <summary>
''' The text a column of the task list shows for one task (a), and whether there is any (f).
''' ColumnRenderer.au makes them.
''' </summary>
Friend NotInheritable Class ColumnValue

	Private ReadOnly _text As String

	Public Sub New(ByVal text As String)
		Me._text = If(text, String.Empty)
	End Sub

	''' <summary>The text shown; empty when the task has no value in the column.</summary>
	Public ReadOnly Property a As String
		Get
			Return Me._text
		End Get
	End Property

	''' <summary>ValueState.b when the text is empty, else ValueState.a.</summary>
	Public ReadOnly Property f As ValueState
		Get
			Return If(Me._text.Length = 0, ValueState.b, ValueState.a)
		End Get
	End Property

End Class
