''' <summary>
''' The rows of a table that meet a query (all rows when Query is Nothing). Changing the query
''' reports the rows that leave as deleted and the rows that enter as inserted; row changes of the
''' wrapped table are passed on as seen through the query.
''' </summary>
Friend Class FilterTable(Of I As Structure, J)
	Inherits TableBase(Of I, J)

	Private _query As Expression2
	Private _test As Func(Of J, Boolean?)

	Public Sub New(ByVal table As DataTable(Of I, J), Optional ByVal query As Expression2 = Nothing)
		MyBase.New(table, Nothing, True, False)
		Me.SetQuery(query)
	End Sub

	''' <summary>The query the rows must meet; Nothing lets every row through.</summary>
	Public Property Query As Expression2
		Get
			Return Me._query
		End Get
		Set(ByVal value As Expression2)
			If value Is Me._query Then Return
			Dim before As Dictionary(Of I, J) = Me.QueryRows(Nothing).ToDictionary(Function(row As J) Me.RowManipulator.dc(row))
			Me.SetQuery(value)
			Dim after As Dictionary(Of I, J) = Me.QueryRows(Nothing).ToDictionary(Function(row As J) Me.RowManipulator.dc(row))
			Dim changes As New List(Of RowChange(Of I, J))()
			For Each entry As KeyValuePair(Of I, J) In before
				If Not after.ContainsKey(entry.Key) Then changes.Add(New RowChange(Of I, J)(entry.Value, Nothing, Me, entry.Key))
			Next
			For Each entry As KeyValuePair(Of I, J) In after
				If Not before.ContainsKey(entry.Key) Then changes.Add(New RowChange(Of I, J)(Nothing, entry.Value, Me, entry.Key))
			Next
			Me.NotifyRowsChanged(New ChangeSet2(Of I, J)(changes))
		End Set
	End Property

	Private Sub SetQuery(ByVal value As Expression2)
		Me._query = value
		Me._test = If(value Is Nothing, Nothing, Me.QueryFactory.td(value))
	End Sub

	''' <summary>True when the row meets the query.</summary>
	Private Function Meets(ByVal row As J) As Boolean
		If Me._test Is Nothing Then Return True
		Return Me._test(row).GetValueOrDefault()
	End Function

	''' <summary>The query And the given expression.</summary>
	Private Function Combined(ByVal expression As Expression2) As Expression2
		If Me._query Is Nothing Then Return expression
		If expression Is Nothing Then Return Me._query
		Return Me.QueryFactory.Context.CreateBinary(Me._query, OperatorKind.And, expression)
	End Function

	Default Public Overrides ReadOnly Property [Get](ByVal pk As I) As J
		Get
			Dim row As J = MyBase.Get(pk)
			If Not Me.Meets(row) Then Throw New KeyNotFoundException(String.Format(StringTable.a(38537), Me.Name, pk))
			Return row
		End Get
	End Property

	Default Public Overrides ReadOnly Property [Get](ByVal pks As IEnumerable(Of I)) As IEnumerable(Of J)
		Get
			Return pks.Select(Function(pk As I) Me(pk)).ToList()
		End Get
	End Property

	Public Overrides Function QueryRows(ByVal query As Expression2) As IConditionResult(Of J)
		Return MyBase.QueryRows(Me.Combined(query))
	End Function

	Public Overrides Function CountRows(Optional ByVal query As Expression2 = Nothing) As Integer
		Return MyBase.CountRows(Me.Combined(query))
	End Function

	Public Overrides Function SelectKeys(Optional ByVal query As Expression2 = Nothing) As IConditionResult(Of I)
		Return MyBase.SelectKeys(Me.Combined(query))
	End Function

	Public Overrides Function ContainsKey(ByVal pk As I) As Boolean
		Return MyBase.ContainsKey(pk) AndAlso Me.Meets(MyBase.Get(pk))
	End Function

	''' <summary>Passes on the changes as seen through the query: a row outside it counts as absent.</summary>
	Protected Overrides Sub OnChildRowsChanged(ByVal sender As Object, ByVal changes As ChangeSet2(Of I, J))
		Dim seen As New List(Of RowChange(Of I, J))()
		For Each change As RowChange(Of I, J) In changes.b.Values
			Dim before As J = If(change.RowBefore IsNot Nothing AndAlso Me.Meets(change.RowBefore), change.RowBefore, Nothing)
			Dim after As J = If(change.RowAfter IsNot Nothing AndAlso Me.Meets(change.RowAfter), change.RowAfter, Nothing)
			If before IsNot Nothing OrElse after IsNot Nothing Then seen.Add(New RowChange(Of I, J)(before, after, Me, change.d))
		Next
		MyBase.OnChildRowsChanged(sender, New ChangeSet2(Of I, J)(seen))
	End Sub

End Class
