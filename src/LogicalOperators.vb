''' <summary>
''' Set operations over the rows conditions give.
''' </summary>
Friend NotInheritable Class LogicalOperators

	Private Sub New()
	End Sub

	''' <summary>The rows in first or second (the union).</summary>
	Public Shared Function a(Of T)(ByVal first As IConditionResult(Of T), ByVal second As IConditionResult(Of T), ByVal remember As Boolean) As IConditionResult(Of T)
		Return New ConjunctionOperand(Of T)(New IConditionResult(Of T)() {first, second}, remember)
	End Function

	''' <summary>The rows in both first and second (the intersection).</summary>
	Public Shared Function c(Of T)(ByVal first As IConditionResult(Of T), ByVal second As IConditionResult(Of T)) As IConditionResult(Of T)
		Return New DisjunctionOperand(Of T)(New IConditionResult(Of T)() {first, second}, True)
	End Function

	''' <summary>The rows of first that are not in second.</summary>
	Public Shared Function Combine(Of T)(ByVal first As IConditionResult(Of T), ByVal second As IConditionResult(Of T)) As IConditionResult(Of T)
		ArgumentGuard.c(first, StringTable.a(52021))
		ArgumentGuard.c(second, StringTable.a(52021))
		Return New LazyRowSource(Of T)(Function() m(first.Except(second)))
	End Function

	''' <summary>The sequence as the rows of a condition.</summary>
	Public Shared Function m(Of T)(ByVal rows As IEnumerable(Of T)) As IConditionResult(Of T)
		ArgumentGuard.c(rows, StringTable.a(52021))
		Dim result As IConditionResult(Of T) = TryCast(rows, IConditionResult(Of T))
		If result IsNot Nothing Then Return result
		Return New SequenceResult(Of T)(rows)
	End Function

	''' <summary>
	''' The rows, read once on first use and kept: later walks give the same rows without reading the
	''' source again. A comparer sorts them and an equality comparer drops repeats (Nothing for
	''' neither); with threadSafe the first read is made once even when walks start together.
	''' </summary>
	Public Shared Function Memoize(Of T)(ByVal rows As IEnumerable(Of T), ByVal comparer As IComparer(Of T), ByVal equalityComparer As IEqualityComparer(Of T), ByVal threadSafe As Boolean) As IEnumerable(Of T)
		ArgumentGuard.c(rows, StringTable.a(52021))
		Dim kept As New Lazy(Of IList(Of T))(
			Function() As IList(Of T)
				Dim items As IEnumerable(Of T) = rows
				If equalityComparer IsNot Nothing Then items = items.Distinct(equalityComparer)
				If comparer IsNot Nothing Then items = items.OrderBy(Function(item As T) item, comparer)
				Return items.ToList().AsReadOnly()
			End Function, threadSafe)
		Return New LazySequence(Of T)(kept)
	End Function

	''' <summary>The rows, each as the wider row type.</summary>
	Public Shared Function k(Of TSource, T)(ByVal rows As IEnumerable(Of TSource)) As IEnumerable(Of T)
		ArgumentGuard.c(rows, StringTable.a(52021))
		Return rows.Select(Function(row As TSource) DirectCast(CObj(row), T))
	End Function

	''' <summary>A sequence seen as the rows of a condition; it is walked each time.</summary>
	Private NotInheritable Class SequenceResult(Of T)
		Implements IConditionResult(Of T)

		Private ReadOnly _rows As IEnumerable(Of T)

		Public Sub New(ByVal rows As IEnumerable(Of T))
			Me._rows = rows
		End Sub

		Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
			Return Me._rows.GetEnumerator()
		End Function

		Private Function GetNonGenericEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
			Return Me.GetEnumerator()
		End Function

	End Class

End Class

''' <summary>A sequence whose items are made on first walk (Memoize).</summary>
Friend NotInheritable Class LazySequence(Of T)
	Implements IEnumerable(Of T)

	Private ReadOnly _items As Lazy(Of IList(Of T))

	Public Sub New(ByVal items As Lazy(Of IList(Of T)))
		Me._items = items
	End Sub

	Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
		Return Me._items.Value.GetEnumerator()
	End Function

	Private Function GetNonGenericEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
		Return Me.GetEnumerator()
	End Function

End Class
