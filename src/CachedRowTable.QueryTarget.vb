Partial Friend Class CachedRowTable(Of I As Structure, J)
	Implements IQueryTarget(Of I, J)

	''' <summary>
	''' Keeps the rows of the table in memory. With eventsEnabled, rows added here update the cache
	''' and raise RowsChanged; without, they go straight to the wrapped table.
	''' </summary>
	Public Sub New(ByVal table As DataTable(Of I, J), Optional ByVal eventsEnabled As Boolean = True)
		MyBase.New(table, Nothing, True, False)
		Me.EventsEnabled = eventsEnabled
		Me.RowStore = New Dictionary(Of I, J)()
		Me._queryTarget = Me
	End Sub

	''' <summary>The rows are loaded when the table is first used.</summary>
	Protected Overrides Sub OnPopulate()
		MyBase.OnPopulate()
		If Not Me._isPopulated Then Me.LoadAll()
	End Sub

	''' <summary>
	''' Reads the rows with the keys again from the wrapped table (a key it no longer holds leaves
	''' the cache); the other cached rows stay as they are.
	''' </summary>
	Friend Sub Reload(ByVal keys As IEnumerable(Of I))
		ArgumentGuard.c(keys, StringTable.a(38549))
		If Not Me._isPopulated Then Return
		For Each key As I In keys.ToList()
			If Me._decorated.ContainsKey(key) Then
				Me.RowStore(key) = Me._decorated(key)
			Else
				Me.RowStore.Remove(key)
			End If
		Next
	End Sub

#Region "Query target"

	Private ReadOnly Property AllPKs As IConditionResult(Of I) Implements IQueryTarget(Of I, J).AllPKs
		Get
			Return LogicalOperators.m(Me.Data.Keys.ToList())
		End Get
	End Property

	''' <summary>The cached row itself; queries only read it.</summary>
	Private ReadOnly Property QueryRow(ByVal key As I) As J Implements IQueryTarget(Of I, J).Row
		Get
			Return Me.Data(key)
		End Get
	End Property

	Private Function Evaluate(Of TKey)(ByVal condition As Expression2) As ConditionQuery(Of Boolean?, TKey, IConditionResult(Of TKey)) Implements TableReference.Evaluate
		Dim result As Object = DirectCast(condition, ExecutableExpression).qs(Of I, J)(Me, Me.RowManipulator, True)
		Return DirectCast(result, ConditionQuery(Of Boolean?, TKey, IConditionResult(Of TKey)))
	End Function

#End Region

End Class
