''' <summary>
''' The base of tables whose records keep positions among each other (PositionColumns), counted
''' within a scope (the column set's ListScope, by default all records not in the trash). When
''' records are stored, a new record goes to the end of its scope unless its position was set, a
''' record whose position was set moves there, and a record that leaves (trashed or deleted) closes
''' its gap; the other records of the scope are renumbered 0, 1, 2 ... in their order and stored
''' with it.
''' </summary>
Friend MustInherit Class PositionedTableBase(Of K As FilterRecord)
	Inherits ArchivableCollection(Of K)

	Protected Sub New(ByVal context As ConnectionContext, ByVal provider As ItemProvider)
		MyBase.New(context, provider)
	End Sub

	Protected Overrides Function ArrangeRows(ByVal rows As IList(Of K)) As IList(Of K)
		Dim positions As IList(Of IColumn) = Me.PositionColumns
		If positions.Count = 0 Then Return rows
		Dim result As New List(Of K)(rows)
		' The version of each record that will be stored: the given rows, then the records moved.
		Dim pending As New Dictionary(Of Guid, K)()
		For Each row As K In rows
			pending(row.Guid) = row
		Next
		For Each column As IColumn In positions
			' The rows of the batch still to be put in place (new or moved ones) are not counted
			' among the siblings of the rows before them, so a batch of new rows keeps its order.
			Dim movedRows As New HashSet(Of Guid)(rows.Where(Function(r As K) r.DirtyColumns.Contains(column)).Select(Function(r As K) r.Guid))
			Dim waiting As New HashSet(Of Guid)(rows.Where(Function(r As K) (movedRows.Contains(r.Guid) OrElse Not Me.InternalTable.ContainsKey(r.Guid)) AndAlso Not (r.IsDeleted OrElse r.IsTrashed)).Select(Function(r As K) r.Guid))
			For Each row As K In rows
				waiting.Remove(row.Guid)
				Dim isNew As Boolean = Not Me.InternalTable.ContainsKey(row.Guid)
				Dim moved As Boolean = movedRows.Contains(row.Guid)
				Dim leaves As Boolean = row.IsDeleted OrElse row.IsTrashed
				Dim trashChanged As Boolean = Me.TrashedColumn IsNot Nothing AndAlso row.DirtyColumns.Contains(Me.TrashedColumn)
				If leaves AndAlso isNew Then Continue For
				If Not (isNew OrElse moved OrElse row.IsDeleted OrElse trashChanged) Then Continue For
				Dim siblings As List(Of K) = Me.ScopeOf(column, row, pending, waiting)
				If Not leaves Then
					Dim place As Integer = siblings.Count
					If moved Then place = Math.Max(0, Math.Min(siblings.Count, CInt(row.GetField(column))))
					siblings.Insert(place, row)
				End If
				For index As Integer = 0 To siblings.Count - 1
					Dim sibling As K = siblings(index)
					Dim current As Object = sibling.GetField(column)
					If current IsNot Nothing AndAlso CInt(current) = index Then Continue For
					If Not pending.ContainsKey(sibling.Guid) Then
						pending(sibling.Guid) = sibling
						result.Add(sibling)
					End If
					sibling.SetField(column, index)
					sibling.SetPropertyValue(column)
				Next
			Next
		Next
		Return result
	End Function

	''' <summary>
	''' The records sharing the row's scope, except the row itself and records that leave or are in
	''' the trash, and the rows of the batch still waiting to be put in place, in the order of the
	''' position column; each in the version that will be stored.
	''' </summary>
	Private Function ScopeOf(ByVal column As IColumn, ByVal row As K, ByVal pending As IDictionary(Of Guid, K), ByVal waiting As ICollection(Of Guid)) As List(Of K)
		Dim test As Func(Of K, Object) = Nothing
		Dim scopeColumns As ColumnSetBase2(Of K) = TryCast(Me.CND, ColumnSetBase2(Of K))
		If scopeColumns IsNot Nothing Then test = DirectCast(scopeColumns(column.Index, row).Expression, ExecutableExpression).Compile(Of K)(Me)
		Dim candidates As New Dictionary(Of Guid, K)()
		For Each stored As K In Me.InternalTable.QueryRows(Nothing)
			candidates(stored.Guid) = stored
		Next
		For Each entry As KeyValuePair(Of Guid, K) In pending
			candidates(entry.Key) = entry.Value
		Next
		Dim siblings As New List(Of K)()
		For Each candidate As K In candidates.Values
			If candidate.Guid = row.Guid OrElse waiting.Contains(candidate.Guid) OrElse candidate.IsDeleted OrElse candidate.IsTrashed Then Continue For
			If test IsNot Nothing Then
				Dim inScope As Object = test(candidate)
				If inScope Is Nothing OrElse Not CBool(inScope) Then Continue For
			End If
			siblings.Add(candidate)
		Next
		Dim order As IComparer(Of K) = Me.Comparer
		siblings.Sort(Function(x As K, y As K)
						  Dim a As Object = x.GetField(column)
						  Dim b As Object = y.GetField(column)
						  Dim byPosition As Integer = If(a Is Nothing OrElse b Is Nothing, 0, BinaryBinaryValueExpression.CompareValues(a, b))
						  If byPosition <> 0 Then Return byPosition
						  Return order.Compare(x, y)
					  End Function)
		Return siblings
	End Function

End Class
