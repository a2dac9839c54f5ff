Imports VistaDB
Imports VistaDB.Provider

''' <summary>
''' The schema upgrade runner on real database files: a new file built by TaskSchemaUpgrade, the
''' chain of steps up to the newest version, a failing step that leaves the file as it was, an
''' upgrade cancelled between steps, and two older steps' data rewrites (DataMigrator) run on files
''' written at their start version.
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

	''' <summary>
	''' The steps follow each other without a gap up to the newest version (167, after the steps of
	''' TaskListFinderGUI), and the step from 147 carries the rows over. (The later steps' data
	''' rewrites select rows with the program's hidden SQL text, so they cannot run on a test file.)
	''' </summary>
	<Fact>
	Public Sub StepsChainToTheNewestVersionWithRowsCarriedOver()
		Dim written As Dictionary(Of String, Object) = Me.WriteVersion147(True)

		Dim steps As IList(Of UpgradeStep) = SchemaUpgradeRunner.Steps
		For index As Integer = 1 To steps.Count - 1
			Xunit.Assert.Equal(steps(index - 1).VersionTo, steps(index).VersionFrom)
		Next
		Xunit.Assert.Equal(167, SchemaUpgradeRunner.NewestVersion.Number)
		Using connection As VistaDBConnection = VistaDBConnection.OpenDatabase(Me._fileName)
			steps.Single(Function(s) s.VersionFrom.Number = 147).Run(New SchemaEditor(connection), New MigrationLog())
			Xunit.Assert.Equal(written, Me.Rows(connection, StringTable.a(4192)).Single())
		End Using
	End Sub

	Private Shared Function S(ByVal index As Integer) As String
		Return StringTable.a(index)
	End Function

	''' <summary>
	''' Writes a file at version 74: the tables of the integer-keyed generation with the id links
	''' the 74 to 75 step turns into Guid links. Task 2's parent is task 1; the attachment belongs
	''' to task 2 through its parent-type column; the settings row holds the -1 marker in one column
	''' and names list 1 in its id list, or the given list.
	''' </summary>
	Private Sub WriteVersion74(Optional ByVal idList As String = "1")
		Using connection As VistaDBConnection = VistaDBConnection.CreateDatabase(Me._fileName)
			Dim schema As New DatabaseSchema(connection)
			For Each table As Integer In New Integer() {583, 632, 5142, 5744, 5782, 1624, 1495, 1461, 1588, 1571, 1713, 3400, 4396, 1342, 1484, 1150, 1509, 5369, 5983, 6440}
				schema.CreateTable(S(table))
			Next
			Dim columns As New Dictionary(Of Integer, Integer()) From {
				{583, {5832}}, {632, {6325, 6652, 6317, 6363, 6359, 6351, 6398, 5773}}, {5744, {5807}},
				{5782, {5832, 5874, 6420, 5830}}, {4396, {7022}}, {5369, {5355}}, {5983, {5355}}, {6440, {6473, 6496}},
				{3400, {6389, 6937, 6927, 6973, 5603, 6945, 6994, 6531, 6989, 6579, 7038}}}
			For Each pair In columns
				For Each column As Integer In pair.Value
					schema.al(S(pair.Key), S(column), VistaDBType.Int, True, Nothing, False, False)
				Next
			Next
			For Each pair In New Integer()() {New Integer() {3400, 3987}, New Integer() {3400, 6116}, New Integer() {3400, 5695}, New Integer() {1713, 6715},
					New Integer() {5369, 1206}, New Integer() {5369, 1197}, New Integer() {5983, 1206}, New Integer() {6440, 1206}, New Integer() {6440, 1197}, New Integer() {6440, 6516}}
				schema.al(S(pair(0)), S(pair(1)), VistaDBType.NText, True, Nothing, False, False)
			Next
			schema.al(S(3400), S(6107), VistaDBType.Bit, False, Nothing, False, False)
			schema.InsertRows(S(632), {New Dictionary(Of String, Object) From {{S(7693), 1}},
				New Dictionary(Of String, Object) From {{S(7693), 2}, {S(6652), 1}}})
			schema.InsertRows(S(5782), {New Dictionary(Of String, Object) From {{S(7693), 1}, {S(5830), 1}, {S(5832), 2}}})
			schema.InsertRows(S(1342), {New Dictionary(Of String, Object) From {{S(7693), 1}}})
			schema.InsertRows(S(3400), {New Dictionary(Of String, Object) From {{S(7693), 1}, {S(6579), -1}, {S(3987), idList}, {S(6107), False}}})
			schema.StoredVersion = New SchemaVersion(74)
		End Using
	End Sub

	<Fact>
	Public Sub Upgrade74To75TurnsIdLinksIntoGuidLinks()
		Me.WriteVersion74()

		Using connection As VistaDBConnection = VistaDBConnection.OpenDatabase(Me._fileName)
			SchemaUpgradeRunner.Steps.Single(Function(s) s.VersionFrom.Number = 74).Run(New SchemaEditor(connection), New MigrationLog())

			Dim tasks = Me.Rows(connection, S(632))
			Dim task1 = tasks.Single(Function(r) CInt(r(S(6231))) = 1)
			Dim task2 = tasks.Single(Function(r) CInt(r(S(6231))) = 2)
			Xunit.Assert.False(task1.ContainsKey(S(7693)))
			Xunit.Assert.Equal(task1(S(995)), task2(S(2403)))
			Xunit.Assert.Null(task1(S(2403)))
			Xunit.Assert.Equal(task2(S(995)), Me.Rows(connection, S(5782)).Single()(S(696)))
			Dim settings = Me.Rows(connection, S(3400)).Single()
			Xunit.Assert.Equal(True, settings(S(3947)))
			Xunit.Assert.Equal(Me.Rows(connection, S(1342)).Single()(S(995)).ToString(), settings(S(3987)))
		End Using
	End Sub

	<Fact>
	Public Sub Upgrade74To75KeepsAnEmptyIdList()
		Me.WriteVersion74("")

		Using connection As VistaDBConnection = VistaDBConnection.OpenDatabase(Me._fileName)
			SchemaUpgradeRunner.Steps.Single(Function(s) s.VersionFrom.Number = 74).Run(New SchemaEditor(connection), New MigrationLog())

			Xunit.Assert.Equal("", Me.Rows(connection, S(3400)).Single()(S(3987)))
		End Using
	End Sub

	<Fact>
	Public Sub Upgrade105To106TrimsEmailsAndKeepsAContactWithoutOne()
		Using connection As VistaDBConnection = VistaDBConnection.CreateDatabase(Me._fileName)
			Dim editor As New SchemaEditor(connection)
			editor.CreateTable(S(1461))
			editor.AddColumn(S(1461), S(19288), VistaDBType.NVarChar, True, Nothing, False, False)
			editor.InsertRow(S(1461), New Dictionary(Of String, Object) From {{S(995), Guid.NewGuid()}, {S(19288), " ann@example.com "}})
			editor.InsertRow(S(1461), New Dictionary(Of String, Object) From {{S(995), Guid.NewGuid()}, {S(19288), Nothing}})

			SchemaUpgradeRunner.Steps.Single(Function(s) s.VersionFrom.Number = 105).Run(editor, New MigrationLog())

			Dim emails = Me.Rows(connection, S(1461)).Select(Function(r) r(S(19288))).ToList()
			Xunit.Assert.Contains("ann@example.com", emails)
			Xunit.Assert.Contains(Nothing, emails)
		End Using
	End Sub

	<Fact>
	Public Sub Upgrade116To117LeavesAMissingTimeEffortEmpty()
		Using connection As VistaDBConnection = VistaDBConnection.CreateDatabase(Me._fileName)
			Dim editor As New SchemaEditor(connection)
			For Each table As Integer In New Integer() {1884, 2028}
				editor.CreateTable(S(table))
				editor.AddColumn(S(table), S(19392), VistaDBType.Image, True, Nothing, False, False)
			Next
			editor.AddColumn(S(1884), S(1947), VistaDBType.NVarChar, True, Nothing, False, False)
			editor.InsertRow(S(1884), New Dictionary(Of String, Object) From {{S(995), Guid.NewGuid()}, {S(1947), S(2532)}, {S(19392), Nothing}})

			SchemaUpgradeRunner.Steps.Single(Function(s) s.VersionFrom.Number = 116).Run(editor, New MigrationLog())

			Xunit.Assert.Null(Me.Rows(connection, S(1884)).Single()(S(6757)))
		End Using
	End Sub

	<Fact>
	Public Sub Upgrade89To90TurnsAPriorityPairIntoAFilterRow()
		Dim priority As Guid = Guid.NewGuid()
		Dim record As Guid = Guid.NewGuid()
		Using connection As VistaDBConnection = VistaDBConnection.CreateDatabase(Me._fileName)
			Dim editor As New SchemaEditor(connection)
			editor.CreateTable(S(1713))
			editor.AddColumn(S(1713), S(6715), VistaDBType.NText, True, Nothing, False, False)
			For Each column As Integer In New Integer() {6685, 5548, 7097}
				editor.AddColumn(S(1713), S(column), VistaDBType.Bit, False, Nothing, False, False)
			Next
			' The pair as the 74 to 75 step writes it: key, colon, then kind, separator and Guid.
			editor.InsertRow(S(1713), New Dictionary(Of String, Object) From {{S(995), record},
				{S(6715), S(13192) & ":" & S(13857) & S(13928) & priority.ToString()}, {S(6685), False}, {S(5548), False}, {S(7097), False}})

			SchemaUpgradeRunner.Steps.Single(Function(s) s.VersionFrom.Number = 89).Run(editor, New MigrationLog())

			Dim logic As Object = Me.Rows(connection, S(1713)).Single()(S(7125))
			Dim filterRow = Me.Rows(connection, S(2028)).Single()
			Xunit.Assert.Equal(logic, filterRow(S(1861)))
			Xunit.Assert.Equal(S(1588), filterRow(S(1556)))
			Xunit.Assert.Equal(priority, filterRow(S(1595)))
			' The second kind compares by the priorities' order column.
			Xunit.Assert.Equal(S(1345), filterRow(S(1618)))
		End Using
	End Sub

	''' <summary>
	''' The step from 146 creates two tables, then fails on purpose at the first column it adds to
	''' table 632, which this file lacks: the runner undoes the step whole.
	''' </summary>
	<Fact>
	Public Sub FailingStepLeavesTheFileAtItsOldVersion()
		Using connection As VistaDBConnection = VistaDBConnection.CreateDatabase(Me._fileName)
			connection.DatabaseVersion = 146
		End Using

		Xunit.Assert.Throws(Of DatabaseException)(Function() SchemaUpgradeRunner.Upgrade(Me._fileName, New MigrationLog()))

		Using connection As VistaDBConnection = VistaDBConnection.OpenDatabase(Me._fileName)
			Xunit.Assert.Equal(146, connection.DatabaseVersion)
			Xunit.Assert.Empty(connection.GetTableNames())
		End Using
	End Sub

	''' <summary>Asks to cancel as the first step is reported, as Cancel clicked in the loading dialog while it runs.</summary>
	Private NotInheritable Class CancelAtFirstStep
		Implements IProgress(Of ProgressUpdate)

		Public ReadOnly Source As New Threading.CancellationTokenSource()

		Public Sub Report(ByVal value As ProgressUpdate) Implements IProgress(Of ProgressUpdate).Report
			Me.Source.Cancel()
		End Sub

	End Class

	<Fact>
	Public Sub UpgradeCancelledBetweenStepsKeepsTheVersionOfTheLastStepDone()
		Me.WriteVersion147(True)
		Dim cancel As New CancelAtFirstStep()

		Xunit.Assert.Equal(148, SchemaUpgradeRunner.Upgrade(Me._fileName, New MigrationLog(), cancel, cancel.Source.Token).Number)

		Using connection As VistaDBConnection = VistaDBConnection.OpenDatabase(Me._fileName)
			Xunit.Assert.Equal(148, connection.DatabaseVersion)
		End Using
	End Sub

End Class
