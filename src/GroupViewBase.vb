Partial Friend MustInherit Class GroupViewBase(Of TPrimaryKey As Structure, TRow, TKey)

	''' <summary>
	''' The source whose rows are counted.
	''' </summary>
	Protected ReadOnly Property Source As IObservableTable(Of TPrimaryKey, TRow)
		Get
			Return Me._source
		End Get
	End Property

	''' <summary>
	''' Compares the keys.
	''' </summary>
	Protected ReadOnly Property KeyEqualityComparer As IEqualityComparer(Of TKey)
		Get
			Return Me._keyComparer
		End Get
	End Property

	''' <summary>
	''' Gives the key of a row.
	''' </summary>
	Protected ReadOnly Property KeySelector As Func(Of TRow, TKey)
		Get
			Return Me._keySelector
		End Get
	End Property

End Class
