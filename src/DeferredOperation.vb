''' <summary>
''' The deletion of some records of a store, made when the operation runs: the records that refer
''' to them in the other tables of the database (and the links of tasks to deleted contacts) get
''' the replacement key instead (or none), then the records go to the trash (or are deleted for
''' good where the store keeps no trash) and the store stores them and reports the change.
''' </summary>
Friend NotInheritable Class DeferredOperation(Of T0 As EntityBase)
	Implements IChangeOperation

	Private ReadOnly _store As RecordStore(Of T0)
	Private ReadOnly _ids As IList(Of Guid)
	Private ReadOnly _replacement As Guid?
	Private _describe As Func(Of String)

	Public Sub New(ByVal store As RecordStore(Of T0), ByVal ids As IEnumerable(Of Guid), ByVal replacement As Guid?)
		ArgumentGuard.c(store, StringTable.a(7220))
		ArgumentGuard.c(ids, StringTable.a(38549))
		Me._store = store
		Me._ids = ids.ToList()
		Me._replacement = replacement
	End Sub

	''' <summary>What the change is, as the function given through a says; Nothing when none was given.</summary>
	Public ReadOnly Property Description As String Implements IChangeOperation.Description
		Get
			If Me._describe Is Nothing Then Return Nothing
			Return Me._describe()
		End Get
	End Property

	Public Sub a(ByVal describe As Func(Of String)) Implements IChangeOperation.a
		Me._describe = describe
	End Sub

	Public Sub Run() Implements IChangeOperation.Run
		Dim table As PositionedTableBase(Of T0) = Me._store.DbTable
		Dim items As IList(Of T0) = Me._store.GetByIds(Me._ids)
		Me.ReplaceReferences(table)
		If table.Name = ContactsTable.TableName Then Me.ReplaceContactLinks()
		Dim trash As Boolean = Me._store.NonPermanentDeletion AndAlso table.TrashedColumn IsNot Nothing
		For Each item As T0 In items
			If trash Then
				item.IsTrashed = True
			Else
				item.IsDeleted = True
			End If
		Next
		Me._store.ApplyToItems(items, TaskStateFlags.None)
	End Sub

	''' <summary>Gives the records of the database's tables that refer to the deleted records the replacement key.</summary>
	Private Sub ReplaceReferences(ByVal table As PositionedTableBase(Of T0))
		Dim factory As IQueryContext = TypedFactory(Of Expression2).Default
		Dim replacement As Object = If(Me._replacement.HasValue, CObj(Me._replacement.Value), Nothing)
		For Each other As IDatabaseObject In DirectCast(table.Database, DatabaseHandle).Tables
			Dim records As TableBase2(Of FilterRecord) = TryCast(other, TableBase2(Of FilterRecord))
			If records Is Nothing Then Continue For
			For Each column As IColumn In records.Columns
				If column.ForeignKeyInfo Is Nothing OrElse Not column.ForeignKeyInfo.IsForeignKey OrElse column.ForeignKeyInfo.ForeignTableName <> table.Name Then Continue For
				Dim changed As New List(Of FilterRecord)()
				For Each id As Guid In Me._ids
					Dim condition As Expression2 = ExpressionBuilder.CreateEqual(New ColumnValueExpression(factory, column), factory.CreateConstant(id), False)
					For Each record As FilterRecord In records.QueryRows(condition)
						record.SetPropertyValue(column)
						record.SetField(column, replacement)
						changed.Add(record)
					Next
				Next
				If 0 < changed.Count Then records.AddRange(changed)
			Next
		Next
	End Sub

	''' <summary>
	''' Points the links between tasks and the deleted contacts (a table of their own, with no
	''' foreign key) at the replacement, or drops them when there is none.
	''' </summary>
	Private Sub ReplaceContactLinks()
		Dim connection As VistaDB.Provider.VistaDBConnection = DataAccess.DbManager.Handle.Provider.Connection.Connection
		If connection Is Nothing OrElse Not connection.TableExists(StringTable.GetString(3382)) Then Return
		Dim table As String = VistaDB.Provider.VistaDBConnection.QuoteName(StringTable.GetString(3382))
		Dim contactColumn As String = VistaDB.Provider.VistaDBConnection.QuoteName(StringTable.GetString(3423))
		Dim change As String = If(Me._replacement.HasValue, "UPDATE " & table & " SET " & contactColumn & " = @replacement", "DELETE FROM " & table)
		For Each id As Guid In Me._ids
			Using command As VistaDB.Provider.VistaDBCommand = connection.CreateCommand(change & " WHERE " & contactColumn & " = @contact")
				command.AddParameter("@contact", id, VistaDB.VistaDBType.UniqueIdentifier)
				If Me._replacement.HasValue Then command.AddParameter("@replacement", Me._replacement.Value, VistaDB.VistaDBType.UniqueIdentifier)
				command.ExecuteNonQuery()
			End Using
		Next
	End Sub

End Class
