''' <summary>
''' The typed columns of a table of T records, each built on first use from the table's column at
''' a position (a, GetColumn and GetCNDColumn are the names the column sets use). (A class,
''' despite its name.)
''' </summary>
Friend MustInherit Class IColumnSet(Of T As FilterRecord)

	Private ReadOnly _table As ArchivableCollection(Of T)
	Private _trashed As BoolColumn(Of T)

	Protected Sub New(ByVal table As ArchivableCollection(Of T))
		ArgumentGuard.c(table, StringTable.a(7220))
		Me._table = table
	End Sub

	''' <summary>The table the columns belong to.</summary>
	Public ReadOnly Property Table As ArchivableCollection(Of T)
		Get
			Return Me._table
		End Get
	End Property

	''' <summary>The key column.</summary>
	Public MustOverride ReadOnly Property Guid As GuidColumn(Of T)

	''' <summary>The column that marks records as trashed; Nothing when the table has none.</summary>
	Public Overridable ReadOnly Property Trashed As BoolColumn(Of T)
		Get
			If Me._trashed Is Nothing AndAlso Me._table.TrashedColumn IsNot Nothing Then Me._trashed = New BoolColumn(Of T)(Me._table.TrashedColumn)
			Return Me._trashed
		End Get
	End Property

	''' <summary>
	''' The table's column at the position as a typed column of type C. A reference column asked for
	''' as IParentFilter is a GuidColumn.
	''' </summary>
	Protected Function GetColumn(Of C)(ByVal index As Integer) As C
		Dim column As IColumn = DirectCast(Me._table.Columns, IList(Of IColumn))(index)
		Dim columnType As Type = GetType(C)
		If columnType Is GetType(IParentFilter(Of T)) Then columnType = GetType(GuidColumn(Of T))
		Return DirectCast(Activator.CreateInstance(columnType, New Object() {column}), C)
	End Function

	''' <summary>The same as GetColumn.</summary>
	Protected Function a(Of C)(ByVal index As Integer) As C
		Return Me.GetColumn(Of C)(index)
	End Function

	''' <summary>
	''' The records whose date in the column falls between the two days, both days included (the
	''' times of day are not compared).
	''' </summary>
	Public Function f(ByVal fromDate As Date, ByVal toDate As Date, ByVal column As IColumn) As IFilter(Of T)
		ArgumentGuard.c(column, StringTable.a(1959))
		Dim factory As TypedFactory(Of Expression2) = TypedFactory(Of Expression2).Default
		Dim value As Expression2 = New ColumnValueExpression(factory, column)
		Dim condition As Expression2 = factory.CreateBinary(
			factory.CreateBinary(value, OperatorKind.If_GT_or_E, factory.CreateConstant(fromDate.Date)),
			OperatorKind.And,
			factory.CreateBinary(value, OperatorKind.If_LT, factory.CreateConstant(toDate.Date.AddDays(1))))
		Return New boa(Of T, IFilter(Of T), Boolean?, IFilter(Of T), Boolean?)(condition)
	End Function

	''' <summary>The same as GetColumn.</summary>
	Protected Function GetCNDColumn(Of C)(ByVal index As Integer) As C
		Return Me.GetColumn(Of C)(index)
	End Function

End Class

''' <summary>
''' The typed columns of a table whose records have no position among each other.
''' </summary>
Friend MustInherit Class ColumnSetBase(Of T As FilterRecord)
	Inherits IColumnSet(Of T)

	Protected Sub New(ByVal table As ArchivableCollection(Of T))
		MyBase.New(table)
	End Sub

End Class

''' <summary>
''' The typed columns of a table whose records are kept in positions: the position column, and the
''' scope within which positions are counted (ListScope).
''' </summary>
Friend MustInherit Class ColumnSetBase2(Of T As FilterRecord)
	Inherits IColumnSet(Of T)

	Private _position As EnumColumn(Of T)

	Protected Sub New(ByVal table As ArchivableCollection(Of T))
		MyBase.New(table)
	End Sub

	''' <summary>The table's first position column.</summary>
	Public Overridable ReadOnly Property Position As EnumColumn(Of T)
		Get
			If Me._position Is Nothing Then Me._position = New EnumColumn(Of T)(Me.Table.PositionColumns(0))
			Return Me._position
		End Get
	End Property

	''' <summary>
	''' The records whose positions in the position column (by ordinal) are counted together with
	''' the record's: by default every record not in the trash. Tables narrow it, for example to the
	''' record's siblings.
	''' </summary>
	Default Public Overridable ReadOnly Property ListScope(ByVal PositionColumn As Integer, ByVal DbItem As T) As IFilter(Of T)
		Get
			ArgumentGuard.c(DbItem, StringTable.a(7560))
			If Me.Trashed Is Nothing Then Return New boa(Of T, IFilter(Of T), Boolean?, IFilter(Of T), Boolean?)(TypedFactory(Of Expression2).Default.CreateConstant(True))
			Return Me.Trashed = False
		End Get
	End Property

End Class
