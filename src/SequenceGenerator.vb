''' <summary>
''' The shorter ways to make a sequence: the condition and the step may leave out the index of the
''' item.
''' </summary>
Partial Friend Class SequenceGenerator(Of f)

	''' <summary>A sequence from item while the condition holds, each item made from the one before.</summary>
	Public Sub New(ByVal item As f, ByVal condition As Func(Of f, Boolean), ByVal getNext As Func(Of f, f))
		Me.New(item, If(condition Is Nothing, Nothing, Function(value As f, index As Integer) condition(value)), If(getNext Is Nothing, Nothing, Function(value As f, index As Integer) getNext(value)))
	End Sub

	''' <summary>A sequence from item while the condition (given the index) holds, each item made from the one before.</summary>
	Public Sub New(ByVal item As f, ByVal condition As Func(Of f, Integer, Boolean), ByVal getNext As Func(Of f, f))
		Me.New(item, condition, If(getNext Is Nothing, Nothing, Function(value As f, index As Integer) getNext(value)))
	End Sub

End Class
