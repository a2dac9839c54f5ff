' Rewrites one text column of the rows returned for the StringTable.a(632) table.
' ConvertArchivedPaths records each row's id, turns the row into an update that holds only the
' rewritten value, and passes rows and ids together to schema.aw. NormalizePath does the per-value
' rewrite.
Partial Friend NotInheritable Class DataMigrator
    Private Class ArchivedPathConverter

        Private Const TasksTable As String = "tasks"
        Private Const ColumnId As String = "id"
        Private Const ArchivedTreePathColumn As String = "archived_tree_path"
        Private Const ArchivedColumn As String = "archived"

        Private Shared ReadOnly RecordSeparator As Char = CharCodes.b(30)
        Private Const PathSeparator As String = " » "
        Private Const EncodedSeparator As String = "&#30;"

        Public Shared Sub ConvertArchivedPaths(ByVal schema As DatabaseSchema)
            Dim ids As List(Of Integer)
            Dim rows As List(Of Dictionary(Of String, Object))
            Dim row As Dictionary(Of String, Object)
            Dim path As String

            rows = schema.bi(StringTable.a(632), String.Format(StringTable.a(14617), StringTable.a(5755)))
            ids = New List(Of Integer)(rows.Count)
            For Each row In rows
                ids.Add(CInt(row(StringTable.a(7693))))

                path = CStr(row(StringTable.a(2156)))
                ' The id and path are read before Clear, so the row becomes the update itself:
                ' only the rewritten column is sent, and rows stays index-aligned with ids.
                row.Clear()

                row(StringTable.a(2156)) = NormalizePath(path)
            Next

            schema.aw(StringTable.a(632), rows, ids)
        End Sub

        Private Shared Function NormalizePath(ByVal path As String) As String
            ' A value without the StringTable.a(14614) text comes back unchanged. Otherwise, parts
            ' split on character 30 are joined with StringTable.a(14600), so three parts give two
            ' joins; a single part instead has each StringTable.a(14614) replaced.
            If Not path.Contains(StringTable.a(14614)) Then Return path

            Dim parts As IList(Of String)

            parts = path.Split(Convert.ToChar(30))
            If 1 < parts.Count Then
                Return String.Join(StringTable.a(14600), parts.ToArray)
            End If

            Return parts(0).Replace(StringTable.a(14614), StringTable.a(14600))
        End Function

    End Class
End Class
