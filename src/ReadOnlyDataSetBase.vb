''' <summary>
''' A data set over another whose tables are handed out through WrapTable, for example as
''' read-only tables. With suspendDuringSave, adding rows holds notifications back until done.
''' </summary>
Friend MustInherit Class ReadOnlyDataSetBase(Of TKey As Structure, TRow)
	Inherits DataSetWrapper(Of TKey, TRow)

	Private ReadOnly _suspendDuringSave As Boolean
	Private _tables As IList(Of DataTable(Of TKey, TRow))

	Protected Sub New(ByVal dataSet As IDataSet(Of TKey, TRow), ByVal suspendDuringSave As Boolean)
		MyBase.New(dataSet)
		Me._suspendDuringSave = suspendDuringSave
	End Sub

	Protected Overrides ReadOnly Property SuspendDuringSave As Boolean
		Get
			Return Me._suspendDuringSave
		End Get
	End Property

	''' <summary>The wrapped set's tables, each as WrapTable gives it, made once.</summary>
	Public Overrides ReadOnly Property Tables As IList(Of DataTable(Of TKey, TRow))
		Get
			If Me._tables Is Nothing Then Me._tables = MyBase.Tables.Select(Function(table As DataTable(Of TKey, TRow)) Me.WrapTable(table, table.DbHandle)).ToList().AsReadOnly()
			Return Me._tables
		End Get
	End Property

	''' <summary>The table as this set hands it out.</summary>
	Protected MustOverride Function WrapTable(ByVal table As DataTable(Of TKey, TRow), ByVal connection As DbConnectionHandle) As DataTable(Of TKey, TRow)

End Class

''' <summary>
''' A table whose rows can be read but not added or replaced.
''' </summary>
Friend Class ReadOnlyTable(Of I As Structure, J)
	Inherits TableBase(Of I, J)

	Private ReadOnly _connection As DbConnectionHandle

	Public Sub New(ByVal table As DataTable(Of I, J), ByVal connection As DbConnectionHandle)
		MyBase.New(table, Nothing, False, True)
		Me._connection = connection
	End Sub

	''' <summary>The connection the table was handed out with.</summary>
	Public Overrides ReadOnly Property DbHandle As DbConnectionHandle
		Get
			Return Me._connection
		End Get
	End Property

	Public Overrides ReadOnly Property IsReadOnly As Boolean
		Get
			Return True
		End Get
	End Property

	Protected Overrides Sub AddRangeCore(ByVal rows As IEnumerable(Of J))
		Throw New NotSupportedException(StringTable.a(325354))
	End Sub

End Class
