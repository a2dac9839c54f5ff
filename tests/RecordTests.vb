Imports VistaDB.Provider

''' <summary>
''' Records report the columns changed through their properties, and a table stores them in its
''' database file so that they read back after the file is opened again.
''' </summary>
Public Class RecordTests

	''' <summary>
	''' Builds a record in a table whose context has no database connection, then checks that only
	''' the properties set afterwards count as changed and that storing the record again clears that
	''' state.
	''' </summary>
	<Fact>
	Public Sub RecordReportsTheColumnsItsPropertiesChanged()
		Dim table As FilterDataColumnValueTable = New ConnectionContext().FilterDataColumnValue
		Dim row As FilterDataColumnValueRow = table.CreateRow()
		table.InternalTable.AddRange({row})
		' The record fetched back by its Guid starts with an empty DirtyColumns list, so any
		' column in it afterwards comes from the property setters below.
		Dim stored As FilterDataColumnValueRow = table.InternalTable(row.Guid)
		Xunit.Assert.Empty(stored.DirtyColumns)
		stored.Value = "5"
		stored.LogicGuid = Guid.NewGuid()
		' The lambda labels a column "Value" only when it is that exact column definition
		' (reference identity through Is) and labels any other column "LogicGuid". Because the two
		' arrays are compared in order, the test requires DirtyColumns to hold the columns in the
		' order their properties were set.
		Xunit.Assert.Equal({"Value", "LogicGuid"}, stored.DirtyColumns.Select(Function(column) If(column Is FilterDataColumnValueTable.FilterColumnDefinitions.Value, "Value", "LogicGuid")).ToArray())
		' Adding the changed record again writes it back, so the next fetch reports it as not
		' dirty and holding "5".
		table.InternalTable.AddRange({stored})
		Xunit.Assert.False(table.InternalTable(row.Guid).IsDirty)
		Xunit.Assert.Equal("5", table.InternalTable(row.Guid).Value)
	End Sub

	<Fact>
	Public Sub StoredRecordReadsBackAfterTheFileIsOpenedAgain()
		' A new Guid in the file name keeps runs from sharing a file, and the Finally block
		' deletes it even when an assertion fails.
		Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".vdb")
		Dim key As Guid
		Try
			Using connection As VistaDBConnection = VistaDBConnection.CreateDatabase(path)
				' The table has to exist in the new file before the context writes to it. Its name
				' is taken from the Guid column's definition, and its columns come from
				' StoredColumns.
				connection.CreateTable(FilterDataColumnValueTable.FilterColumnDefinitions.Guid.TableName, StoredColumns())
				' Unlike the first test, the context is built on the open connection, so the table
				' reads and writes that file.
				Dim table As FilterDataColumnValueTable = New ConnectionContext(connection).FilterDataColumnValue
				Dim row As FilterDataColumnValueRow = table.CreateRow()
				row.Column1 = "due"
				row.Condition = FilterConditions.eFilterCondition.LowerOrEqual
				' Value is left as Nothing so that the read below checks a null survives the round
				' trip.
				row.Value = Nothing
				' The key is kept outside the Using block because the second connection needs it
				' to find the row.
				key = row.Guid
				table.InternalTable.AddRange({row})
			End Using
			' The first connection is disposed before OpenDatabase runs, so every value checked
			' below is read from the file as it was written.
			Using connection As VistaDBConnection = VistaDBConnection.OpenDatabase(path)
				Dim table As FilterDataColumnValueTable = New ConnectionContext(connection).FilterDataColumnValue
				Dim row As FilterDataColumnValueRow = table.InternalTable(key)
				Xunit.Assert.Equal("due", row.Column1)
				Xunit.Assert.Equal(FilterConditions.eFilterCondition.LowerOrEqual, row.Condition)
				Xunit.Assert.Null(row.Value)
				' The count of 1 shows that the single AddRange stored exactly one record.
				Xunit.Assert.Equal(1, table.InternalTable.CountRows())
			End Using
		Finally
			IO.File.Delete(path)
		End Try
	End Sub

	''' <summary>The stored columns of the filter condition table, in the table's column order.</summary>
	Private Shared Function StoredColumns() As IEnumerable(Of VistaDB.VistaDBColumn)
		Dim columns As New List(Of VistaDB.VistaDBColumn)
		For Each column As IColumn In New IColumn() {FilterDataColumnValueTable.FilterColumnDefinitions.Guid, FilterDataColumnValueTable.FilterColumnDefinitions.LogicGuid,
				FilterDataColumnValueTable.FilterColumnDefinitions.Condition, FilterDataColumnValueTable.FilterColumnDefinitions.Column1,
				FilterDataColumnValueTable.FilterColumnDefinitions.ColumnOperation, FilterDataColumnValueTable.FilterColumnDefinitions.Column2,
				FilterDataColumnValueTable.FilterColumnDefinitions.Value, FilterDataColumnValueTable.FilterColumnDefinitions.Trashed}
			' The If checks are independent and none overlaps another. For example, a Guid column
			' gets UniqueIdentifier, a Boolean gets Bit, an enum gets Int, and any other type,
			' such as String, keeps NVarChar.
			Dim type As VistaDB.VistaDBType = VistaDB.VistaDBType.NVarChar
			If column.DataType Is GetType(Guid) Then type = VistaDB.VistaDBType.UniqueIdentifier
			If column.DataType Is GetType(Boolean) Then type = VistaDB.VistaDBType.Bit
			If column.DataType.IsEnum Then type = VistaDB.VistaDBType.Int
			' The key flag comes from IsPrimaryKey, and AllowNull is the inverse of the
			' definition's NotNull.
			columns.Add(New VistaDB.VistaDBColumn(column.Name, type) With {.PrimaryKey = column.IsPrimaryKey, .AllowNull = Not column.NotNull})
		Next
		Return columns
	End Function

End Class
