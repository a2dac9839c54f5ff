Imports VistaDB.Provider

''' <summary>
''' The program's tables of records on one database (or in memory): each table is made on first
''' use with this context and its ItemProvider, and kept. The records find their tables here
''' (Repository). As a DatabaseHandle it lists the tables made so far, seen as tables of
''' FilterRecord. The concrete tables add their properties in further Partial parts.
''' </summary>
Partial Friend Class ConnectionContext
	Implements DatabaseHandle, IDisposable

	Private ReadOnly _provider As ItemProvider
	Private ReadOnly _tables As New List(Of IDatabaseObject)()
	Private _filterDataColumnValue As FilterDataColumnValueTable
	Private _filterDataDatetimeValue As FilterDataDatetimeValueTable
	Private _filterDataForeignKey As FilterForeignKeyTable

	''' <summary>A context whose records live in memory only.</summary>
	Public Sub New()
		Me.New(New ItemProvider())
	End Sub

	''' <summary>A context whose records are kept where the provider keeps them.</summary>
	Public Sub New(ByVal provider As ItemProvider)
		ArgumentGuard.c(provider, StringTable.a(7220))
		Me._provider = provider
	End Sub

	''' <summary>A context whose records are kept in the database file the connection has open.</summary>
	Public Sub New(ByVal connection As VistaDBConnection)
		Me.New(New ItemProvider(New DbConnectionHandle(connection)))
	End Sub

	''' <summary>Where the tables keep their records.</summary>
	Public ReadOnly Property Provider As ItemProvider
		Get
			Return Me._provider
		End Get
	End Property

	''' <summary>Lists the table, seen as a table of records, among the tables made so far.</summary>
	Friend Sub AddTable(ByVal table As IDatabaseObject)
		ArgumentGuard.c(table, StringTable.a(7220))
		Me._tables.Add(table)
	End Sub

#Region "Tables"

	Public ReadOnly Property FilterDataColumnValue As FilterDataColumnValueTable
		Get
			If Me._filterDataColumnValue Is Nothing Then
				Me._filterDataColumnValue = New FilterDataColumnValueTable(Me, Me._provider)
				Me.AddTable(Me._filterDataColumnValue.AbstractTable)
			End If
			Return Me._filterDataColumnValue
		End Get
	End Property

	Public ReadOnly Property FilterDataDatetimeValue As FilterDataDatetimeValueTable
		Get
			If Me._filterDataDatetimeValue Is Nothing Then
				Me._filterDataDatetimeValue = New FilterDataDatetimeValueTable(Me, Me._provider)
				Me.AddTable(Me._filterDataDatetimeValue.AbstractTable)
			End If
			Return Me._filterDataDatetimeValue
		End Get
	End Property

	Public ReadOnly Property FilterDataForeignKey As FilterForeignKeyTable
		Get
			If Me._filterDataForeignKey Is Nothing Then
				Me._filterDataForeignKey = New FilterForeignKeyTable(Me, Me._provider)
				Me.AddTable(Me._filterDataForeignKey.AbstractTable)
			End If
			Return Me._filterDataForeignKey
		End Get
	End Property

#End Region

#Region "DatabaseHandle"

	Private ReadOnly Property DatabaseHandle_Tables As IList(Of IDatabaseObject) Implements DatabaseHandle.Tables
		Get
			Return Me._tables.AsReadOnly()
		End Get
	End Property

	Private ReadOnly Property DatabaseHandle_Item(ByVal tableName As String) As IDatabaseObject Implements DatabaseHandle.Tables
		Get
			Return Me._tables.First(Function(table As IDatabaseObject) table.Name = tableName)
		End Get
	End Property

#End Region

	''' <summary>Disposes the tables made so far; the database connection stays with its owner.</summary>
	Public Sub Dispose() Implements IDisposable.Dispose
		For Each table As IDatabaseObject In Me._tables
			DirectCast(table, IDisposable).Dispose()
		Next
		Me._tables.Clear()
	End Sub

End Class
