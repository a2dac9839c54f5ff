' Re-encodes an attachment list stored in one column, where parts separated by character 30 repeat
' as a type name, a value count and that many values. ReencodeColumn passes each returned row's
' text to FormatAttachmentList and queues an update with the new text and the entry count.
' FormatAttachmentList walks the parts with a three-state parser and calls AppendAttachmentEntry
' for each finished entry, which adds a running index after the type name.
Imports System.Text

Partial Friend NotInheritable Class DataMigrator

    Partial Private Class AttachmentFormatter

        ''' <summary>
        ''' Parser states follow the order of an entry's parts; after an entry's last value the
        ''' parser returns to Type.
        ''' </summary>
        Private Enum eAttachmentsParseState
            Type
            NumValues
            Values
        End Enum

        Private Shared Sub ReencodeColumn(ByVal schema As DatabaseSchema, ByVal tableName As String, ByVal columnName As String, ByVal countColumnName As String)
            Dim rows As List(Of Dictionary(Of String, Object))
            Dim attachmentCount As Integer
            Dim ids As List(Of Integer)
            Dim updates As List(Of Dictionary(Of String, Object))
            Dim row As Dictionary(Of String, Object)
            Dim update As Dictionary(Of String, Object)
            Dim oldValue As String
            Dim newValue As String

            rows = schema.bi(tableName, String.Format(StringTable.a(14005), columnName))
            ids = New List(Of Integer)(rows.Count)
            updates = New List(Of Dictionary(Of String, Object))(rows.Count)

            For Each row In rows

                oldValue = CStr(row(columnName))
                attachmentCount = 0
                newValue = FormatAttachmentList(oldValue, attachmentCount)
                ' Each update holds only the rewritten column and the entry count; ids and updates
                ' grow together, so index i in both lists refers to the same row.
                update = New Dictionary(Of String, Object) From {{columnName, newValue}, {countColumnName, attachmentCount}}

                ids.Add(CInt(row(StringTable.a(7693))))
                updates.Add(update)
            Next

            schema.aw(tableName, updates, ids)
        End Sub

        ''' <summary>
        ''' Example with | for character 30: "f|1|a|u|2|x|y" becomes "f|1|1|a|u|2|2|x|y" and
        ''' attachmentCount is 2. Null or empty input gives an empty string and a count of 0.
        ''' </summary>
        Private Shared Function FormatAttachmentList(ByVal value As String, ByRef attachmentCount As Integer) As String
            Dim separator As Char = Convert.ToChar(30)
            Dim result As New StringBuilder()

            attachmentCount = 0

            If String.IsNullOrEmpty(value) Then
                Return result.ToString
            End If

            ' cycle through attachments

            Dim parts As String() = value.Split(New Char() {separator})

            ' Reset parse state at beginning of each property type, e.g. Files, Folders, Emails, Urls

            Dim typeName As String = ""
            Dim numValues As Integer = 0
            Dim valueCount As Integer = 0
            Dim values As New List(Of String)
            Dim state As eAttachmentsParseState = eAttachmentsParseState.Type
            Dim isFirst As Boolean = True

            For Each part As String In parts

                If state = eAttachmentsParseState.Type Then
                    typeName = part
                    state = eAttachmentsParseState.NumValues

                ElseIf state = eAttachmentsParseState.NumValues Then

                    ' A count part that is not numeric makes CInt throw, which escapes
                    ' ReencodeColumn before schema.aw is reached.
                    numValues = CInt(part)

                    state = eAttachmentsParseState.Values

                    ' Reset the count of values
                    valueCount = 0

                    ' Clear the values List
                    values = New List(Of String)(numValues)

                    ' An entry with no values is complete as soon as its count is read
                    If numValues = 0 Then
                        ' A zero count finishes the entry here, because no Values part follows to
                        ' trigger the write.
                        attachmentCount += 1

                        If isFirst Then
                            isFirst = False
                        Else
                            result.Append(separator)
                        End If

                        AppendAttachmentEntry(result, typeName, attachmentCount, values)

                        state = eAttachmentsParseState.Type
                    End If

                ElseIf state = eAttachmentsParseState.Values Then

                    values.Add(part)

                    valueCount = valueCount + 1

                    ' Write the values to the output string as soon as all values are read

                    If numValues <= valueCount Then
                        ' Increment the value for the index of this type of value
                        attachmentCount += 1

                        ' Output the separator

                        If isFirst Then
                            isFirst = False
                        Else
                            result.Append(separator)
                        End If

                        ' attachmentCount runs across all entries regardless of type, so it is
                        ' both the index written into this entry and the final count handed back
                        ' to the caller.
                        AppendAttachmentEntry(result, typeName, attachmentCount, values)

                        state = eAttachmentsParseState.Type
                    End If
                End If

            Next

            ' Logger.p receives whether parsing ended on an entry boundary and the final state
            ' name; a trailing entry whose values ran out is never written to the result.
            Logger.p(state = eAttachmentsParseState.Type, StringTable.a(13987) & state.ToString)

            Return result.ToString
        End Function

        ''' <summary>
        ''' Writes type, index, value count and each value, separated by character 30, with no
        ''' leading or trailing separator. Numbers use the invariant culture, so the digits do not
        ''' depend on the machine's locale. An entry with no values ends at its count.
        ''' </summary>
        Private Shared Sub AppendAttachmentEntry(ByVal builder As StringBuilder, ByVal typeName As String, ByVal index As Integer, ByVal values As List(Of String))
            Dim separator As Char
            separator = Convert.ToChar(30)

            builder.Append(typeName)
            builder.Append(separator)

            builder.Append(index.ToString(Globalization.CultureInfo.InvariantCulture))
            builder.Append(separator)

            builder.Append(values.Count.ToString(Globalization.CultureInfo.InvariantCulture))

            For Each item As String In values
                builder.Append(separator)
                builder.Append(item)
            Next

        End Sub

    End Class

End Class
