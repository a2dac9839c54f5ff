''' <summary>
''' Where the context keeps its records: ConnectionInfo names the database file.
''' </summary>
Partial Friend Class ConnectionContext

	''' <summary>The database file of the context (an empty path for a context in memory).</summary>
	Public ReadOnly Property ConnectionInfo As DatabaseConnectionInfo
		Get
			Dim connection As VistaDB.Provider.VistaDBConnection = Me.Provider.Connection.Connection
			Return New DatabaseConnectionInfo(If(connection Is Nothing, String.Empty, connection.FileName))
		End Get
	End Property

End Class

''' <summary>The database file a connection context is open on.</summary>
Friend NotInheritable Class DatabaseConnectionInfo

	Private ReadOnly _databasePath As String

	Public Sub New(ByVal databasePath As String)
		Me._databasePath = databasePath
	End Sub

	''' <summary>The full path of the database file.</summary>
	Public ReadOnly Property DatabasePath As String
		Get
			Return Me._databasePath
		End Get
	End Property

End Class
