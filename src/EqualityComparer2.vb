''' <summary>
''' A column of rows of type TRow that builds a filter by comparing it with a value with = or
''' &lt;&gt;. Subclasses build the filters.
''' </summary>
Friend MustInherit Class EqualityComparer2(Of TRow, TColumn, TValue, TFilter, TResult)

	Protected MustOverride Function CreateEqual(ByVal value As TValue) As TFilter

	Protected MustOverride Function CreateNotEqual(ByVal value As TValue) As TFilter

	Public Shared Operator =(ByVal column As EqualityComparer2(Of TRow, TColumn, TValue, TFilter, TResult), ByVal value As TValue) As TFilter
		Return column.CreateEqual(value)
	End Operator

	Public Shared Operator <>(ByVal column As EqualityComparer2(Of TRow, TColumn, TValue, TFilter, TResult), ByVal value As TValue) As TFilter
		Return column.CreateNotEqual(value)
	End Operator

End Class
