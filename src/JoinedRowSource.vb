''' <summary>
''' The rows of a source split by the outcome of a condition: the rows where it is True, False, and
''' unknown (Nothing). When no unknown rows are given, they are the source's rows in neither of the
''' other two groups.
''' </summary>
Friend Class JoinedRowSource(Of T)
	Inherits ReadOnlyGroupedDictionary(Of Boolean?, T, IConditionResult(Of T))

	Private ReadOnly _source As IConditionResult(Of T)
	Private ReadOnly _trueRows As IConditionResult(Of T)
	Private ReadOnly _falseRows As IConditionResult(Of T)
	Private ReadOnly _nullRows As IConditionResult(Of T)

	Public Sub New(ByVal source As IConditionResult(Of T), ByVal trueRows As IConditionResult(Of T), ByVal falseRows As IConditionResult(Of T), ByVal nullRows As IConditionResult(Of T))
		ArgumentGuard.c(source, StringTable.a(52021))
		Me._source = source
		Me._trueRows = If(trueRows, EmptyOperand(Of T).Empty)
		Me._falseRows = If(falseRows, EmptyOperand(Of T).Empty)
		If nullRows Is Nothing Then
			nullRows = New LazyRowSource(Of T)(Function() LogicalOperators.Combine(Of T)(Me._source, LogicalOperators.a(Of T)(Me._trueRows, Me._falseRows, True)))
		End If
		Me._nullRows = nullRows
	End Sub

	''' <summary>All rows the condition was asked about.</summary>
	Public Overrides ReadOnly Property Source As IConditionResult(Of T)
		Get
			Return Me._source
		End Get
	End Property

	Protected Overrides ReadOnly Property RoItem(ByVal key As Boolean?) As IConditionResult(Of T)
		Get
			If Not key.HasValue Then Return Me._nullRows
			If key.Value Then Return Me._trueRows
			Return Me._falseRows
		End Get
	End Property

	Public Overrides ReadOnly Property Count As Integer
		Get
			Return 3
		End Get
	End Property

	Public Overrides Function ContainsKey(ByVal key As Boolean?) As Boolean
		Return True
	End Function

	Public Overrides ReadOnly Property Keys As ICollection(Of Boolean?)
		Get
			Return New List(Of Boolean?) From {True, False, Nothing}
		End Get
	End Property

	Public Overrides Function TryGetValue(ByVal key As Boolean?, ByRef value As IConditionResult(Of T)) As Boolean
		value = Me.RoItem(key)
		Return True
	End Function

End Class

''' <summary>
''' Rows worked out by a function the first time they are walked, and kept from then on.
''' </summary>
Friend Class LazyRowSource(Of T)
	Implements IConditionResult(Of T)

	Private ReadOnly _factory As Func(Of IConditionResult(Of T))
	Private _rows As IList(Of T)

	Public Sub New(ByVal factory As Func(Of IConditionResult(Of T)))
		ArgumentGuard.c(factory, StringTable.a(75006))
		Me._factory = factory
	End Sub

	Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
		If Me._rows Is Nothing Then Me._rows = CollectionHelper.ToReadOnlyList(Of T)(Me._factory.Invoke())
		Return Me._rows.GetEnumerator()
	End Function

	Private Function GetNonGenericEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
		Return Me.GetEnumerator()
	End Function

End Class

''' <summary>
''' The rows that are in any of the operands, each once, in the order they first appear. With
''' remember, the operands are walked once and the result kept.
''' </summary>
Friend Class ConjunctionOperand(Of T)
	Implements IConditionResult(Of T)

	Private ReadOnly _operands As IEnumerable(Of IConditionResult(Of T))
	Private ReadOnly _remember As Boolean
	Private _rows As IList(Of T)

	Public Sub New(ByVal operands As IEnumerable(Of IConditionResult(Of T)), ByVal remember As Boolean)
		ArgumentGuard.c(operands, StringTable.a(52021))
		Me._operands = operands
		Me._remember = remember
	End Sub

	Private Function Compute() As IList(Of T)
		Dim seen As New HashSet(Of T)
		Dim rows As New List(Of T)
		For Each operand As IConditionResult(Of T) In Me._operands
			For Each row As T In operand
				If seen.Add(row) Then rows.Add(row)
			Next
		Next
		Return rows
	End Function

	Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
		If Not Me._remember Then Return Me.Compute().GetEnumerator()
		If Me._rows Is Nothing Then Me._rows = Me.Compute()
		Return Me._rows.GetEnumerator()
	End Function

	Private Function GetNonGenericEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
		Return Me.GetEnumerator()
	End Function

End Class

''' <summary>
''' The rows that are in every operand, in the order of the first operand. No operands give no
''' rows. With remember, the operands are walked once and the result kept.
''' </summary>
Friend Class DisjunctionOperand(Of T)
	Implements IConditionResult(Of T)

	Private ReadOnly _operands As IEnumerable(Of IConditionResult(Of T))
	Private ReadOnly _remember As Boolean
	Private _rows As IList(Of T)

	Public Sub New(ByVal operands As IEnumerable(Of IConditionResult(Of T)), ByVal remember As Boolean)
		ArgumentGuard.c(operands, StringTable.a(52021))
		Me._operands = operands
		Me._remember = remember
	End Sub

	Private Function Compute() As IList(Of T)
		Dim rows As List(Of T) = Nothing
		For Each operand As IConditionResult(Of T) In Me._operands
			If rows Is Nothing Then
				rows = New List(Of T)(New HashSet(Of T)(operand))
			Else
				Dim other As New HashSet(Of T)(operand)
				rows.RemoveAll(Function(row As T) Not other.Contains(row))
			End If
		Next
		Return If(rows, New List(Of T))
	End Function

	Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
		If Not Me._remember Then Return Me.Compute().GetEnumerator()
		If Me._rows Is Nothing Then Me._rows = Me.Compute()
		Return Me._rows.GetEnumerator()
	End Function

	Private Function GetNonGenericEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
		Return Me.GetEnumerator()
	End Function

End Class

''' <summary>
''' No rows.
''' </summary>
Friend NotInheritable Class EmptyOperand(Of T)
	Implements IConditionResult(Of T)

	Private Shared ReadOnly _empty As New EmptyOperand(Of T)()

	Private Sub New()
	End Sub

	''' <summary>The one empty result of this row type.</summary>
	Public Shared ReadOnly Property Empty As EmptyOperand(Of T)
		Get
			Return _empty
		End Get
	End Property

	Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
		Return Enumerable.Empty(Of T)().GetEnumerator()
	End Function

	Private Function GetNonGenericEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
		Return Me.GetEnumerator()
	End Function

End Class
