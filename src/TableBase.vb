''' <summary>
''' The base of tables that wrap another table (the decorated one): every call goes on to it unless
''' a subclass overrides the member. Row changes of the decorated table are passed on, and can be
''' held back while suspended. Subclasses override ContainsKey, QueryRows (the interface's Query),
''' CountRows, SelectKeys and AddRangeCore (behind AddRange).
''' </summary>
Friend Class TableBase(Of I As Structure, J)
	Inherits NotifyingRowTable(Of I, J)
	Implements DataTable(Of I, J)

	Private ReadOnly _comparerOverride As IComparer(Of J)
	Private ReadOnly _ensurePopulated As Boolean
	Private _populated As Boolean

	''' <summary>
	''' Wraps the table. comparer, when given, replaces the table's row order. With ensurePopulated
	''' the rows are made ready on first use (OnPopulate). With
	''' decoratedInstanceVariableIsOnlyAccessPath the wrapped table is not handed out through
	''' Decorated.
	''' </summary>
	Public Sub New(ByVal table As DataTable(Of I, J), ByVal comparer As IComparer(Of J), ByVal ensurePopulated As Boolean, ByVal decoratedInstanceVariableIsOnlyAccessPath As Boolean)
		MyBase.New(table, Not decoratedInstanceVariableIsOnlyAccessPath)
		Me._comparerOverride = comparer
		Me._ensurePopulated = ensurePopulated
	End Sub

	''' <summary>The wrapped table.</summary>
	Protected Shadows ReadOnly Property _decorated As DataTable(Of I, J)
		Get
			Return DirectCast(MyBase._decorated, DataTable(Of I, J))
		End Get
	End Property

#Region "Initialization"

	''' <summary>
	''' Every read and write first calls this: a disposed table throws, and with ensurePopulated the
	''' rows are made ready the first time.
	''' </summary>
	Protected Sub EnsureInitialized()
		If Me.IsDisposed Then Throw New ObjectDisposedException(Me.GetType().Name)
		If Me._ensurePopulated AndAlso Not Me._populated Then
			Me._populated = True
			Me.OnPopulate()
		End If
	End Sub

	''' <summary>Makes the rows ready: a wrapped table that is itself a TableBase is made ready first.</summary>
	Protected Overridable Sub OnPopulate()
		Dim inner As TableBase(Of I, J) = TryCast(MyBase._decorated, TableBase(Of I, J))
		If inner IsNot Nothing Then inner.EnsureInitialized()
	End Sub

#End Region

#Region "Rows"

	Default Public Overridable ReadOnly Property [Get](ByVal pk As I) As J Implements DataTable(Of I, J).Select
		Get
			Me.EnsureInitialized()
			Return Me._decorated(pk)
		End Get
	End Property

	Default Public Overridable ReadOnly Property [Get](ByVal pks As IEnumerable(Of I)) As IEnumerable(Of J) Implements DataTable(Of I, J).Select
		Get
			Me.EnsureInitialized()
			Return Me._decorated(pks)
		End Get
	End Property

	''' <summary>Query: the rows the expression selects, in the table's order.</summary>
	Public Overridable Function QueryRows(ByVal query As Expression2) As IConditionResult(Of J) Implements DataTable(Of I, J).Query
		Me.EnsureInitialized()
		Return Me._decorated.Query(query)
	End Function

	''' <summary>CountRows: the number of rows the expression selects.</summary>
	Public Overridable Function CountRows(Optional ByVal query As Expression2 = Nothing) As Integer Implements DataTable(Of I, J).CountRows
		Me.EnsureInitialized()
		Return Me._decorated.CountRows(query)
	End Function

	''' <summary>SelectKeys: the keys of the rows the expression selects.</summary>
	Public Overridable Function SelectKeys(Optional ByVal query As Expression2 = Nothing) As IConditionResult(Of I) Implements DataTable(Of I, J).SelectKeys
		Me.EnsureInitialized()
		Return Me._decorated.SelectKeys(query)
	End Function

	''' <summary>ContainsKey.</summary>
	Public Overridable Function ContainsKey(ByVal pk As I) As Boolean Implements DataTable(Of I, J).ContainsKey
		Me.EnsureInitialized()
		Return Me._decorated.ContainsKey(pk)
	End Function

	''' <summary>Adds the rows, or replaces the rows with the same keys.</summary>
	Public Sub AddRange(ByVal rows As IEnumerable(Of J)) Implements DataTable(Of I, J).AddRange
		ArgumentGuard.c(rows, StringTable.a(52021))
		Me.EnsureInitialized()
		Me.AddRangeCore(rows)
	End Sub

	''' <summary>The same as AddRange.</summary>
	Public Sub bw(ByVal rows As IEnumerable(Of J))
		Me.AddRange(rows)
	End Sub

	''' <summary>AddRange: hands the rows to the wrapped table.</summary>
	Protected Overridable Sub AddRangeCore(ByVal rows As IEnumerable(Of J))
		Me._decorated.AddRange(rows)
	End Sub

	''' <summary>All rows, in the table's order.</summary>
	Public Overrides Function GetEnumerator() As IEnumerator(Of J)
		Return Me.QueryRows(Nothing).GetEnumerator()
	End Function

	Public Function FindRow(Optional ByVal dataSet As IDataSet(Of I, J) = Nothing, Optional ByRef found As Boolean = False) As J Implements DataTable(Of I, J).FindRow
		Me.EnsureInitialized()
		Return Me._decorated.FindRow(dataSet, found)
	End Function

#End Region

#Region "Description"

	''' <summary>The row order: the one given to the constructor, or the wrapped table's.</summary>
	Public Overrides ReadOnly Property Comparer As IComparer(Of J)
		Get
			If Me._comparerOverride IsNot Nothing Then Return Me._comparerOverride
			Return MyBase.Comparer
		End Get
	End Property

	Public Function CreateComparer(ByVal sortOrder As SortOrder) As IComparer(Of J) Implements DataTable(Of I, J).CreateComparer
		Return Me._decorated.CreateComparer(sortOrder)
	End Function

	Public ReadOnly Property Columns As ColumnList Implements DataTable(Of I, J).Columns
		Get
			Return Me._decorated.Columns
		End Get
	End Property

	Public ReadOnly Property QueryFactory As QueryFactory(Of J) Implements DataTable(Of I, J).QueryFactory
		Get
			Return Me._decorated.QueryFactory
		End Get
	End Property

	Public ReadOnly Property RowManipulator As IRowAccessor(Of I, J) Implements DataTable(Of I, J).RowManipulator
		Get
			Return Me._decorated.RowManipulator
		End Get
	End Property

	Public Overridable ReadOnly Property DbHandle As DbConnectionHandle Implements DataTable(Of I, J).DbHandle
		Get
			Return Me._decorated.DbHandle
		End Get
	End Property

	Private ReadOnly Property DatabaseObjectDbHandle As DatabaseHandle Implements IDatabaseObject.DbHandle
		Get
			Return DirectCast(Me._decorated, IDatabaseObject).DbHandle
		End Get
	End Property

	Public ReadOnly Property Name As String Implements DataTable(Of I, J).Name
		Get
			Return Me._decorated.Name
		End Get
	End Property

	Public Overridable ReadOnly Property IsReadOnly As Boolean Implements DataTable(Of I, J).IsReadOnly
		Get
			Return Me._decorated.IsReadOnly
		End Get
	End Property

	Public ReadOnly Property AssertQueries As IEnumerable(Of AssertQuery) Implements DataTable(Of I, J).AssertQueries
		Get
			Return Me._decorated.AssertQueries
		End Get
	End Property

#End Region

	''' <summary>The wrapped table belongs to this one and is disposed with it.</summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Dim wasDisposed As Boolean = Me.IsDisposed
		MyBase.Dispose(disposing)
		If disposing AndAlso Not wasDisposed Then Me._decorated.Dispose()
	End Sub

End Class

''' <summary>
''' The table of records seen as FilterRecord, as the records find their own table.
''' </summary>
Friend Class TableBase2(Of TRow)
	Inherits TableBase(Of Guid, TRow)

	Public Sub New(ByVal table As DataTable(Of Guid, TRow))
		MyBase.New(table, Nothing, False, False)
	End Sub

End Class
