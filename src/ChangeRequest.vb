''' <summary>
''' A change to records of a store: the keys of the records, and the values to give them (one
''' IItemRelation per record, or one for all).
''' </summary>
Friend NotInheritable Class ChangeRequest

	Private ReadOnly _itemIds As IList(Of Guid)
	Private ReadOnly _values As IList(Of IItemRelation)

	Public Sub New(ByVal itemIds As IEnumerable(Of Guid), ByVal values As IEnumerable(Of IItemRelation))
		ArgumentGuard.c(itemIds, StringTable.a(38549))
		ArgumentGuard.c(values, StringTable.a(52021))
		Me._itemIds = itemIds.ToList().AsReadOnly()
		Me._values = values.ToList().AsReadOnly()
	End Sub

	''' <summary>The keys of the records to change.</summary>
	Public ReadOnly Property ItemIds As IList(Of Guid)
		Get
			Return Me._itemIds
		End Get
	End Property

	''' <summary>The values for the record at the place in ItemIds (the one set of values when there is only one).</summary>
	Public ReadOnly Property Values(ByVal index As Integer) As IItemRelation
		Get
			If Me._values.Count = 1 Then Return Me._values(0)
			Return Me._values(index)
		End Get
	End Property

End Class
