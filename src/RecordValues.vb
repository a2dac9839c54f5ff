''' <summary>
''' The values of one record, one per column of its table, by ordinal. A new set holds each
''' column's empty value: Nothing where the column may be empty, otherwise an empty string, False,
''' zero or the type's default.
''' </summary>
Friend NotInheritable Class RecordValues

	Private ReadOnly _values As Object()

	''' <summary>The empty values of the columns (given in ordinal order).</summary>
	Public Sub New(ByVal columns As IList(Of IColumn))
		ArgumentGuard.c(columns, StringTable.a(1959))
		ReDim Me._values(columns.Count - 1)
		For Each column As IColumn In columns
			Me._values(column.Index) = EmptyValue(column)
		Next
	End Sub

	Private Sub New(ByVal values As Object())
		Me._values = values
	End Sub

	''' <summary>The value of the column with the ordinal.</summary>
	Default Public Property Item(ByVal ordinal As Integer) As Object
		Get
			Return Me._values(ordinal)
		End Get
		Set(ByVal value As Object)
			Me._values(ordinal) = value
		End Set
	End Property

	''' <summary>The value of the column.</summary>
	Default Public Property Item(ByVal column As IColumn) As Object
		Get
			Return Me._values(column.Index)
		End Get
		Set(ByVal value As Object)
			Me._values(column.Index) = value
		End Set
	End Property

	''' <summary>Takes every column's value from the stored row.</summary>
	Public Sub Load(ByVal row As DataRow, ByVal columns As IList(Of IColumn))
		ArgumentGuard.c(row, StringTable.a(7560))
		For Each column As IColumn In columns
			Me._values(column.Index) = row(column)
		Next
	End Sub

	''' <summary>A set with the same values (byte arrays are shared, not copied).</summary>
	Public Function Copy() As RecordValues
		Return New RecordValues(DirectCast(Me._values.Clone(), Object()))
	End Function

	''' <summary>The value a column holds when nothing was set.</summary>
	Public Shared Function EmptyValue(ByVal column As IColumn) As Object
		Dim type As Type = column.DataType
		If type Is GetType(String) Then Return If(column.NotNull, String.Empty, Nothing)
		If type.IsValueType AndAlso Nullable.GetUnderlyingType(type) Is Nothing Then Return Activator.CreateInstance(type)
		Return Nothing
	End Function

End Class
