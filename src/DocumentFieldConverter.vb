' Converts stored RTF text into OpenXml bytes for two tables, then sets a StringTable.a(1197)
' value to the new column name in rows of a second table selected with the table and RTF column
' names. ConvertRtfColumn takes the ids that schema.bh returns and handles them five at a time,
' converts each row with one shared NoteDocument2, and writes each batch before reading the next.
' MarkConvertedColumn runs only after every batch is written.
Partial Friend NotInheritable Class DataMigrator
    Private Class DocumentFieldConverter

        Private Const ColumnId As String = "id"
        Private Const TreeTable As String = "tree"
        Private Const TasksTable As String = "tasks"
        Private Const MemoRtfColumn As String = "memo_rtf"
        Private Const MemoDocxColumn As String = "memo_docx"
        Private Const MemoNotEmptyColumn As String = "memo_not_empty"
        Private Const NotesDocxColumn As String = "notes_docx"
        Private Const NotesRtfColumn As String = "notes_rtf"
        Private Const NotesNotEmptyColumn As String = "notes_not_empty"

        Private Const BatchSize As Integer = 5

        Private Const LocalChangesTable As String = "local_changes"

        Private Const TableNameColumn As String = "table_name"
        Private Const ColumnNameColumn As String = "column_name"

        Public Shared Sub ConvertDocumentFields(ByVal schema As DatabaseSchema)
            ConvertRtfColumn(schema, StringTable.a(583), StringTable.a(5716), StringTable.a(2335), StringTable.a(6740))
            ConvertRtfColumn(schema, StringTable.a(632), StringTable.a(5709), StringTable.a(2089), StringTable.a(6727))
        End Sub

        Private Shared Sub ConvertRtfColumn(ByVal schema As DatabaseSchema, ByVal tableName As String, ByVal rtfColumn As String, ByVal docxColumn As String, ByVal notEmptyColumn As String)
            ' Convert Rtf To OpenXml

            ' Get all ids
            Dim List_Ids As List(Of Int32) = schema.bh(tableName, String.Format(StringTable.a(14021), notEmptyColumn))

            Dim position As Integer = 0

            Dim Block_Ids() As Int32 = New Int32(5 - 1) {}
            Dim Count As Integer = 5

            ' One converter instance is reused for every row of every batch; Using disposes it
            ' even if a conversion or a write throws.
            Using Converter As New NoteDocument2

                ' 5 ids at a time

                While position < List_Ids.Count
                    ' Make sure that the last query doesn't count up or down
                    ' past the end of the list.
                    If position + Count > List_Ids.Count Then
                        ' Example with 12 ids: blocks start at 0, 5 and 10. At 10, 10 + 5 exceeds
                        ' 12, so Count becomes 2 and a two-slot array is allocated, and schema.aw
                        ' never gets ids left over from the previous block.
                        Count = List_Ids.Count - position
                        Block_Ids = New Int32(Count - 1) {}
                    End If

                    List_Ids.CopyTo(position, Block_Ids, 0, Count)

                    ' Get the data from the Database

                    Dim List_Results As List(Of Dictionary(Of String, Object)) = schema.bj(tableName, Block_Ids)

                    For Each Result As Dictionary(Of String, Object) In List_Results

                        ' The RTF text must be read before the dictionary is cleared; after
                        ' clearing, each result carries only the new column.
                        Dim RtfText As String = CStr(Result(rtfColumn))

                        ' reset the slot for the data and get it ready for the new value
                        Result.Clear()

                        Dim openXmlBytes() As Byte
                        ' Empty or null RTF stores Nothing instead of running the converter.
                        If String.IsNullOrEmpty(RtfText) Then
                            openXmlBytes = Nothing
                        Else
                            ' Convert the Rtf To ooxml
                            Converter.RtfText = RtfText
                            Converter.a(False, True)

                            openXmlBytes = Converter.OpenXmlBytes
                        End If

                        Result.Add(docxColumn, openXmlBytes)

                    Next

                    schema.aw(tableName, List_Results, Block_Ids)
                    List_Results.Clear()

                    ' Prepare for the next records
                    position += Count
                End While
            End Using

            MarkConvertedColumn(schema, tableName, rtfColumn, docxColumn)
        End Sub

        Private Shared Sub MarkConvertedColumn(ByVal schema As DatabaseSchema, ByVal tableName As String, ByVal rtfColumn As String, ByVal docxColumn As String)
            Dim rows As List(Of Dictionary(Of String, Object))
            Dim ids As List(Of Int32)

            ' The filter is formatted from the table name, the RTF column name and two StringTable
            ' entries. Each matched row is cleared and reused as its own update, keeping rows and
            ' ids aligned by index.
            rows = schema.bi(StringTable.a(5369), String.Format(StringTable.a(14077), StringTable.a(1206), tableName, StringTable.a(1197), rtfColumn))
            ids = New List(Of Integer)(rows.Count)

            For Each row As Dictionary(Of String, Object) In rows
                ids.Add(CInt(row(StringTable.a(7693))))

                row.Clear()
                row(StringTable.a(1197)) = docxColumn
            Next

            schema.aw(StringTable.a(5369), rows, ids)
        End Sub

    End Class
End Class
