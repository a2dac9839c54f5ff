Partial Friend Class IntSequenceGenerator

	''' <summary>
	''' The numbers from start on, stepValue apart, up to the exclusive bound; start 1, bound 4 and
	''' step 1 give 1, 2, 3.
	''' </summary>
	Public Sub New(ByVal start As Integer, ByVal bound As Integer, ByVal stepValue As Integer)
		MyBase.New(start, AcceptUntil(bound, stepValue), Function(value As Integer, index As Integer) value + stepValue)
	End Sub

	Private Shared Function AcceptUntil(ByVal bound As Integer, ByVal stepValue As Integer) As Func(Of Integer, Integer, Boolean)
		Dim accepts As Func(Of Integer, Boolean) = CreateFilter(bound, stepValue)
		Return Function(value As Integer, index As Integer) accepts.Invoke(value)
	End Function

End Class
