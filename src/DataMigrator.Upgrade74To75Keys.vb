' Converts integer row ids to Guid keys during a schema upgrade. CreateGuidMaps gives every row of
' each table in TableNames a Guid and returns per-table maps from old id to Guid.
' RemapForeignKeys, SaveTaskGuidMap and RemapSemicolonIds take those maps as input, so the maps
' must be built first. The shared TableNames, ForeignKeyMap and KeySeparatorChar fields choose the
' tables, columns and separator. Updates are passed as a list of column/value dictionaries paired
' by position with a list of row ids, and the remaining helpers parse and format delimited id
' lists and kind codes.
Imports System.Text

Partial Friend NotInheritable Class DataMigrator

    Partial Private Class MigrationSteps

        Private Const PendingDeleteListColumn As String = "push_pending_local_changes_delete_list"

        ''' <summary>
        ''' Read by CreateGuidMaps, ClearTableChanges and AddGuidColumns2 but not assigned here. It
        ''' must be filled before any of them runs, because For Each over Nothing throws.
        ''' </summary>
        Private Shared TableNames As List(Of String)
        ''' <summary>
        ''' Outer key is a table name and inner key is a source column. The value pair holds the
        ''' column written in RemapForeignKeys (Key) and a ColumnSpec whose GetForeignTable picks
        ''' the referenced table from each row, so one column can point at different tables row by
        ''' row.
        ''' </summary>
        Private Shared ForeignKeyMap As Dictionary(Of String, Dictionary(Of String, KeyValuePair(Of String, ColumnSpec)))
        ''' <summary>
        ''' Delimits pairs for both ParsePairs and JoinPairs, so text joined with one value must be
        ''' parsed with the same value.
        ''' </summary>
        Private Shared KeySeparatorChar As Char

        ''' <summary>
        ''' Iterates all tables and adds guid column values
        ''' </summary>
        ''' <param name="uc">Database upgrade connection</param>
        ''' <returns>Returns an old id hash table</returns>
        Private Shared Function CreateGuidMaps(ByVal uc As DatabaseSchema) As Dictionary(Of String, Dictionary(Of Integer, Guid))

            Dim guid_maps As New Dictionary(Of String, Dictionary(Of Integer, Guid))

            '  For each real table
            For Each table_name As String In TableNames

                ' The entry is added before the row check, so tables with no rows still get an
                ' empty map. Indexing guid_maps by any listed table name therefore does not throw
                ' KeyNotFoundException.
                guid_maps.Add(table_name, New Dictionary(Of Integer, Guid))

                Dim all_ids As List(Of Integer) = uc.bh(table_name, Nothing)

                If all_ids.Count > 0 Then

                    ' params(i) carries the Guid for all_ids(i); the two lists must stay in the
                    ' same order because they are passed together below.
                    Dim params As New List(Of Dictionary(Of String, Object))(all_ids.Count)

                    For i As Integer = 0 To all_ids.Count - 1

                        Dim old_id As Integer = all_ids(i)
                        Dim new_id As Guid = GuidFactory.g()

                        guid_maps(table_name).Add(old_id, new_id)

                        '   Update guid only
                        Dim h As New Dictionary(Of String, Object)
                        ' Only the StringTable.a(995) column is set, so each row's other columns
                        ' are not part of this update.
                        h.Add(StringTable.a(995), new_id)

                        params.Add(h)
                    Next

                    uc.aw(table_name, params, all_ids)

                End If

            Next table_name

            Return guid_maps

        End Function

        Private Shared Sub ClearTableChanges(ByVal uc As SchemaEditor)

            For Each table_name As String In TableNames

                uc.am(table_name, StringTable.a(7693))

            Next table_name

        End Sub

        Private Shared Sub AddGuidColumns2(ByVal uc As SchemaEditor)

            For Each table_name As String In TableNames

                ' Uses the same StringTable.a(995) column that CreateGuidMaps fills, with the
                ' VistaDB UniqueIdentifier type. uc must be a TableBuilder at run time or the
                ' CType throws InvalidCastException.
                CType(uc, TableBuilder).an(table_name, StringTable.a(995), VistaDB.VistaDBType.UniqueIdentifier, False, Nothing, True, 0)

            Next table_name

        End Sub

        ''' <summary>
        ''' Converts foreign key values from old ids to guids
        ''' </summary>
        ''' <param name="uc">Version upgrade connection</param>
        ''' <param name="guid_maps">Old id hash table</param>
        Private Shared Sub RemapForeignKeys(ByVal uc As SchemaEditor, ByVal guid_maps As Dictionary(Of String, Dictionary(Of Integer, Guid)))

            ' Maps a table name to the Guids of its rows whose reference hits one of the four
            ' table/column pairs listed below and has no mapped target. These are handed to uc.ba
            ' only after every table has been updated.
            Dim missing_parents As New Dictionary(Of String, List(Of Guid))

            For Each table_kvp In ForeignKeyMap

                Dim table_name As String = table_kvp.Key

                Dim select_cols As New List(Of String)

                '   Add guid col to from list
                select_cols.Add(StringTable.a(995))

                ' Selects each source column named in the map. For entries that pass
                ' SelectIsRequired, it also adds the column from SelectTargetColumn, so
                ' GetForeignTable can read it from the row.
                select_cols.AddRange(table_kvp.Value.Select(AddressOf SelectKey))
                select_cols.AddRange(CollectionFilter.Matching(table_kvp.Value, AddressOf SelectIsRequired).Select(AddressOf SelectTargetColumn))

                Dim rows As List(Of Dictionary(Of String, Object)) = uc.[as](table_name, Nothing, Nothing, select_cols)

                Dim ids As New List(Of Guid)
                Dim params As New List(Of Dictionary(Of String, Object))

                For Each param In rows

                    ids.Add(CType(param(StringTable.a(995)), Guid))

                    '   Convert foreign keys
                    Dim h As New Dictionary(Of String, Object)
                    ' h is added before it is filled, so params and ids stay parallel even when no
                    ' key in the row could be converted and h stays empty.
                    params.Add(h)

                    For Each kvp In table_kvp.Value

                        Dim col As String = kvp.Key
                        Dim foreign_col As String = kvp.Value.Key

                        '   Get old id
                        Dim foreign_table As String = kvp.Value.Value.GetForeignTable.Invoke(param)

                        Dim old_id As Integer = CInt(param(col))

                        ' Zero means no reference. Nothing is written for that column and nothing
                        ' is logged.
                        If old_id = 0 Then Continue For

                        '   Look up guid
                        If guid_maps.ContainsKey(foreign_table) AndAlso guid_maps(foreign_table).ContainsKey(old_id) Then

                            ' The Guid is written to the target column from the map entry, not to
                            ' the integer column it was read from.
                            h.Add(foreign_col, guid_maps(foreign_table)(old_id))

                        Else

                            'Check if table can have bad contents
                            Dim t1 As Integer

                            ' t1 marks the tables and the one task column whose unresolved
                            ' references get the non-zero flag in the Logger.p call. All other
                            ' misses are logged with a zero flag.
                            Select Case table_name

                                Case StringTable.a(6440), StringTable.a(5983), StringTable.a(5369)

                                    t1 = 1

                                Case Else

                                    If (table_name = StringTable.a(632) AndAlso col = StringTable.a(5773)) Then
                                        t1 = 1

                                    Else

                                        t1 = 0

                                    End If

                            End Select

                            Logger.p(t1 <> 0, String.Format(StringTable.a(14232), table_name, col, old_id, foreign_table))

                            ' Only these four table/column pairs collect the row's Guid into
                            ' missing_parents. A miss in any other pair is logged only, and the
                            ' column is left out of h.
                            If (table_name = StringTable.a(5782) AndAlso col = StringTable.a(5832)) OrElse
                                    (table_name = StringTable.a(4396) AndAlso col = StringTable.a(7022)) OrElse
                                    (table_name = StringTable.a(583) AndAlso col = StringTable.a(5832)) OrElse
                                    (table_name = StringTable.a(632) AndAlso col = StringTable.a(6325)) Then

                                If Not missing_parents.ContainsKey(table_name) Then missing_parents.Add(table_name, New List(Of Guid))

                                ' The same row can be added more than once if several of its
                                ' columns miss.
                                missing_parents(table_name).Add(CType(param(StringTable.a(995)), Guid))

                            End If

                        End If

                    Next

                Next

                '   Update table
                uc.ay(table_name, params, ids)

            Next

            '   Add all records that need to be inserted
            For Each kvp In missing_parents

                uc.ba(kvp.Key, kvp.Value)

            Next

        End Sub

        ''' <summary>
        ''' Set checked status values
        ''' </summary>
        ''' <param name="uc">Version upgrade connection</param>
        Private Shared Sub SaveCheckedStatuses(ByVal uc As SchemaEditor)

            Dim ids As New List(Of Guid)
            Dim params As New List(Of Dictionary(Of String, Object))

            ' Reads the row Guid plus the two integer columns that may hold -1.
            For Each param In uc.[as](StringTable.a(3400), Nothing, Nothing, New String() {StringTable.a(995), StringTable.a(6531), StringTable.a(6579)})

                Dim h As New Dictionary(Of String, Object)

                params.Add(h)

                ids.Add(CType(param(StringTable.a(995)), Guid))

                Dim first_value As Integer = CInt(param(StringTable.a(6579)))
                Dim second_value As Integer = CInt(param(StringTable.a(6531)))

                ' A -1 becomes 0 with its flag set to True. Any other value leaves the integer
                ' column out of the update and sets the flag to False. For example, 5 and -1 give
                ' flags False and True, and only the second column is rewritten to 0.
                If first_value = -1 Then
                    h.Add(StringTable.a(6579), 0)
                    h.Add(StringTable.a(3947), True)
                Else
                    h.Add(StringTable.a(3947), False)
                End If

                If second_value = -1 Then
                    h.Add(StringTable.a(6531), 0)
                    h.Add(StringTable.a(3887), True)
                Else
                    h.Add(StringTable.a(3887), False)
                End If

            Next

            uc.ay(StringTable.a(3400), params, ids)

        End Sub

        Private Shared Sub SaveTaskGuidMap(ByVal uc As SchemaEditor, ByVal guid_maps As Dictionary(Of String, Dictionary(Of Integer, Guid)))

            ' Keys and Values of the same Dictionary enumerate in matching order, so the row built
            ' from old id k lines up with the Guid k was mapped to.
            uc.ay(StringTable.a(632),
                  guid_maps(StringTable.a(632)).Keys.Select(AddressOf CreateRow).ToList(),
                  guid_maps(StringTable.a(632)).Values.ToList())

        End Sub

        Private Shared Sub RemapSemicolonIds(ByVal uc As SchemaEditor, ByVal guid_maps As Dictionary(Of String, Dictionary(Of Integer, Guid)))

            Dim ids As New List(Of Guid)
            Dim params As New List(Of Dictionary(Of String, Object))

            For Each param In uc.[as](StringTable.a(3400), Nothing, Nothing, New String() {StringTable.a(995), StringTable.a(3987)})

                Dim h As New Dictionary(Of String, Object)

                params.Add(h)

                ids.Add(CType(param(StringTable.a(995)), Guid))

                Dim sb As New StringBuilder()
                Dim first As Boolean = True

                ' An empty list is stored as "", and the row still goes into params and ids
                ' because both were appended above.
                If CStr(param(StringTable.a(3987))).Length = 0 Then
                    h(StringTable.a(3987)) = ""
                    Continue For
                End If

                For Each item As String In CStr(param(StringTable.a(3987))).Split(";"c)

                    If first Then
                        first = False
                    Else
                        sb.Append(";"c)
                    End If

                    ' Each item must be an integer or CInt throws. The sign is kept as a
                    ' StringTable.a(14296) prefix, and the absolute value is looked up. For
                    ' example, "3;-5" becomes "<guid of 3>;" followed by the prefix and "<guid of
                    ' 5>".
                    Dim id As Integer = CInt(item)
                    Dim negative As Boolean = id < 0
                    id = Math.Abs(id)

                    If negative Then
                        sb.Append(StringTable.a(14296))
                    End If

                    ' The lookup uses StringTable.a(1342)'s map, not the table being updated, and
                    ' throws KeyNotFoundException if an id has no Guid.
                    sb.Append(guid_maps(StringTable.a(1342))(id))

                Next

                h(StringTable.a(3987)) = sb.ToString()

            Next

            uc.ay(StringTable.a(3400), params, ids)

        End Sub

        Private Shared Function ParsePairs(ByVal text As String) As Dictionary(Of String, String)

            Dim result As New Dictionary(Of String, String)

            If String.IsNullOrEmpty(text) Then Return result

            ' Each entry splits at its first colon, so "x:1:2" yields key "x" and value "1:2".
            ' Entries with no colon are logged and skipped.
            For Each pair As String In text.Split(KeySeparatorChar)

                Dim pos As Integer = pair.IndexOf(":"c)

                If pos = -1 Then
                    Logger.o(StringTable.a(14302) & pair, Nothing)
                    Continue For
                End If

                Dim key As String = pair.Substring(0, pos)
                Dim value As String = pair.Substring(pos + 1)

                ' For a repeated key the later value wins, and the repeat is logged.
                If result.ContainsKey(key) Then
                    Logger.o(StringTable.a(14321) & key, Nothing)
                    result.Remove(key)
                End If

                result.Add(key, value)

            Next

            Return result

        End Function

        Private Shared Function JoinPairs(ByVal pairs As Dictionary(Of String, String)) As String

            If pairs.Count = 0 Then Return ""

            Dim sb As New StringBuilder()
            Dim first As Boolean = True

            For Each kvp As KeyValuePair(Of String, String) In pairs

                Dim key As String = kvp.Key
                Dim value As String = kvp.Value

                ' Pairs with empty or Nothing values are dropped, so ParsePairs on the output will
                ' not return them.
                If String.IsNullOrEmpty(value) Then Continue For

                If first Then
                    first = False
                Else
                    sb.Append(KeySeparatorChar)
                End If

                sb.Append(key)
                sb.Append(":"c)
                sb.Append(value)

            Next

            Return sb.ToString()

        End Function

        Private Shared Function MapKindToLabel(ByVal kind As String) As String

            Select Case kind
                Case StringTable.a(13849)
                    Return StringTable.a(1571)
                Case StringTable.a(13192)
                    Return StringTable.a(1588)
                Case StringTable.a(673)
                    Return StringTable.a(1624)
                Case StringTable.a(13840)
                    Return StringTable.a(1461)
                Case StringTable.a(13839)
                    Return StringTable.a(1495)
            End Select

            ' An unrecognised kind returns Nothing, so callers must handle it.
            Return Nothing

        End Function

        Private Shared Function ParseIntList(ByVal text As String, Optional ByVal separator As Char = ";"c) As List(Of Integer)

            ' Nothing and "" both return an empty list. "" is caught by the check below, since
            ' Split would otherwise yield one empty part that CInt cannot convert.
            If text Is Nothing Then Return New List(Of Integer)

            Dim parts As String() = text.Split(separator)

            Dim result As New List(Of Integer)(parts.Length)

            If Not String.IsNullOrEmpty(text) Then

                For Each part As String In parts
                    result.Add(CInt(part))
                Next

            End If

            Return result

        End Function

        Private Shared Function JoinGuids(ByVal values As IEnumerable(Of Guid?), Optional ByVal separator As Char = ";"c) As String

            ' A null Guid? boxes to Nothing, so it is written as Guid.Empty's text and keeps its
            ' position in the list.
            Return JoinValues(values.Cast(Of Object)(), separator, Guid.Empty.ToString())

        End Function

        ''' <summary>
        ''' Values are joined in order, and Nothing becomes null_text. For example, {1, Nothing, 3}
        ''' with the defaults gives "1;;3". A Nothing sequence gives "".
        ''' </summary>
        Private Shared Function JoinValues(ByVal values As IEnumerable(Of Object), Optional ByVal separator As Char = ";"c, Optional ByVal null_text As String = "") As String

            If values Is Nothing Then Return ""

            Dim sb As New StringBuilder()
            Dim first As Boolean = True

            For Each value As Object In values

                If first Then
                    first = False
                Else
                    sb.Append(separator)
                End If

                If value Is Nothing Then
                    sb.Append(null_text)
                Else
                    sb.Append(value.ToString())
                End If

            Next

            Return sb.ToString()

        End Function

        Private Shared Function ParseIntListWithKind(ByVal text As String, ByRef kind As RecurrenceKind) As List(Of Integer)

            ' Empty text counts as Multiple but returns Nothing, not an empty list, so callers
            ' cannot rely on the list being non-null when kind is Multiple.
            If String.IsNullOrEmpty(text) Then
                kind = RecurrenceKind.Multiple
                Return Nothing
            End If

            Select Case text
                Case StringTable.a(13831)
                    kind = RecurrenceKind.None
                    Return Nothing
                Case StringTable.a(2448)
                    kind = RecurrenceKind.[Single]
                    Return Nothing
                Case Else
                    kind = RecurrenceKind.Multiple
                    Return ParseIntList(text, ";"c)
            End Select

        End Function

        ''' <summary>
        ''' Results follow the order of ids. An unmapped zero becomes a null entry unless
        ''' zero_is_error is set. Any other unmapped id is logged and left out, so the result can be
        ''' shorter than ids.
        ''' </summary>
        Private Shared Function MapIdsToGuids(ByVal table_name As String, ByVal ids As List(Of Integer), ByVal guid_maps As Dictionary(Of String, Dictionary(Of Integer, Guid)), ByVal zero_is_error As Boolean) As List(Of Guid?)

            Dim result As New List(Of Guid?)

            For Each id As Integer In ids

                If guid_maps.ContainsKey(table_name) AndAlso guid_maps(table_name).ContainsKey(id) Then
                    result.Add(guid_maps(table_name)(id))
                ElseIf id = 0 AndAlso Not zero_is_error Then
                    result.Add(Nothing)
                Else
                    Logger.o(StringTable.a(13886), Nothing)
                End If

            Next

            Return result

        End Function

        Private Shared Function TryParseKindAndId(ByVal text As String, ByRef kind As ContextKind, ByRef id As Integer) As Boolean

            If String.IsNullOrEmpty(text) Then
                kind = ContextKind.[Default]
                id = 0
                Return False
            End If

            ' The text must contain at least one ";" with an integer after it, or parts(1) or
            ' Integer.Parse throws. Extra parts are ignored.
            Dim parts As String() = text.Split(";"c)

            kind = ParseContextKind(parts(0))
            id = Integer.Parse(parts(1))

            Return True

        End Function

        Private Shared Function ParseContextKind(ByVal text As String) As ContextKind

            Select Case text
                Case StringTable.a(13871)
                    Return ContextKind.[Default]
                Case StringTable.a(13857)
                    Return ContextKind.Strict
                Case StringTable.a(13907)
                    Return ContextKind.Lenient
                Case Else
                    ' Unknown codes are logged and read as Default, matching the fallback in
                    ' ContextKindToString.
                    Logger.o(StringTable.a(13900), Nothing)
                    Return ContextKind.[Default]
            End Select

        End Function

        Public Shared Function FormatKindAndGuid(ByVal kind As ContextKind, ByVal id As Guid?) As String

            ' A null id gives an empty string after the separator, because Nullable.ToString
            ' returns "" when no value is present.
            Return ContextKindToString(kind) & StringTable.a(13928) & id.ToString()

        End Function

        Private Shared Function ContextKindToString(ByVal kind As ContextKind) As String

            ' Uses the same three codes as ParseContextKind, so formatting and parsing round-trip
            ' for these kinds.
            Select Case kind
                Case ContextKind.[Default]
                    Return StringTable.a(13871)
                Case ContextKind.Strict
                    Return StringTable.a(13857)
                Case ContextKind.Lenient
                    Return StringTable.a(13907)
                Case Else
                    Logger.o(StringTable.a(13900), Nothing)
                    Return StringTable.a(13871)
            End Select

        End Function

    End Class

End Class
