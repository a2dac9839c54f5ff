' Sets StringTable.a(6325) to 0 on the StringTable.a(632) rows selected by a filter formatted with
' StringTable.a(5755), and writes them all in one schema.aw call.
Partial Friend NotInheritable Class DataMigrator
    Private Class TreeIdResetter

        Private Const TasksTable As String = "tasks"
        Private Const ColumnId As String = "id"
        Private Const ArchivedColumn As String = "archived"
        Private Const TreeIdColumn As String = "tree_id"

        Public Shared Sub ResetTreeIds(ByVal schema As DatabaseSchema)

            Dim rows As List(Of Dictionary(Of String, Object))
            Dim row As Dictionary(Of String, Object)

            Dim ids As List(Of Integer)

            rows = schema.bi(StringTable.a(632), String.Format(StringTable.a(14605), StringTable.a(5755)))
            ids = New List(Of Integer)(rows.Count)

            For Each row In rows
                ids.Add(CInt(row(StringTable.a(7693))))

                ' The id is read before Clear, so the row holds only the reset column, and rows
                ' serves as the update list aligned with ids.
                row.Clear()

                row(StringTable.a(6325)) = 0
            Next

            schema.aw(StringTable.a(632), rows, ids)

        End Sub

    End Class
End Class
