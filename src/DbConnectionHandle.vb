''' <summary>
''' The connection a table reads and writes its rows through: an open database file, or none when
''' the rows are kept in memory only.
''' </summary>
Friend Class DbConnectionHandle

	Private ReadOnly _connection As VistaDB.Provider.VistaDBConnection

	''' <summary>A handle on the open connection; Nothing keeps the rows in memory.</summary>
	Public Sub New(ByVal connection As VistaDB.Provider.VistaDBConnection)
		Me._connection = connection
	End Sub

	''' <summary>The open database file, or Nothing when the rows are kept in memory.</summary>
	Public ReadOnly Property Connection As VistaDB.Provider.VistaDBConnection
		Get
			Return Me._connection
		End Get
	End Property

End Class
