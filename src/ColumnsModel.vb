Imports ComponentOwl.BetterListView
Imports VistaDB.Provider

''' <summary>
''' The columns of the task list as the open database keeps them (its columns table), read when
''' first asked for after a database is opened. With no database open every column has its
''' default name and shows.
''' </summary>
Friend NotInheritable Class ColumnsModel

	Private _columns As List(Of TaskColumns)

	Friend Sub New()
		AddHandler DbManager.UiEvents.b, AddressOf Me.OnDatabaseChanged
		AddHandler DbManager.UiEvents.e, AddressOf Me.OnDatabaseChanged
	End Sub

	Private Sub OnDatabaseChanged(ByVal sender As Object, ByVal e As EventArgs)
		Me._columns = Nothing
	End Sub

	''' <summary>The columns in their order in the task list.</summary>
	Private Function Columns() As List(Of TaskColumns)
		If Me._columns Is Nothing Then Me._columns = Me.ReadColumns()
		Return Me._columns
	End Function

	''' <summary>
	''' The rows of the columns table, by position (columns missing from it at their default);
	''' a row's first flag hides the column in the task list, its second one (after the export
	''' flag) in the task editor; a new database has both off for every column.
	''' </summary>
	Private Function ReadColumns() As List(Of TaskColumns)
		Dim found As New Dictionary(Of TaskColumns.eColumns, TaskColumns)()
		Dim positions As New Dictionary(Of TaskColumns.eColumns, Integer)()
		Dim connection As VistaDBConnection = Nothing
		If DataAccess.DbManager.IsRepositoryOpen Then connection = DataAccess.DbManager.Handle.Provider.Connection.Connection
		If connection IsNot Nothing AndAlso connection.TableExists(StringTable.a(1342)) Then
			Using command As VistaDBCommand = connection.CreateCommand("SELECT * FROM " & VistaDBConnection.QuoteName(StringTable.a(1342)))
				Using reader As VistaDBDataReader = command.ExecuteReader()
					While reader.Read()
						Dim row As Dictionary(Of String, Object) = reader.GetRow()
						If Flag(row, 591, False) Then Continue While
						Dim type As TaskColumns.eColumns = CType(CInt(Value(row, 673)), TaskColumns.eColumns)
						Dim column As New TaskColumns(type, CType(Value(row, 995), Guid), CStr(Value(row, 730)), Not Flag(row, 1334, False), Not Flag(row, 1367, False), CInt(If(Value(row, 1359), 0)))
						found(type) = column
						positions(type) = CInt(If(Value(row, 1345), 0))
					End While
				End Using
			End Using
		End If
		For Each type As TaskColumns.eColumns In [Enum].GetValues(GetType(TaskColumns.eColumns))
			If Not found.ContainsKey(type) Then
				found(type) = New TaskColumns(type, Guid.Empty, Nothing, True, True, 0)
				positions(type) = Integer.MaxValue
			End If
		Next
		Return found.Values.OrderBy(Function(column As TaskColumns) positions(column.Type)).ThenBy(Function(column As TaskColumns) column.Type).ToList()
	End Function

	Private Shared Function Value(ByVal row As Dictionary(Of String, Object), ByVal nameIndex As Integer) As Object
		Dim result As Object = Nothing
		row.TryGetValue(StringTable.a(nameIndex), result)
		Return result
	End Function

	''' <summary>A flag of the row; fallback when it holds none.</summary>
	Private Shared Function Flag(ByVal values As Dictionary(Of String, Object), ByVal nameIndex As Integer, ByVal fallback As Boolean) As Boolean
		Dim result As Object = Value(values, nameIndex)
		If result Is Nothing Then Return fallback
		Return CBool(result)
	End Function

	''' <summary>The column.</summary>
	Public ReadOnly Property Item(ByVal column As TaskColumns.eColumns) As TaskColumns
		Get
			Return Me.Columns().First(Function(info As TaskColumns) info.Type = column)
		End Get
	End Property

	''' <summary>The same as Item.</summary>
	Public Function GetColumn(ByVal column As TaskColumns.eColumns) As TaskColumns
		Return Me.Item(column)
	End Function

	''' <summary>The same as Item.</summary>
	Public Function GetColumnInfo(ByVal column As TaskColumns.eColumns) As TaskColumns
		Return Me.Item(column)
	End Function

	''' <summary>The same as Item.</summary>
	Public Function d(ByVal column As TaskColumns.eColumns) As TaskColumns
		Return Me.Item(column)
	End Function

	''' <summary>The columns in their order in the task list.</summary>
	Public Function e() As IList(Of TaskColumns)
		Return Me.Columns().AsReadOnly()
	End Function

	''' <summary>Gives the list view a column header per task list column (only those that show, with visibleOnly), in order.</summary>
	Public Sub y(ByVal listView As BetterListView, ByVal visibleOnly As Boolean)
		ArgumentGuard.c(listView, StringTable.a(7220))
		For Each column As TaskColumns In Me.Columns()
			If visibleOnly AndAlso Not column.IsVisibleEffective Then Continue For
			Dim header As New BetterListViewColumnHeader(column.Type.ToString(), column.DisplayName, If(column.Width > 0, column.Width, 100))
			header.Tag = column.Type
			listView.Columns.Add(header)
		Next
	End Sub

End Class
