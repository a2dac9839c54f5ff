' Runs a set of shared data-migration steps, each taking a SchemaEditor and reading, updating,
' inserting or deleting rows through it. Some steps work directly on row dictionaries from GetRows
' and write them back in batches through UpdateRows, InsertRows and DeleteRows. Others hand a
' per-row delegate to a FilteredStep and let its Apply drive the rows. ApplyRemoteChanges and
' PushChangedRecords chain several queries, where later writes depend on ids gathered earlier.
' ApplyRemoteChanges also shares a counter stored in a single state row across its write blocks.
Partial Friend NotInheritable Class DataMigrator

	Public Shared Sub GroupIdsByParent(ByVal sds As SchemaEditor)
		' These ids are deleted outright further down, with no filtering of their own.
		Dim subtaskIds As List(Of Guid) = sds.GetIds(StringTable.GetString(1884), StringTable.GetString(13410))
		Dim facePrevTaskIds As List(Of Guid)
		' Maps each value of the grouping column (entry 1861) to the row ids that share it, in the
		' order GetRows returns them.
		Dim facePrevTasks As New Dictionary(Of Guid, List(Of Guid))
		For Each pt As Generic.Dictionary(Of String, Object) In sds.GetRows(StringTable.GetString(1613), Nothing, Nothing, Nothing)
			Dim pId As Guid = CType(pt(StringTable.GetString(1861)), Guid)
			Dim facePrevTasksList As Generic.List(Of Guid) = Nothing
			' TryGetValue plus Add creates each group's list only once, so later rows with the
			' same key append to the existing list.
			If Not facePrevTasks.TryGetValue(pId, facePrevTasksList) Then
				facePrevTasksList = New List(Of Guid)
				facePrevTasks.Add(pId, facePrevTasksList)
			End If
			facePrevTasksList.Add(CType(pt(StringTable.GetString(995)), Guid))
		Next
		' Skip(1) keeps the first id of each group and marks the rest for deletion. For example,
		' groups P→{A,B,C} and Q→{D} give {B,C}. Which row survives therefore depends on the row
		' order GetRows returns.
		facePrevTaskIds = facePrevTasks.Values.SelectMany(Function(ids As List(Of Guid)) ids.Skip(1)).ToList()

		sds.DeleteRows(StringTable.GetString(1884), subtaskIds)
		sds.DeleteRows(StringTable.GetString(1613), facePrevTaskIds)

	End Sub


	Public Shared Sub PushFileBlobs(ByVal editor As SchemaEditor)
		Dim tableName As String = StringTable.GetString(1011)
		Dim rows As List(Of Dictionary(Of String, Object)) = editor.GetRows(tableName, Nothing, Nothing, Nothing)
		Dim ids As New List(Of Guid)
		Dim updates As New List(Of Dictionary(Of String, Object))
		' Each row must hold a byte array in column 572, because its Length and hash are read
		' without a null check.
		For Each row As Dictionary(Of String, Object) In rows
			Dim id As Guid = CType(row(StringTable.GetString(995)), Guid)
			Dim bytes As Byte()
			Dim update As New Dictionary(Of String, Object)
			bytes = DirectCast(row(StringTable.GetString(572)), Byte())
			update(StringTable.GetString(534)) = bytes.Length
			' The hash and the column 607 value are lowercased so that stored strings have one
			' casing. Column 557 is set True on every row processed.
			update(StringTable.GetString(514)) = HashUtil.ComputeHash(bytes).ToLowerInvariant()
			update(StringTable.GetString(607)) = CStr(row(StringTable.GetString(607))).ToLowerInvariant()
			update(StringTable.GetString(557)) = True
			ids.Add(id)
			updates.Add(update)
		Next
		' An empty table skips the UpdateRows call entirely. Otherwise updates and ids are
		' parallel lists, matched by position.
		If ids.Count > 0 Then
			editor.UpdateRows(tableName, updates, ids)
		End If
	End Sub


	Public Shared Sub ProcessPendingChanges(ByVal editor As SchemaEditor)
		' One tracker instance is shared by both steps, so the second step sees whatever the first
		' step's delegate put in SeenRowIds.
		Dim tracker As New DeletedIdTracker()
		tracker.SeenRowIds = New HashSet(Of Guid)()
		Dim blobStep As New FilteredStep(StringTable.GetString(1011), New Func(Of Guid, Dictionary(Of String, Object), Dictionary(Of String, Object))(AddressOf tracker.CheckBlobLength))
		blobStep.FilterColumn = StringTable.GetString(14104)
		blobStep.Apply(editor)
		' The second step runs only when the set is non-empty after the first step has been
		' applied.
		If tracker.SeenRowIds.Count > 0 Then
			Dim flagStep As New FilteredStep(StringTable.GetString(2741), New Func(Of Guid, Dictionary(Of String, Object), Dictionary(Of String, Object))(AddressOf tracker.FlagSeenRows))
			flagStep.FilterColumn = StringTable.GetString(14082)
			flagStep.Apply(editor)
		End If
	End Sub


	Public Shared Sub ApplyRemoteChanges(ByVal editor As SchemaEditor)
		' Three id sets are gathered up front, with the same filter (entry 14139), so each remote
		' row can be checked against them by hash lookup.
		Dim taskIds As HashSet(Of Guid) = CollectionHelper.ToHashSet(editor.GetIds(StringTable.GetString(632), StringTable.GetString(14139)))
		Dim folderIds As HashSet(Of Guid) = CollectionHelper.ToHashSet(editor.GetIds(StringTable.GetString(583), StringTable.GetString(14139)))
		Dim fileIds As HashSet(Of Guid) = CollectionHelper.ToHashSet(editor.GetIds(StringTable.GetString(1011), StringTable.GetString(14139)))
		Dim usedFileIds As New HashSet(Of Guid)
		Dim remoteRows As List(Of Dictionary(Of String, Object)) = editor.GetRows(StringTable.GetString(19300), StringTable.GetString(14139), Nothing, Nothing)
		Dim idsToDelete As New List(Of Guid)
		Dim idsToReset As New List(Of Guid)
		Dim resetRows As New List(Of Dictionary(Of String, Object))

		For Each row As Dictionary(Of String, Object) In remoteRows
			Dim id As Guid = CType(row(StringTable.GetString(995)), Guid)
			Dim parentId As Guid = CType(row(StringTable.GetString(696)), Guid)
			Dim parentType As String = CStr(row(StringTable.GetString(692)))
			Dim isOrphan As Boolean = False
			' A row is an orphan when its parent id is missing from the set for its parent type.
			' Any parent type other than the two matched here also counts as an orphan.
			Select Case parentType
				Case StringTable.GetString(632)
					isOrphan = Not taskIds.Contains(parentId)
				Case StringTable.GetString(583)
					isOrphan = Not folderIds.Contains(parentId)
				Case Else
					isOrphan = True
			End Select
			If isOrphan Then
				idsToDelete.Add(id)
				Continue For
			End If
			Dim kind As Integer = CInt(row(StringTable.GetString(673)))
			' Only kind 6 rows are checked further. Other kinds are kept unchanged and mark no
			' file as used.
			If kind <> 6 Then
				Continue For
			End If
			Dim fileId As Guid? = CType(row(StringTable.GetString(756)), Guid?)
			' A kind 6 row with no file id, or one not in fileIds, is deleted if its text is
			' empty. Otherwise it is turned into kind 1, with its text moved into column 735 and
			' both the file id and the text column cleared.
			If Not fileId.HasValue OrElse Not fileIds.Contains(fileId.Value) Then
				Dim text As String = CStr(row(StringTable.GetString(1305)))
				If TextHelper.IsNullOrEmpty(text) Then
					idsToDelete.Add(id)
					Continue For
				End If
				Dim update As New Dictionary(Of String, Object)
				update(StringTable.GetString(673)) = 1
				update(StringTable.GetString(756)) = Nothing
				update(StringTable.GetString(735)) = text
				update(StringTable.GetString(1305)) = Nothing
				idsToReset.Add(id)
				resetRows.Add(update)
				Continue For
			End If
			' Only kind 6 rows that keep a valid file reach this line. Files referenced only by
			' orphaned or reset rows are therefore collected as unused below.
			usedFileIds.Add(fileId.Value)
		Next

		If idsToDelete.Count > 0 Then
			Dim deletedRows As New List(Of Dictionary(Of String, Object))
			' The single state row holds a running sequence. Each record written here takes the
			' next value. For example, with a stored value of 40 and three deletions, the records
			' get 41, 42 and 43, and 43 is written back.
			Dim stateRow As Dictionary(Of String, Object) = editor.GetRows(StringTable.GetString(4192), Nothing, Nothing, Nothing).First()
			Dim sequence As Long = CLng(stateRow(StringTable.GetString(4327)))
			For Each deletedId As Guid In idsToDelete
				Dim deletedRow As New Dictionary(Of String, Object)
				deletedRow(StringTable.GetString(995)) = GuidFactory.NewGuid()
				deletedRow(StringTable.GetString(1206)) = StringTable.GetString(19300)
				deletedRow(StringTable.GetString(1241)) = deletedId
				deletedRow(StringTable.GetString(1089)) = Nothing
				deletedRow(StringTable.GetString(1824)) = 1
				sequence += 1
				deletedRow(StringTable.GetString(1223)) = sequence
				deletedRows.Add(deletedRow)
			Next
			' The rows are deleted, the new sequence is stored, and one record per deleted id is
			' then inserted into table 1851.
			editor.DeleteRows(StringTable.GetString(19300), idsToDelete)
			editor.UpdateRows(StringTable.GetString(4192), New Dictionary(Of String, Object) From {{StringTable.GetString(4327), sequence}}, CType(stateRow(StringTable.GetString(995)), Guid))
			editor.InsertRows(StringTable.GetString(1851), deletedRows)
		End If

		If idsToReset.Count > 0 Then
			Dim changeRows As New List(Of Dictionary(Of String, Object))
			' The state row is read again, so numbering continues from the value the deletion
			' block stored rather than the stale copy.
			Dim changeStateRow As Dictionary(Of String, Object) = editor.GetRows(StringTable.GetString(4192), Nothing, Nothing, Nothing).First()
			Dim changeSequence As Long = CLng(changeStateRow(StringTable.GetString(4327)))
			' Each reset row gets one change record per column in this list, twelve in all. For
			' example, two reset rows produce 24 records, moving a sequence of 43 to 67.
			Dim columnNames As String() = {
				StringTable.GetString(696),
				StringTable.GetString(692),
				StringTable.GetString(673),
				StringTable.GetString(730),
				StringTable.GetString(19282),
				StringTable.GetString(19288),
				StringTable.GetString(735),
				StringTable.GetString(725),
				StringTable.GetString(705),
				StringTable.GetString(756),
				StringTable.GetString(1305),
				StringTable.GetString(1292)}
			For Each resetId As Guid In idsToReset
				For Each columnName As String In columnNames
					Dim changeRow As New Dictionary(Of String, Object)
					changeRow(StringTable.GetString(995)) = GuidFactory.NewGuid()
					changeRow(StringTable.GetString(1206)) = StringTable.GetString(19300)
					changeRow(StringTable.GetString(1241)) = resetId
					changeRow(StringTable.GetString(1197)) = columnName
					changeRow(StringTable.GetString(1089)) = Nothing
					changeSequence += 1
					changeRow(StringTable.GetString(1223)) = changeSequence
					changeRows.Add(changeRow)
				Next
			Next
			' resetRows and idsToReset are filled together, so each update dictionary lines up
			' with its id by position.
			editor.UpdateRows(StringTable.GetString(19300), resetRows, idsToReset)
			editor.UpdateRows(StringTable.GetString(4192), New Dictionary(Of String, Object) From {{StringTable.GetString(4327), changeSequence}}, CType(changeStateRow(StringTable.GetString(995)), Guid))
			editor.InsertRows(StringTable.GetString(1156), changeRows)
		End If

		Dim unusedFileIds As New List(Of Guid)
		' Every file id never marked as used by a surviving kind 6 row is deleted. Its deletion
		' records follow the same sequence scheme as the remote rows above.
		For Each candidateId As Guid In fileIds
			If Not usedFileIds.Contains(candidateId) Then
				unusedFileIds.Add(candidateId)
			End If
		Next
		If unusedFileIds.Count > 0 Then
			Dim deletedFileRows As New List(Of Dictionary(Of String, Object))
			Dim fileStateRow As Dictionary(Of String, Object) = editor.GetRows(StringTable.GetString(4192), Nothing, Nothing, Nothing).First()
			Dim fileSequence As Long = CLng(fileStateRow(StringTable.GetString(4327)))
			For Each unusedId As Guid In unusedFileIds
				Dim deletedFileRow As New Dictionary(Of String, Object)
				deletedFileRow(StringTable.GetString(995)) = GuidFactory.NewGuid()
				deletedFileRow(StringTable.GetString(1206)) = StringTable.GetString(1011)
				deletedFileRow(StringTable.GetString(1241)) = unusedId
				deletedFileRow(StringTable.GetString(1089)) = Nothing
				deletedFileRow(StringTable.GetString(1824)) = 1
				fileSequence += 1
				deletedFileRow(StringTable.GetString(1223)) = fileSequence
				deletedFileRows.Add(deletedFileRow)
			Next
			editor.DeleteRows(StringTable.GetString(1011), unusedFileIds)
			editor.UpdateRows(StringTable.GetString(4192), New Dictionary(Of String, Object) From {{StringTable.GetString(4327), fileSequence}}, CType(fileStateRow(StringTable.GetString(995)), Guid))
			editor.InsertRows(StringTable.GetString(1851), deletedFileRows)
		End If
	End Sub


	Public Shared Sub ShiftDatesForward(ByVal editor As SchemaEditor)
		Dim rows As List(Of Dictionary(Of String, Object)) = editor.GetRows(StringTable.GetString(632), Nothing, Nothing, Nothing)
		' The FilteredStep is built with no delegate, and AddOneDayToDate is then set as its
		' RowFactory before Apply runs.
		Dim dateStep As New FilteredStep(StringTable.GetString(632), Nothing)
		dateStep.RowFactory = New Func(Of Guid, Dictionary(Of String, Object), Dictionary(Of String, Object))(AddressOf AddOneDayToDate)
		dateStep.Apply(editor)
	End Sub

	''' <summary>
	''' Returns Nothing when column 2522 is absent or not a Date. Otherwise it returns a one-entry
	''' dictionary holding only that date plus one day.
	''' </summary>
	Private Shared Function AddOneDayToDate(ByVal id As Guid, ByVal row As Dictionary(Of String, Object)) As Dictionary(Of String, Object)
		Dim columnName As String = StringTable.GetString(2522)
		Dim value As Object = Nothing
		If row.TryGetValue(columnName, value) AndAlso TypeOf value Is Date Then
			Dim dateValue As Date = DirectCast(value, Date)
			Dim result As New Dictionary(Of String, Object)
			result(columnName) = dateValue.AddDays(1)
			Return result
		End If
		Return Nothing
	End Function


	''' <summary>
	''' Adds one new row to table 3382 for each filtered row of table 632. Each new row gets a fresh
	''' id, plus the source row's id and its column 6150 value. InsertRows is called even when there
	''' are no source rows.
	''' </summary>
	Public Shared Sub BuildSummaryRows(ByVal sds As SchemaEditor)
		Dim otherDataItems As Generic.List(Of Generic.Dictionary(Of String, Object)) = sds.GetRows(StringTable.GetString(632), StringTable.GetString(14123), Nothing, Nothing)
		Dim newItems As New List(Of Generic.Dictionary(Of String, Object))(otherDataItems.Count)
		For Each item As Generic.Dictionary(Of String, Object) In otherDataItems
			' The capacity of 3 matches the three keys added below.
			Dim migratoryTaskData As New Generic.Dictionary(Of String, Object)(3)
			newItems.Add(migratoryTaskData)
			migratoryTaskData.Add(StringTable.GetString(995), GuidFactory.NewGuid())
			migratoryTaskData.Add(StringTable.GetString(3361), item(StringTable.GetString(995)))
			migratoryTaskData.Add(StringTable.GetString(3423), item(StringTable.GetString(6150)))
		Next
		sds.InsertRows(StringTable.GetString(3382), newItems)
	End Sub


	Public Shared Sub PushChangedRecords(ByVal editor As SchemaEditor)
		' GetRows asks for just the id column. The Select projects those ids and returns early
		' when the result is empty.
		Dim changedIds As IEnumerable(Of Guid) = editor.GetRows(StringTable.GetString(1904), StringTable.GetString(14154), Nothing, New String() {StringTable.GetString(995)}).Select(Function(data As Dictionary(Of String, Object)) CType(data(StringTable.GetString(995)), Guid))
		If CollectionHelper.IsNullOrEmpty(changedIds) Then
			Return
		End If
		' Each changed id is formatted with entry 14197, the results are joined with entry 14198,
		' and the list is wrapped between entries 14144 and 18645 to form the second query's
		' filter.
		Dim recordIds As IEnumerable(Of Guid) = editor.GetRows(StringTable.GetString(1904), StringTable.GetString(14144) & String.Join(StringTable.GetString(14198), changedIds.Select(Function(id As Guid) String.Format(StringTable.GetString(14197), id))) & StringTable.GetString(18645), Nothing, New String() {StringTable.GetString(995)}).Select(Function(data As Dictionary(Of String, Object)) CType(data(StringTable.GetString(995)), Guid))
		' The record query's filter is built from recordIds with the same format and join entries.
		Dim records As List(Of Dictionary(Of String, Object)) = editor.GetRows(StringTable.GetString(2028), String.Join(StringTable.GetString(14198), recordIds.Select(Function(id As Guid) String.Format(StringTable.GetString(14197), id))), Nothing, Nothing)
		Dim statusRows As New List(Of Dictionary(Of String, Object))(records.Count)
		For Each record As Dictionary(Of String, Object) In records
			Dim statusRow As New Dictionary(Of String, Object)
			statusRows.Add(statusRow)
			statusRow.Add(StringTable.GetString(995), GuidFactory.NewGuid())
			statusRow.Add(StringTable.GetString(1861), record(StringTable.GetString(1861)))
			statusRow.Add(StringTable.GetString(1556), StringTable.GetString(3382))
			statusRow.Add(StringTable.GetString(1618), StringTable.GetString(3361))
			' A non-null column 1595 yields type 1 with that value as text and a flag of 1.
			' Otherwise the row gets type 2 and a flag of 0.
			If record(StringTable.GetString(1595)) IsNot Nothing Then
				statusRow.Add(StringTable.GetString(1901), 1)
				statusRow.Add(StringTable.GetString(1947), StringTable.GetString(3423))
				statusRow.Add(StringTable.GetString(1652), record(StringTable.GetString(1595)).ToString())
				statusRow.Add(StringTable.GetString(1638), 1)
			Else
				statusRow.Add(StringTable.GetString(1901), 2)
				statusRow.Add(StringTable.GetString(1638), 0)
			End If
		Next
		' Every changed id gets column 1725 set to 17. Status rows are then inserted, and the
		' source records they were built from are deleted last.
		editor.UpdateRows(StringTable.GetString(1904), changedIds.Select(Function(id As Guid) New Dictionary(Of String, Object) From {{StringTable.GetString(1725), 17}}), changedIds)
		editor.InsertRows(StringTable.GetString(1613), statusRows)
		editor.DeleteRows(StringTable.GetString(2028), records.Select(Function(data As Dictionary(Of String, Object)) CType(data(StringTable.GetString(995)), Guid)))
	End Sub


	Public Shared Sub ClearEmptyGuidParents(ByVal editor As SchemaEditor)
		Dim rows As List(Of Dictionary(Of String, Object)) = editor.GetRows(StringTable.GetString(632), Nothing, Nothing, Nothing)
		' As in ShiftDatesForward, the delegate is attached through RowFactory rather than the
		' constructor.
		Dim clearStep As New FilteredStep(StringTable.GetString(632), Nothing)
		clearStep.RowFactory = New Func(Of Guid, Dictionary(Of String, Object), Dictionary(Of String, Object))(AddressOf NullEmptyGuidValue)
		clearStep.Apply(editor)
	End Sub

	Private Shared Function NullEmptyGuidValue(ByVal id As Guid, ByVal row As Dictionary(Of String, Object)) As Dictionary(Of String, Object)
		Dim columnName As String = StringTable.GetString(2483)
		Dim value As Object = Nothing
		' Guid.Empty.Equals compares against the boxed value, so a null or non-Guid value in
		' column 2483 leaves the row alone. Only an all-zero Guid is replaced with Nothing.
		If row.TryGetValue(columnName, value) AndAlso Guid.Empty.Equals(value) Then
			Dim result As New Dictionary(Of String, Object)
			result(columnName) = Nothing
			Return result
		End If
		Return Nothing
	End Function

End Class
