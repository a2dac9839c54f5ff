Imports System.IO
Imports VistaDB.Provider

''' <summary>
''' The open database of the program: at most one file at a time, as a ConnectionContext (Handle)
''' whose tables the data models read and write. Open upgrades an older file first; Create makes a
''' new file at the newest schema version (by default in the program's application-data folder,
''' beside the settings) and opens it. UiEvents reports each load (b, once Handle is set) and
''' unload (e, while Handle is still set).
''' </summary>
Friend NotInheritable Class DbManager

	Private Shared ReadOnly _uiEvents As New DatabaseEvents()

	Private _connection As VistaDBConnection
	Private _handle As ConnectionContext

	Friend Sub New()
	End Sub

	''' <summary>The load (b) and unload (e) events of the databases.</summary>
	Public Shared ReadOnly Property UiEvents As DatabaseEvents
		Get
			Return _uiEvents
		End Get
	End Property

	''' <summary>Where a new database goes when no path is given: the folder of the settings.</summary>
	Public Shared ReadOnly Property DefaultDatabasePath As String
		Get
			Return Path.Combine(SettingsStore.Folder, Application.ProductName & ".vdb")
		End Get
	End Property

	''' <summary>True while a database is open.</summary>
	Public ReadOnly Property IsRepositoryOpen As Boolean
		Get
			Return Me._handle IsNot Nothing
		End Get
	End Property

	''' <summary>The open database; Nothing when none is open.</summary>
	Public ReadOnly Property Handle As ConnectionContext
		Get
			Return Me._handle
		End Get
	End Property

	''' <summary>
	''' Opens the database file, first upgrading it to the newest schema version; the database
	''' open before is closed first.
	''' </summary>
	Public Sub Open(ByVal fileName As String)
		ArgumentGuard.a(fileName, NameOf(fileName))
		If Not File.Exists(fileName) Then Throw New FileNotFoundException(Nothing, fileName)
		Me.Close()
		SchemaUpgradeRunner.Upgrade(fileName, New MigrationLog())
		Dim connection As VistaDBConnection = VistaDBConnection.OpenDatabase(fileName)
		Me._connection = connection
		Me._handle = New ConnectionContext(connection)
		Logger.Log("Database opened: " & fileName, Nothing)
		' The data models (made here if not yet) follow the new database from an empty undo list.
		DataModels.ModelManager.Clear()
		_uiEvents.OnLoaded(Me)
	End Sub

	''' <summary>
	''' Makes a new database file (at DefaultDatabasePath when no path is given) and opens it; the
	''' database open before is closed first. An existing file is not overwritten.
	''' </summary>
	Public Sub Create(Optional ByVal fileName As String = Nothing)
		If String.IsNullOrEmpty(fileName) Then fileName = DefaultDatabasePath
		If File.Exists(fileName) Then Throw New IOException(fileName)
		Me.Close()
		Dim folder As String = Path.GetDirectoryName(Path.GetFullPath(fileName))
		Directory.CreateDirectory(folder)
		SchemaUpgradeRunner.CreateDatabase(fileName, New MigrationLog())
		Me.Open(fileName)
	End Sub

	''' <summary>Closes the open database, after reporting the unload; nothing happens when none is open.</summary>
	Public Sub Close()
		If Me._handle Is Nothing Then Return
		Try
			_uiEvents.OnUnloaded(Me)
		Finally
			Dim fileName As String = Me._connection.FileName
			Me._handle.Dispose()
			Me._connection.Dispose()
			Me._handle = Nothing
			Me._connection = Nothing
			Logger.Log("Database closed: " & fileName, Nothing)
		End Try
	End Sub

End Class

''' <summary>
''' The events of the program's databases: b when a database has been opened, e when the open
''' database is about to be closed. The sender is the DbManager.
''' </summary>
Friend NotInheritable Class DatabaseEvents

	''' <summary>A database has been opened; DataAccess.DbManager.Handle is set.</summary>
	Public Event b As EventHandler
	''' <summary>The open database is about to be closed; its Handle is still set.</summary>
	Public Event e As EventHandler

	Friend Sub OnLoaded(ByVal sender As Object)
		RaiseEvent b(sender, EventArgs.Empty)
	End Sub

	Friend Sub OnUnloaded(ByVal sender As Object)
		RaiseEvent e(sender, EventArgs.Empty)
	End Sub

End Class
