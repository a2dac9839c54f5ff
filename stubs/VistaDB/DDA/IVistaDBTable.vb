' A stand-in for the VistaDB engine's direct data access (VistaDB.DDA): a cursor over the rows of
' one table, handed on to SQLite.
Imports System.Globalization
Imports VistaDB.Provider

Namespace VistaDB.DDA

	''' <summary>One value of the current row.</summary>
	Public Interface IVistaDBValue
		''' <summary>The value as the CLR type of the column's VistaDB type; Nothing for NULL.</summary>
		ReadOnly Property Value As Object
		ReadOnly Property Type As VistaDBType
		ReadOnly Property IsNull As Boolean
	End Interface

	''' <summary>
	''' A cursor over the rows of a table, in the order they were added. First moves to the first
	''' row, Next to the one after; EndOfTable tells when the cursor has passed the last row (or the
	''' table has none). Get reads a value of the current row, Put writes one into the file at once.
	''' Find moves the cursor to the first row whose column holds a key. Columns are addressed by
	''' their index in the table's column order, or by name.
	''' </summary>
	Public Interface IVistaDBTable
		Inherits IDisposable

		ReadOnly Property Name As String
		ReadOnly Property Columns As IList(Of VistaDBColumn)
		Sub First()
		Sub [Next]()
		ReadOnly Property EndOfTable As Boolean
		ReadOnly Property IsClosed As Boolean
		Function [Get](ByVal columnIndex As Integer) As IVistaDBValue
		Function [Get](ByVal columnName As String) As IVistaDBValue
		Sub Put(ByVal columnIndex As Integer, ByVal value As Object)
		Sub Put(ByVal columnName As String, ByVal value As Object)
		''' <summary>Moves to the first row whose column holds the key; False (at the end) if none does.</summary>
		Function Find(ByVal columnName As String, ByVal key As Object) As Boolean
		Sub Close()
	End Interface

	''' <summary>The cursor of VistaDBConnection.OpenTable.</summary>
	Friend NotInheritable Class VistaDBTable
		Implements IVistaDBTable

		Private ReadOnly _connection As VistaDBConnection
		Private ReadOnly _name As String
		Private ReadOnly _columns As IList(Of VistaDBColumn)
		Private _rowIds As List(Of Long)
		Private _position As Integer
		Private _row As Object()
		Private _closed As Boolean

		Friend Sub New(ByVal connection As VistaDBConnection, ByVal name As String, ByVal columns As IList(Of VistaDBColumn))
			Me._connection = connection
			Me._name = name
			Me._columns = columns
			Me._rowIds = New List(Of Long)
		End Sub

		Public ReadOnly Property Name As String Implements IVistaDBTable.Name
			Get
				Return Me._name
			End Get
		End Property

		Public ReadOnly Property Columns As IList(Of VistaDBColumn) Implements IVistaDBTable.Columns
			Get
				Return Me._columns
			End Get
		End Property

		Public Sub First() Implements IVistaDBTable.First
			Me.EnsureOpen()
			Me._rowIds = Me._connection.QueryColumn("SELECT rowid FROM " & VistaDBConnection.QuoteName(Me._name) & " ORDER BY rowid").Select(Function(o) Convert.ToInt64(o, CultureInfo.InvariantCulture)).ToList()
			Me.MoveTo(0)
		End Sub

		Public Sub [Next]() Implements IVistaDBTable.Next
			Me.EnsureOpen()
			If Not Me.EndOfTable Then Me.MoveTo(Me._position + 1)
		End Sub

		Public ReadOnly Property EndOfTable As Boolean Implements IVistaDBTable.EndOfTable
			Get
				Return Me._position >= Me._rowIds.Count
			End Get
		End Property

		Public ReadOnly Property IsClosed As Boolean Implements IVistaDBTable.IsClosed
			Get
				Return Me._closed
			End Get
		End Property

		Public Function [Get](ByVal columnIndex As Integer) As IVistaDBValue Implements IVistaDBTable.Get
			Me.EnsureRow()
			Dim column As VistaDBColumn = Me._columns(columnIndex)
			Return New Value(VistaDBConvert.ToClr(Me._row(columnIndex), column.Type), column.Type)
		End Function

		Public Function [Get](ByVal columnName As String) As IVistaDBValue Implements IVistaDBTable.Get
			Return Me.Get(Me.IndexOf(columnName))
		End Function

		Public Sub Put(ByVal columnIndex As Integer, ByVal value As Object) Implements IVistaDBTable.Put
			Me.EnsureRow()
			Dim column As VistaDBColumn = Me._columns(columnIndex)
			Using command As VistaDBCommand = Me._connection.CreateCommand("UPDATE " & VistaDBConnection.QuoteName(Me._name) & " SET " & VistaDBConnection.QuoteName(column.Name) & " = @value WHERE rowid = @rowid")
				command.AddParameter("@value", value, column.Type)
				command.AddParameter("@rowid", Me._rowIds(Me._position))
				command.ExecuteNonQuery()
			End Using
			Me._row = Nothing
		End Sub

		Public Sub Put(ByVal columnName As String, ByVal value As Object) Implements IVistaDBTable.Put
			Me.Put(Me.IndexOf(columnName), value)
		End Sub

		Public Function Find(ByVal columnName As String, ByVal key As Object) As Boolean Implements IVistaDBTable.Find
			Me.EnsureOpen()
			Dim column As VistaDBColumn = Me._columns(Me.IndexOf(columnName))
			If Me._rowIds.Count = 0 Then Me.First()
			Dim found As List(Of Object)
			Using command As VistaDBCommand = Me._connection.CreateCommand("SELECT rowid FROM " & VistaDBConnection.QuoteName(Me._name) & " WHERE " & VistaDBConnection.QuoteName(column.Name) & " = @key ORDER BY rowid LIMIT 1")
				command.AddParameter("@key", key, column.Type)
				found = New List(Of Object)
				Using reader As VistaDBDataReader = command.ExecuteReader()
					While reader.Read()
						found.Add(reader.GetValue(0))
					End While
				End Using
			End Using
			If found.Count = 0 Then
				Me.MoveTo(Me._rowIds.Count)
				Return False
			End If
			Dim rowId As Long = Convert.ToInt64(found(0), CultureInfo.InvariantCulture)
			Dim index As Integer = Me._rowIds.IndexOf(rowId)
			If index < 0 Then
				' A row added since First: the walk is read again.
				Me.First()
				index = Me._rowIds.IndexOf(rowId)
			End If
			Me.MoveTo(index)
			Return True
		End Function

		Private Sub MoveTo(ByVal position As Integer)
			Me._position = Math.Min(position, Me._rowIds.Count)
			Me._row = Nothing
		End Sub

		Private Function IndexOf(ByVal columnName As String) As Integer
			For i As Integer = 0 To Me._columns.Count - 1
				If String.Equals(Me._columns(i).Name, columnName, StringComparison.OrdinalIgnoreCase) Then Return i
			Next
			Throw New VistaDBException("No such column: " & Me._name & "." & columnName)
		End Function

		''' <summary>Reads the current row from the file when it is first needed.</summary>
		Private Sub EnsureRow()
			Me.EnsureOpen()
			If Me.EndOfTable Then Throw New InvalidOperationException("The cursor is not on a row.")
			If Me._row IsNot Nothing Then Return
			Dim names As String = String.Join(", ", Me._columns.Select(Function(c) VistaDBConnection.QuoteName(c.Name)))
			Using command As VistaDBCommand = Me._connection.CreateCommand("SELECT " & names & " FROM " & VistaDBConnection.QuoteName(Me._name) & " WHERE rowid = @rowid")
				command.AddParameter("@rowid", Me._rowIds(Me._position))
				Using reader As VistaDBDataReader = command.ExecuteReader()
					If Not reader.Read() Then Throw New VistaDBException("The current row has been deleted.")
					Dim values(Me._columns.Count - 1) As Object
					For i As Integer = 0 To values.Length - 1
						values(i) = reader.GetValue(i)
					Next
					Me._row = values
				End Using
			End Using
		End Sub

		Private Sub EnsureOpen()
			If Me._closed Then Throw New ObjectDisposedException(Me._name)
		End Sub

		Public Sub Close() Implements IVistaDBTable.Close
			Me.Dispose()
		End Sub

		Public Sub Dispose() Implements IDisposable.Dispose
			If Me._closed Then Return
			Me._closed = True
			Me._connection.TableClosed(Me)
		End Sub

		Private NotInheritable Class Value
			Implements IVistaDBValue

			Private ReadOnly _value As Object
			Private ReadOnly _type As VistaDBType

			Public Sub New(ByVal value As Object, ByVal type As VistaDBType)
				Me._value = value
				Me._type = type
			End Sub

			Public ReadOnly Property Value As Object Implements IVistaDBValue.Value
				Get
					Return Me._value
				End Get
			End Property

			Public ReadOnly Property Type As VistaDBType Implements IVistaDBValue.Type
				Get
					Return Me._type
				End Get
			End Property

			Public ReadOnly Property IsNull As Boolean Implements IVistaDBValue.IsNull
				Get
					Return Me._value Is Nothing
				End Get
			End Property
		End Class

	End Class

End Namespace
