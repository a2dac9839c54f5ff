''' <summary>
''' The migration log the upgrade runner hands to each step: every note goes to the program's log
''' through Logger, and the tables and columns noted are kept for the caller.
''' </summary>
Friend NotInheritable Class MigrationLog
	Implements IMigrationLog

	Private ReadOnly _tables As New List(Of String)
	Private ReadOnly _columns As New List(Of KeyValuePair(Of String, String))

	''' <summary>The tables noted as made or changed, in order.</summary>
	Public ReadOnly Property Tables As IList(Of String)
		Get
			Return Me._tables.AsReadOnly()
		End Get
	End Property

	''' <summary>The columns noted as added, changed, rewritten or renamed (table, column), in order.</summary>
	Public ReadOnly Property Columns As IList(Of KeyValuePair(Of String, String))
		Get
			Return Me._columns.AsReadOnly()
		End Get
	End Property

	''' <summary>Writes the start of a step to the log.</summary>
	Public Sub StepStarted(ByVal versionFrom As SchemaVersion, ByVal versionTo As SchemaVersion)
		Logger.Log(String.Format(Globalization.CultureInfo.InvariantCulture, "Schema upgrade {0} -> {1}", versionFrom, versionTo), Nothing)
	End Sub

	Private Sub Table(ByVal kind As String, ByVal tableName As String)
		Me._tables.Add(tableName)
		Logger.Log(kind & " " & tableName, Nothing)
	End Sub

	Private Sub Column(ByVal kind As String, ByVal tableName As String, ByVal columnName As String)
		Me._columns.Add(New KeyValuePair(Of String, String)(tableName, columnName))
		Logger.Log(kind & " " & tableName & "." & columnName, Nothing)
	End Sub

	Public Sub LogTable(ByVal tableName As String) Implements IMigrationLog.LogTable
		Me.Table("Table", tableName)
	End Sub

	Public Sub LogColumn(ByVal tableName As String, ByVal columnName As String) Implements IMigrationLog.LogColumn
		Me.Column("Column", tableName, columnName)
	End Sub

	Public Sub NoteTable(ByVal tableName As String) Implements IMigrationLog.NoteTable
		Me.Table("Table", tableName)
	End Sub

	Public Sub NoteColumn(ByVal tableName As String, ByVal columnName As String) Implements IMigrationLog.NoteColumn
		Me.Column("Column", tableName, columnName)
	End Sub

	Public Sub NoteRemoval(ByVal tableName As String, ByVal columnName As String) Implements IMigrationLog.NoteRemoval
		Logger.Log("Column removed " & tableName & "." & columnName, Nothing)
	End Sub

	Public Sub a(ByVal tableName As String) Implements IMigrationLog.a
		Me.Table("Table", tableName)
	End Sub

	Public Sub d(ByVal tableName As String, ByVal columnName As String) Implements IMigrationLog.d
		Me.Column("Column", tableName, columnName)
	End Sub

	Public Sub e(ByVal tableName As String, ByVal columnName As String) Implements IMigrationLog.e
		Me.Column("Values", tableName, columnName)
	End Sub

	Public Sub f(ByVal tableName As String, ByVal oldName As String, ByVal newName As String) Implements IMigrationLog.f
		Me.Column("Column " & oldName & " renamed", tableName, newName)
	End Sub

End Class
