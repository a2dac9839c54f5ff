Partial Friend NotInheritable Class DataMigrator

#Region " Row selectors and orders "

	''' <summary>
	''' The change rows in the order of their stored sequence numbers, lowest first, so LoadRecords
	''' numbers them anew in the order they were made.
	''' </summary>
	Private Shared Function OrderRowsBySequenceNumber(ByVal rows As IEnumerable(Of Dictionary(Of String, Object))) As IOrderedEnumerable(Of Dictionary(Of String, Object))
		Return rows.OrderBy(Function(row) CLng(row(StringTable.a(1223))))
	End Function

	''' <summary>
	''' The log rows in the order of their stored sequence values, lowest first, so ApplyPending
	''' renumbers them in the order they were made.
	''' </summary>
	Private Shared Function OrderRowsBySequenceValue(ByVal rows As IEnumerable(Of Dictionary(Of String, Object))) As IOrderedEnumerable(Of Dictionary(Of String, Object))
		Return rows.OrderBy(Function(row) CLng(row(StringTable.a(1223))))
	End Function

	''' <summary>The Guid key of a task row, the id a removed row is checked against.</summary>
	Private Shared Function GetTaskId(ByVal row As Dictionary(Of String, Object)) As Guid
		Return GetGuidValue(row)
	End Function

	''' <summary>The Guid key of a row of the table whose orphans PushTaskRemovals removes.</summary>
	Private Shared Function GetItemId(ByVal row As Dictionary(Of String, Object)) As Guid
		Return GetGuidValue(row)
	End Function

	''' <summary>The Guid key of a task row, the key a removed row is checked against.</summary>
	Private Shared Function GetTaskKey(ByVal row As Dictionary(Of String, Object)) As Guid
		Return GetGuidValue(row)
	End Function

	''' <summary>The Guid key of a row of the table whose orphans PushFolderRemovals removes.</summary>
	Private Shared Function GetItemKey(ByVal row As Dictionary(Of String, Object)) As Guid
		Return GetGuidValue(row)
	End Function

#End Region

	Partial Private Class MigrationSteps

		''' <summary>
		''' The lists the Guid conversion reads under the names of DataMigrator.5 and .6 are the
		''' ones DataMigrator.4 fills: every table, the foreign key map, the pair separator and the
		''' tables whose default rows are kept.
		''' </summary>
		Shared Sub New()
			TableNames = AllTableNames
			ForeignKeyMap = ForeignKeyColumns
			KeySeparatorChar = SpecialChar
			SecondaryTableNames = PrimaryTableNames
		End Sub

		''' <summary>The old integer column of a foreign key map entry.</summary>
		Private Shared Function SelectKey(ByVal entry As KeyValuePair(Of String, KeyValuePair(Of String, ColumnSpec))) As String
			Return entry.Key
		End Function

		''' <summary>True when the entry finds its table from a column of the row, which must then be read too.</summary>
		Private Shared Function SelectIsRequired(ByVal entry As KeyValuePair(Of String, KeyValuePair(Of String, ColumnSpec))) As Boolean
			Return entry.Value.Value.HasResolver
		End Function

		''' <summary>The column of the row from which the entry's resolver reads the referenced table.</summary>
		Private Shared Function SelectTargetColumn(ByVal entry As KeyValuePair(Of String, KeyValuePair(Of String, ColumnSpec))) As String
			Return entry.Value.Value.TargetTable
		End Function

		''' <summary>The update that keeps a task's old integer id in the column SchemaUpgrade74To75 adds for it.</summary>
		Private Shared Function CreateRow(ByVal oldId As Integer) As Dictionary(Of String, Object)
			Dim row As New Dictionary(Of String, Object)
			row.Add(StringTable.a(6231), oldId)
			Return row
		End Function

	End Class

	Partial Private Class FilterKeys

		''' <summary>
		''' Reads a priority filter value as SchemaUpgrade74To75 writes it (MigrationSteps.
		''' FormatKindAndGuid): the kind, the separator and the priority's Guid. Empty text gives
		''' False; an unknown kind is logged and read as Plain.
		''' </summary>
		Private Shared Function TryParsePriority(ByVal text As String, ByRef kind As DueKind, ByRef priority As Guid) As Boolean
			If String.IsNullOrEmpty(text) Then
				kind = DueKind.Plain
				priority = Guid.Empty
				Return False
			End If

			Dim separator As String = StringTable.a(13928)
			Dim position As Integer = text.IndexOf(separator, StringComparison.Ordinal)
			Dim kindText As String = text
			Dim guidText As String = String.Empty
			If position >= 0 Then
				kindText = text.Substring(0, position)
				guidText = text.Substring(position + separator.Length)
			End If

			Select Case kindText
				Case StringTable.a(13871)
					kind = DueKind.Plain
				Case StringTable.a(13857)
					kind = DueKind.Relative
				Case StringTable.a(13907)
					kind = DueKind.Absolute
				Case Else
					Logger.o(StringTable.a(13900), Nothing)
					kind = DueKind.Plain
			End Select

			' A value without a readable Guid names no priority, so the pair is dropped.
			Return Guid.TryParse(guidText, priority)
		End Function

	End Class

End Class
