Imports System.Reflection
Imports VistaDB.Provider

''' <summary>
''' Brings a database file to the newest schema version. It reads the version stored in the file
''' and applies every upgrade step from there to the newest, each in a transaction of its own that
''' also stores the step's VersionTo: a step that fails is undone whole and leaves the file at the
''' version before it; a cancelled upgrade stops between two steps, at the version of the last one
''' done. A new file (version 0) is built in one step by the step whose constructor takes the version
''' to build (TaskSchemaUpgrade), with its seed rows; an existing file that holds no version is refused.
''' </summary>
Friend NotInheritable Class SchemaUpgradeRunner

	Private Shared ReadOnly StepsLock As New Object()
	Private Shared _steps As List(Of UpgradeStep)

	Private Sub New()
	End Sub

	''' <summary>
	''' The upgrade steps of the program in version order: every concrete UpgradeStep class with a
	''' constructor that takes nothing.
	''' </summary>
	Public Shared ReadOnly Property Steps As IList(Of UpgradeStep)
		Get
			SyncLock StepsLock
				If _steps Is Nothing Then
					_steps = GetType(UpgradeStep).Assembly.GetTypes() _
						.Where(Function(t) GetType(UpgradeStep).IsAssignableFrom(t) AndAlso Not t.IsAbstract AndAlso t.GetConstructor(BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, Type.EmptyTypes, Nothing) IsNot Nothing) _
						.Select(Function(t) DirectCast(Activator.CreateInstance(t, True), UpgradeStep)) _
						.OrderBy(Function(s) s.VersionFrom.Number).ToList()
				End If
				Return _steps.AsReadOnly()
			End SyncLock
		End Get
	End Property

	''' <summary>The newest schema version: the highest VersionTo of the steps.</summary>
	Public Shared ReadOnly Property NewestVersion As SchemaVersion
		Get
			Return Steps.Select(Function(s) s.VersionTo).Max()
		End Get
	End Property

	''' <summary>Creates a new database file at the newest version, with its seed rows.</summary>
	Public Shared Sub CreateDatabase(ByVal fileName As String, ByVal log As IMigrationLog)
		Using connection As VistaDBConnection = VistaDBConnection.CreateDatabase(fileName)
			Upgrade(connection, log)
		End Using
	End Sub

	''' <summary>
	''' Upgrades an existing database file to the newest version; returns the version reached. A file
	''' that holds no version (0), such as another program's database, is refused unchanged.
	''' </summary>
	Public Shared Function Upgrade(ByVal fileName As String, ByVal log As IMigrationLog, Optional ByVal progress As IProgress(Of ProgressUpdate) = Nothing, Optional ByVal cancel As Threading.CancellationToken = Nothing) As SchemaVersion
		Using connection As VistaDBConnection = VistaDBConnection.OpenDatabase(fileName)
			If New SchemaEditor(connection).StoredVersion.Number = 0 Then Throw New DatabaseException("The file holds no database of this program: " & fileName)
			Return Upgrade(connection, log, progress, cancel)
		End Using
	End Function

	''' <summary>
	''' Upgrades an open database file to the newest version; returns the version reached. Each step is
	''' reported to the progress before it runs (the share of the steps done); once the cancel is
	''' requested no further step starts.
	''' </summary>
	Public Shared Function Upgrade(ByVal connection As VistaDBConnection, ByVal log As IMigrationLog, Optional ByVal progress As IProgress(Of ProgressUpdate) = Nothing, Optional ByVal cancel As Threading.CancellationToken = Nothing) As SchemaVersion
		ArgumentGuard.c(connection, "connection")
		ArgumentGuard.c(log, "log")
		Dim editor As New SchemaEditor(connection)
		Dim newest As SchemaVersion = NewestVersion
		Dim current As SchemaVersion = editor.StoredVersion
		If current > newest Then
			Throw New InvalidOperationException(String.Format(Globalization.CultureInfo.InvariantCulture, "The database is at version {0}, newer than this program's {1}.", current, newest))
		End If
		Dim start As SchemaVersion = current
		While current < newest AndAlso Not cancel.IsCancellationRequested
			Dim upgradeStep As UpgradeStep = FindStep(current, newest)
			If progress IsNot Nothing Then progress.Report(New ProgressUpdate() With {.Message = String.Format(Globalization.CultureInfo.CurrentCulture, "Version {0} to {1}", upgradeStep.VersionFrom, upgradeStep.VersionTo),
				.ProgressKind = ProgressMode.Continuous2, .ProgressAmount = (current.Number - start.Number) / (newest.Number - start.Number)})
			RunStep(editor, upgradeStep, log)
			current = editor.StoredVersion
		End While
		Return current
	End Function

	''' <summary>The step that starts at the version; from 0, the one that builds a new file.</summary>
	Private Shared Function FindStep(ByVal current As SchemaVersion, ByVal newest As SchemaVersion) As UpgradeStep
		If current.Number = 0 Then
			Dim builder As Type = GetType(UpgradeStep).Assembly.GetTypes().FirstOrDefault(Function(t) GetType(UpgradeStep).IsAssignableFrom(t) AndAlso Not t.IsAbstract AndAlso t.GetConstructor(New Type() {GetType(SchemaVersion)}) IsNot Nothing)
			If builder IsNot Nothing Then Return DirectCast(Activator.CreateInstance(builder, newest), UpgradeStep)
		End If
		Dim found As UpgradeStep = Steps.FirstOrDefault(Function(s) s.VersionFrom = current)
		If found Is Nothing OrElse found.VersionTo <= current Then
			Throw New InvalidOperationException(String.Format(Globalization.CultureInfo.InvariantCulture, "No upgrade step starts at version {0}.", current))
		End If
		Return found
	End Function

	''' <summary>Runs one step and stores its VersionTo, all in one transaction; a failing step is rolled back and thrown on as a DatabaseException.</summary>
	Private Shared Sub RunStep(ByVal editor As SchemaEditor, ByVal upgradeStep As UpgradeStep, ByVal log As IMigrationLog)
		Dim migrationLog As MigrationLog = TryCast(log, MigrationLog)
		If migrationLog IsNot Nothing Then migrationLog.StepStarted(upgradeStep.VersionFrom, upgradeStep.VersionTo)
		Using transaction As VistaDBTransaction = editor.Connection.BeginTransaction()
			Try
				upgradeStep.Run(editor, log)
				editor.StoredVersion = upgradeStep.VersionTo
				transaction.Commit()
			Catch ex As Exception
				transaction.Rollback()
				Dim message As String = String.Format(Globalization.CultureInfo.InvariantCulture, "Schema upgrade {0} -> {1} failed", upgradeStep.VersionFrom, upgradeStep.VersionTo)
				Logger.LogError(message, ex)
				' Reported as a failure of the database, whatever the step threw.
				Throw New DatabaseException(message, ex)
			End Try
		End Using
	End Sub

End Class
