''' <summary>
''' The records of one table of the open database (those of the data model's store for the record
''' type) that a condition selects, not counting those in the trash.
''' </summary>
Friend MustInherit Class TaskCollectionBase(Of T As EntityBase)

	Protected Sub New()
	End Sub

	''' <summary>The store the records come from.</summary>
	Protected Overridable ReadOnly Property Store As RecordStore(Of T)
		Get
			Return DataModels.StoreOf(Of T)()
		End Get
	End Property

	''' <summary>The records the condition selects (all for Nothing), in the order asked for, at most maximum of them (all for a negative number).</summary>
	Protected Function GetItems(ByVal where As IFilter(Of T), ByVal orderBy As SortOrder, ByVal maximum As Integer) As IEnumerable(Of T)
		Dim rows As IEnumerable(Of T) = Me.Store.Find(where, orderBy, -1).Where(Function(item As T) Not item.IsTrashed)
		If maximum >= 0 Then rows = rows.Take(maximum)
		Return rows.ToList()
	End Function

End Class
