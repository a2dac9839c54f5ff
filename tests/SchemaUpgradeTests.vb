Imports VistaDB
Imports VistaDB.Provider

''' <summary>
''' The schema upgrade runner on real database files: a new file built by TaskSchemaUpgrade, an old
''' file carried to the newest version, and a failing step that leaves the file as it was.
''' </summary>
Public Class SchemaUpgradeTests
	Implements IDisposable

	Private ReadOnly _fileName As String = IO.Path.Combine(IO.Path.GetTempPath(), "schema-" & Guid.NewGuid().ToString("N") & ".vdb")

	Public Sub Dispose() Implements IDisposable.Dispose
		If IO.File.Exists(Me._fileName) Then IO.File.Delete(Me._fileName)
	End Sub

	Private Function Rows(ByVal connection As VistaDBConnection, ByVal table As String) As List(Of Dictionary(Of String, Object))
		Return New SchemaEditor(connection).GetRows(table, Nothing, Nothing, Nothing)
	End Function

	<Fact>
	Public Sub NewDatabaseGetsEveryTableColumnAndSeedRow()
		SchemaUpgradeRunner.CreateDatabase(Me._fileName, New MigrationLog())

		Using connection As VistaDBConnection = VistaDBConnection.OpenDatabase(Me._fileName)
			Xunit.Assert.Equal(SchemaUpgradeRunner.NewestVersion.Number, connection.DatabaseVersion)
			Xunit.Assert.Equal(28, connection.GetTableNames().Count)
			Xunit.Assert.Equal(52, connection.GetColumns(StringTable.a(632)).Count)
			Xunit.Assert.Equal(21, connection.GetColumns(StringTable.a(583)).Count)
			Dim key As VistaDBColumn = connection.GetColumns(StringTable.a(3400))(0)
			Xunit.Assert.Equal(StringTable.a(995), key.Name)
			Xunit.Assert.Equal(VistaDBType.UniqueIdentifier, key.Type)
			Xunit.Assert.True(key.PrimaryKey)

			Xunit.Assert.Equal(24, Me.Rows(connection, StringTable.a(1342)).Count)
			' The settings row refers to the third priority row by its key.
			Dim priority = Me.Rows(connection, StringTable.a(1588)).Single(Function(r) CInt(r(StringTable.a(1345))) = 3)
			Dim settings = Me.Rows(connection, StringTable.a(3400)).Single()
			Xunit.Assert.Equal(priority(StringTable.a(995)), settings(StringTable.a(3471)))
			Xunit.Assert.Null(settings(StringTable.a(3557)))
			' A column the seed row leaves out takes its default.
			Xunit.Assert.Equal(False, priority(StringTable.a(591)))
			Xunit.Assert.Equal(-1, Me.Rows(connection, StringTable.a(1484)).Single()(StringTable.a(1522)))
		End Using
	End Sub

	''' <summary>Writes a file at version 147 holding the table the last step changes.</summary>
	Private Function WriteVersion147(ByVal withDroppedColumn As Boolean) As Dictionary(Of String, Object)
		Dim row As New Dictionary(Of String, Object) From {
			{StringTable.a(995), Guid.NewGuid()},
			{StringTable.a(4242), Guid.NewGuid()},
			{StringTable.a(4284), New Date(2020, 5, 17, 8, 30, 0)}}
		Using connection As VistaDBConnection = VistaDBConnection.CreateDatabase(Me._fileName)
			Dim editor As New SchemaEditor(connection)
			editor.CreateTable(StringTable.a(4192))
			editor.AddColumn(StringTable.a(4192), StringTable.a(4242), VistaDBType.UniqueIdentifier, True, Nothing, False, False)
			editor.AddColumn(StringTable.a(4192), StringTable.a(4284), VistaDBType.DateTime, True, Nothing, False, False)
			If withDroppedColumn Then editor.AddColumn(StringTable.a(4192), StringTable.a(6775), VistaDBType.NVarChar, True, Nothing, False, False)
			editor.InsertRow(StringTable.a(4192), row)
			editor.StoredVersion = New SchemaVersion(147)
		End Using
		Return row
	End Function

	<Fact>
	Public Sub UpgradeEndsAtNewestVersionWithRowsCarriedOver()
		Dim written As Dictionary(Of String, Object) = Me.WriteVersion147(True)

		Dim reached As SchemaVersion = SchemaUpgradeRunner.Upgrade(Me._fileName, New MigrationLog())

		Xunit.Assert.Equal(SchemaUpgradeRunner.NewestVersion, reached)
		Using connection As VistaDBConnection = VistaDBConnection.OpenDatabase(Me._fileName)
			Xunit.Assert.Equal(reached.Number, connection.DatabaseVersion)
			Dim row = Me.Rows(connection, StringTable.a(4192)).Single()
			Xunit.Assert.Equal(written, row)
		End Using
	End Sub

	<Fact>
	Public Sub FailingStepLeavesTheFileAtItsOldVersion()
		Dim written As Dictionary(Of String, Object) = Me.WriteVersion147(False)

		Xunit.Assert.ThrowsAny(Of Exception)(Function() SchemaUpgradeRunner.Upgrade(Me._fileName, New MigrationLog()))

		Using connection As VistaDBConnection = VistaDBConnection.OpenDatabase(Me._fileName)
			Xunit.Assert.Equal(147, connection.DatabaseVersion)
			Xunit.Assert.Equal(written, Me.Rows(connection, StringTable.a(4192)).Single())
		End Using
	End Sub

End Class
