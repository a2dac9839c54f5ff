' A stand-in for the VistaDB engine: SQL commands and the rows they read, handed on to SQLite.
Imports Microsoft.Data.Sqlite

Namespace VistaDB.Provider

	''' <summary>
	''' A SQL command of a VistaDBConnection. Values go in as named parameters (AddParameter), in
	''' the stored form VistaDBConvert gives them.
	''' </summary>
	Public NotInheritable Class VistaDBCommand
		Implements IDisposable

		Private ReadOnly _command As SqliteCommand

		Friend Sub New(ByVal command As SqliteCommand)
			Me._command = command
		End Sub

		Public Property CommandText As String
			Get
				Return Me._command.CommandText
			End Get
			Set(ByVal value As String)
				Me._command.CommandText = value
			End Set
		End Property

		''' <summary>Sets a parameter, e.g. AddParameter("@name", value); Nothing is NULL.</summary>
		Public Sub AddParameter(ByVal name As String, ByVal value As Object)
			Me._command.Parameters.AddWithValue(name, VistaDBConvert.ToStorage(value))
		End Sub

		''' <summary>Sets a parameter for a column of the given type (a Guid given as text, say).</summary>
		Public Sub AddParameter(ByVal name As String, ByVal value As Object, ByVal type As VistaDBType)
			Me._command.Parameters.AddWithValue(name, VistaDBConvert.ToStorage(value, type))
		End Sub

		''' <summary>Runs the command; returns the number of rows changed.</summary>
		Public Function ExecuteNonQuery() As Integer
			Try
				Return Me._command.ExecuteNonQuery()
			Catch ex As SqliteException
				Throw New VistaDBException(ex)
			End Try
		End Function

		''' <summary>The first value of the first row as stored, or Nothing.</summary>
		Public Function ExecuteScalar() As Object
			Try
				Dim value As Object = Me._command.ExecuteScalar()
				If TypeOf value Is DBNull Then Return Nothing
				Return value
			Catch ex As SqliteException
				Throw New VistaDBException(ex)
			End Try
		End Function

		Public Function ExecuteReader() As VistaDBDataReader
			Try
				Return New VistaDBDataReader(Me._command.ExecuteReader())
			Catch ex As SqliteException
				Throw New VistaDBException(ex)
			End Try
		End Function

		Public Sub Dispose() Implements IDisposable.Dispose
			Me._command.Dispose()
		End Sub

	End Class

	''' <summary>
	''' The rows a command reads. A value of a table column comes back as the CLR type of its
	''' declared VistaDB type (Guid, Boolean, Integer, Long, Date, String, Byte()); other values as
	''' stored; NULL as Nothing.
	''' </summary>
	Public NotInheritable Class VistaDBDataReader
		Implements IDisposable

		Private ReadOnly _reader As SqliteDataReader

		Friend Sub New(ByVal reader As SqliteDataReader)
			Me._reader = reader
		End Sub

		''' <summary>Moves to the next row; False after the last.</summary>
		Public Function Read() As Boolean
			Try
				Return Me._reader.Read()
			Catch ex As SqliteException
				Throw New VistaDBException(ex)
			End Try
		End Function

		Public ReadOnly Property FieldCount As Integer
			Get
				Return Me._reader.FieldCount
			End Get
		End Property

		Public Function GetName(ByVal ordinal As Integer) As String
			Return Me._reader.GetName(ordinal)
		End Function

		Public Function GetOrdinal(ByVal name As String) As Integer
			Return Me._reader.GetOrdinal(name)
		End Function

		''' <summary>The declared VistaDB type of a column, or Nothing for an expression.</summary>
		Public Function GetColumnType(ByVal ordinal As Integer) As VistaDBType?
			Return VistaDBConvert.FromTypeName(Me._reader.GetDataTypeName(ordinal))
		End Function

		Public Function IsDBNull(ByVal ordinal As Integer) As Boolean
			Return Me._reader.IsDBNull(ordinal)
		End Function

		Public Function GetValue(ByVal ordinal As Integer) As Object
			Dim value As Object = Me._reader.GetValue(ordinal)
			If TypeOf value Is DBNull Then Return Nothing
			Dim type As VistaDBType? = Me.GetColumnType(ordinal)
			If type.HasValue Then Return VistaDBConvert.ToClr(value, type.Value)
			Return value
		End Function

		Default Public ReadOnly Property Item(ByVal ordinal As Integer) As Object
			Get
				Return Me.GetValue(ordinal)
			End Get
		End Property

		Default Public ReadOnly Property Item(ByVal name As String) As Object
			Get
				Return Me.GetValue(Me.GetOrdinal(name))
			End Get
		End Property

		''' <summary>The current row as column name and value pairs (names compare without case).</summary>
		Public Function GetRow() As Dictionary(Of String, Object)
			Dim row As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
			For i As Integer = 0 To Me.FieldCount - 1
				row(Me.GetName(i)) = Me.GetValue(i)
			Next
			Return row
		End Function

		Public Sub Dispose() Implements IDisposable.Dispose
			Me._reader.Dispose()
		End Sub

		Public Sub Close()
			Me.Dispose()
		End Sub

	End Class

End Namespace
