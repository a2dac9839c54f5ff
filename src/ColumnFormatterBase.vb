''' <summary>
''' The base of the task model (TaskColumnFormatter, reached as DataModels.ModelTasks): a store of
''' records over one positioned table (RecordStore) whose columns the exports and views write as
''' text. Columns names the task columns the model filters on.
''' </summary>
Friend MustInherit Class ColumnFormatterBase(Of T As EntityBase)
	Inherits RecordStore(Of T)

	Protected Sub New()
		MyBase.New()
	End Sub

	''' <summary>The task columns the model filters on.</summary>
	Public NotInheritable Class Columns

		Private Sub New()
		End Sub

		''' <summary>The task's due date.</summary>
		Public Shared ReadOnly Property DueDate As IColumn
			Get
				Return ColumnCatalog.StandardColumns.DueDate
			End Get
		End Property

		''' <summary>The moment until which the task is hidden (the search-indexed date column after the due dates).</summary>
		Public Shared ReadOnly Property HideUntil As IColumn
			Get
				Return ColumnCatalog.StandardColumns.Column2548
			End Get
		End Property

		''' <summary>The tasks not hidden now: no hide-until moment, or one already past.</summary>
		Public Shared ReadOnly Property NotHiddenConst As IFilter(Of TaskItem2)
			Get
				Dim factory As TypedFactory(Of Expression2) = TypedFactory(Of Expression2).Default
				Dim hideUntilValue As Expression2 = New ColumnValueExpression(factory, Columns.HideUntil)
				Dim condition As Expression2 = factory.CreateBinary(
					factory.rq(UnaryOperator.IsNull, hideUntilValue),
					OperatorKind.Or,
					factory.CreateBinary(hideUntilValue, OperatorKind.If_LT_or_E, factory.CreateConstant(Date.Now)))
				Return New boa(Of TaskItem2, IFilter(Of TaskItem2), Boolean?, IFilter(Of TaskItem2), Boolean?)(condition)
			End Get
		End Property

	End Class

End Class
