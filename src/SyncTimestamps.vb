' Stamps each row returned for seven tables with one shared UTC time. MarkAllSynced captures the
' time once and passes it to MarkTableSynced for each table, which turns every row into a
' one-column update and writes the whole table in one schema.aw call.
Partial Friend NotInheritable Class DataMigrator
    Private Class SyncTimestamps

        Private Const ColumnId As String = "id"

        Private Const ColumnCreationDate As String = "creation_date"

        Private Const TreeTable As String = "tree"
        Private Const TasksTable As String = "tasks"
        Private Const RemindersTable As String = "reminders"
        Private Const TypesTable As String = "types"
        Private Const ContextsTable As String = "contexts"
        Private Const ContactsTable As String = "contacts"
        Private Const PrioritiesTable As String = "priorities"
        Private Const StatusesTable As String = "statuses"

        Public Shared Sub MarkAllSynced(ByVal schema As DatabaseSchema)
            ' Captured once, so all seven tables get exactly the same value instead of times that
            ' drift during the run.
            Dim utcNow As DateTime = DateTime.UtcNow

            MarkTableSynced(schema, StringTable.a(583), utcNow)
            MarkTableSynced(schema, StringTable.a(632), utcNow)
            MarkTableSynced(schema, StringTable.a(1624), utcNow)
            MarkTableSynced(schema, StringTable.a(1495), utcNow)
            MarkTableSynced(schema, StringTable.a(1461), utcNow)
            MarkTableSynced(schema, StringTable.a(1588), utcNow)
            MarkTableSynced(schema, StringTable.a(1571), utcNow)
        End Sub

        Public Shared Sub MarkTableSynced(ByVal schema As DatabaseSchema, ByVal tableName As String, ByVal timestamp As Date)
            Dim rows As List(Of Dictionary(Of String, Object))
            Dim ids As List(Of Integer)

            rows = schema.bi(tableName, Nothing)
            ids = New List(Of Integer)(rows.Count)

            For Each row As Dictionary(Of String, Object) In rows
                ids.Add(CInt(row(StringTable.a(7693))))

                ' The id must be read before Clear; after it, the row dictionary is the update
                ' itself, so rows and ids stay aligned by index.
                row.Clear()
                row(StringTable.a(1292)) = timestamp '"creation_date"
            Next

            schema.aw(tableName, rows, ids)
        End Sub

    End Class
End Class
