' Shared routines that move data between record sets of a SchemaEditor, each taking the same trans
' object. Each routine builds lists of dictionaries keyed by StringTable.a values and hands them
' to trans in batches after its loop. Where rows are updated, the ids and new values go in two
' parallel lists that must stay in step by index. PushEarliestStartDates and PushTaskRemovals read
' rows under StringTable.a(4448), the same key PushTaskReminders passes its new rows under.
' PushListMembers, PushTaskRemovals and PushFolderRemovals each read the counter row under
' StringTable.a(4192), number their new rows from it and write the last number back.
Partial Friend NotInheritable Class DataMigrator

    ''' <summary>
    ''' For each row not flagged by 591, builds an optional update for the row. When 5561 is set, it
    ''' also builds a new linked record that carries a fresh Guid and keeps the row's own id under
    ''' 3361. New records go in newcriteria, and updates go in updatedGuids/updates by matching
    ''' index.
    ''' </summary>
    Public Shared Sub PushTaskReminders(ByVal trans As SchemaEditor)
        ' Captured once so every row that falls back to "now" gets the same timestamp.
        Dim dt As DateTime = DateTime.Now

        Dim results As List(Of Dictionary(Of String, Object)) = trans.[as](StringTable.a(632), Nothing, Nothing, Nothing)
        Dim newcriteria As New List(Of Dictionary(Of String, Object))
        Dim updatedGuids As New List(Of Guid)
        Dim updates As New List(Of Dictionary(Of String, Object))

        For Each resultrow In results

            If CBool(resultrow(StringTable.a(591))) Then
                Continue For
            End If

            Dim newvalues As New Dictionary(Of String, Object)

            Dim takeover As Boolean = False

            ' DateTime.MaxValue is treated as "no date": a stored MaxValue becomes Nothing, so the
            ' HasValue checks below pick their fallbacks instead.
            Dim v1 As DateTime? = CType(resultrow(StringTable.a(6873)), DateTime?)
            If v1.HasValue Then
                If v1 = DateTime.MaxValue Then
                    v1 = Nothing
                End If
            End If

            Dim v2 As DateTime? = CType(resultrow(StringTable.a(5240)), DateTime?)
            If v2.HasValue Then
                If v2 = DateTime.MaxValue Then
                    v2 = Nothing
                End If
            End If

            If CBool(resultrow(StringTable.a(2448))) Then
                Dim newvalue1 As Object = dt

                ' Order of preference: v1 only when 5561 is set, 6804 equals 7 and v1 exists;
                ' otherwise 2500 if it is not Nothing; otherwise 2160, which is used even when it
                ' is Nothing.
                If CBool(resultrow(StringTable.a(5561))) AndAlso
                        CInt(resultrow(StringTable.a(6804))) = 7 AndAlso
                        v1 IsNot Nothing Then
                    newvalue1 = v1
                ElseIf resultrow(StringTable.a(2500)) IsNot Nothing Then
                    newvalue1 = resultrow(StringTable.a(2500))
                Else
                    newvalue1 = resultrow(StringTable.a(2160))
                End If

                newvalues.Item(StringTable.a(2510)) = newvalue1
            End If

            If CBool(resultrow(StringTable.a(5561))) Then
                Dim newvalue As New Dictionary(Of String, Object)
                ' The same Guid becomes the new record's id and is stored under 2834 in the row's
                ' update, linking the row to its new record.
                Dim newGuid As Guid = Guid.NewGuid
                newvalue.Item(StringTable.a(995)) = newGuid
                newvalue.Item(StringTable.a(3361)) = resultrow(StringTable.a(995))
                newvalue.Item(StringTable.a(4508)) = resultrow(StringTable.a(6804))
                newvalue.Item(StringTable.a(4490)) = resultrow(StringTable.a(6889))
                newvalue.Item(StringTable.a(4483)) = resultrow(StringTable.a(5192))
                newvalue.Item(StringTable.a(4484)) = resultrow(StringTable.a(7447))
                newvalue.Item(StringTable.a(4533)) = resultrow(StringTable.a(7475))
                newvalue.Item(StringTable.a(4515)) = resultrow(StringTable.a(7460))
                newvalue.Item(StringTable.a(4569)) = resultrow(StringTable.a(7497))
                newvalue.Item(StringTable.a(4561)) = resultrow(StringTable.a(7548))
                newvalue.Item(StringTable.a(4187)) = resultrow(StringTable.a(6843))
                newvalue.Item(StringTable.a(4178)) = resultrow(StringTable.a(5281))
                newvalue.Item(StringTable.a(4161)) = resultrow(StringTable.a(6566))
                newvalue.Item(StringTable.a(4555)) = resultrow(StringTable.a(6825))
                newvalue.Item(StringTable.a(2515)) = v1
                newvalue.Item(StringTable.a(4551)) = v1
                newvalue.Item(StringTable.a(4587)) = resultrow(StringTable.a(6854))
                newvalue.Item(StringTable.a(4576)) = resultrow(StringTable.a(7533))

                ' Takes the later of 7533 and v2; for example, 7533 at day 10 and v2 at day 15
                ' gives day 15. If 7533 is Nothing, the lifted comparison v2 > startDate yields
                ' Nothing, which If treats as False, so startDate stays Nothing even when v2 has a
                ' value.
                Dim startDate As DateTime? = Nothing
                If resultrow(StringTable.a(7533)) IsNot Nothing Then
                    startDate = CDate(resultrow(StringTable.a(7533)))
                End If
                If v2.HasValue Then
                    If v2 > startDate Then
                        startDate = v2
                    End If
                End If
                newvalue.Item(StringTable.a(4117)) = startDate

                ' Falls back from v1 to the row's existing 1292 value, and only then to the shared
                ' timestamp dt.
                Dim dateValue As Object = dt
                If v1.HasValue Then
                    dateValue = v1
                ElseIf resultrow(StringTable.a(1292)) IsNot Nothing Then
                    dateValue = resultrow(StringTable.a(1292))
                End If
                newvalue.Item(StringTable.a(1292)) = dateValue

                newcriteria.Add(newvalue)
                newvalues.Item(StringTable.a(2834)) = newGuid
            End If

            ' Only rows with 2448 or 5561 set add anything to newvalues, so other rows produce no
            ' update.
            If Not newvalues.Count = 0 Then
                takeover = True
            End If

            If takeover Then
                updatedGuids.Add(CType(resultrow(StringTable.a(995)), Guid))
                updates.Add(newvalues)
            End If

        Next resultrow

        ' Called even when newcriteria is empty, whereas the update below is skipped when there
        ' are no updates.
        trans.av(StringTable.a(4448), newcriteria)

        If updatedGuids.Count > 0 Then
            trans.ay(StringTable.a(632), updates, updatedGuids)
        End If

    End Sub

    ''' <summary>
    ''' Builds one entry per row returned for 1884 with filter 13410, gives each a fresh id and
    ''' fixed 1556/1618 values, and copies 1861. It then passes the source ids to trans.ba before
    ''' passing the new entries to trans.av.
    ''' </summary>
    Public Shared Sub PushTaskEntries(ByVal trans As SchemaEditor)
        Dim results As List(Of Dictionary(Of String, Object)) = trans.[as](StringTable.a(1884), StringTable.a(13410), Nothing, Nothing)
        Dim guids As New List(Of Guid)
        Dim entries As New List(Of Dictionary(Of String, Object))

        For Each resultrow In results
            Dim entry As New Dictionary(Of String, Object)
            entry.Item(StringTable.a(995)) = Guid.NewGuid
            entry.Item(StringTable.a(1556)) = StringTable.a(4448)
            entry.Item(StringTable.a(1618)) = StringTable.a(3361)
            entry.Item(StringTable.a(1861)) = resultrow(StringTable.a(1861))
            ' Calling Equals on the constant string means a Nothing row value compares as False
            ' and falls to 6806, rather than raising a null-reference exception.
            If StringTable.a(16990).Equals(resultrow(StringTable.a(19392))) Then
                entry.Item(StringTable.a(1901)) = StringTable.a(16990)
            Else
                entry.Item(StringTable.a(1901)) = StringTable.a(6806)
            End If
            entries.Add(entry)
            guids.Add(CType(resultrow(StringTable.a(995)), Guid))
        Next resultrow

        trans.ba(StringTable.a(1884), guids)
        trans.av(StringTable.a(1613), entries)
    End Sub

    ''' <summary>
    ''' Builds one dictionary of values from the ...Obsolete properties reachable through
    ''' AppContext.Settings.z.cf and applies it to every id returned by trans.ap.
    ''' </summary>
    Public Shared Sub PushTaskSettings(ByVal trans As SchemaEditor)
        ' Migrate StartDate and DueDate settings
        Dim preferences = New Dictionary(Of String, Object)
        With preferences
            .Item(StringTable.a(4086)) = AppContext.Settings.z.cf.SetStartDateObsolete
            Dim dueDateObsolete As Boolean = AppContext.Settings.z.cf.SetDueDateObsolete
            ' The Boolean setting is stored as a number: True maps to 2 and False maps to 0.
            If dueDateObsolete Then
                .Item(StringTable.a(3612)) = 2
            Else
                .Item(StringTable.a(3612)) = 0
            End If
            .Item(StringTable.a(3641)) = AppContext.Settings.z.cf.ClearCompletionDateObsolete
            .Item(StringTable.a(3678)) = AppContext.Settings.z.cf.ClearPercentDoneObsolete
            .Item(StringTable.a(3704)) = AppContext.Settings.z.cf.ClearTimeSpentObsolete
            .Item(StringTable.a(3684)) = AppContext.Settings.z.cf.DoNotApplyForJustRemindMeRecurrenceObsolete
            .Item(StringTable.a(3763)) = AppContext.Settings.z.cf.DoNotApplyForSubtasksObsolete
            .Item(StringTable.a(3796)) = False
        End With
        Dim prefIDs As List(Of Guid) = trans.ap(StringTable.a(3400), Nothing)
        ' Enumerable.Repeat yields the same dictionary instance once per id, so every row gets
        ' identical values; an empty id list passes empty sequences.
        trans.ay(StringTable.a(3400), Enumerable.Repeat(preferences, prefIDs.Count), prefIDs)
    End Sub

    ''' <summary>
    ''' Ensures each row under 4448 has a 4117 date and a 4155 date that is not earlier than it.
    ''' Rows that need no change are left out of the update batch.
    ''' </summary>
    Public Shared Sub PushEarliestStartDates(ByVal trans As SchemaEditor)
        Dim dt As DateTime = DateTime.Now

        Dim results As List(Of Dictionary(Of String, Object)) = trans.[as](StringTable.a(4448), Nothing, Nothing, Nothing)
        Dim updatedGuids As New List(Of Guid)
        Dim updates As New List(Of Dictionary(Of String, Object))

        For Each resultrow In results
            Dim startDate As DateTime? = CType(resultrow(StringTable.a(4117)), DateTime?)
            Dim dueDate As DateTime? = CType(resultrow(StringTable.a(4155)), DateTime?)
            Dim changed As Boolean = False

            ' A missing start date takes the shared timestamp, so startDate.Value below always has
            ' a value.
            If Not startDate.HasValue Then
                startDate = dt
                changed = True
            End If

            ' For example, a start at day 10 with a due date at day 5 gives a due date of day 10,
            ' and a missing due date also copies the start date.
            If Not dueDate.HasValue OrElse dueDate.Value < startDate.Value Then
                dueDate = startDate
                changed = True
            End If

            If Not changed Then
                Continue For
            End If

            Dim newvalues As New Dictionary(Of String, Object)
            newvalues.Item(StringTable.a(4117)) = startDate
            newvalues.Item(StringTable.a(4155)) = dueDate
            updatedGuids.Add(CType(resultrow(StringTable.a(995)), Guid))
            updates.Add(newvalues)
        Next resultrow

        If updatedGuids.Count > 0 Then
            trans.ay(StringTable.a(4448), updates, updatedGuids)
        End If
    End Sub

    ''' <summary>
    ''' For each row returned for 632 with filter 13453, sets the three fields in clearedValues to
    ''' Nothing. It also creates one member row per cleared field key, which gives three per source
    ''' row, and numbers each member from the shared counter.
    ''' </summary>
    Public Shared Sub PushListMembers(ByVal trans As SchemaEditor)
        Dim results As List(Of Dictionary(Of String, Object)) = trans.[as](StringTable.a(632), StringTable.a(13453), Nothing, Nothing)
        Dim updatedGuids As New List(Of Guid)
        Dim updates As New List(Of Dictionary(Of String, Object))
        Dim members As New List(Of Dictionary(Of String, Object))

        ' One instance is added to updates for every row, so changing it after the loop would
        ' change every queued update.
        Dim clearedValues As New Dictionary(Of String, Object)
        clearedValues.Item(StringTable.a(2937)) = Nothing
        clearedValues.Item(StringTable.a(2861)) = Nothing
        clearedValues.Item(StringTable.a(2903)) = Nothing

        ' Enumerable.First throws InvalidOperationException if no counter row is returned.
        Dim counterRow As Dictionary(Of String, Object) = trans.[as](StringTable.a(4192), Nothing, Nothing, Nothing).First()
        Dim counter As Long = CLng(counterRow(StringTable.a(4327)))

        For Each resultrow In results
            Dim rowGuid As Guid = CType(resultrow(StringTable.a(995)), Guid)
            updatedGuids.Add(rowGuid)
            updates.Add(clearedValues)

            For Each key As String In clearedValues.Keys
                Dim member As New Dictionary(Of String, Object)
                member.Item(StringTable.a(995)) = GuidFactory.g()
                member.Item(StringTable.a(1206)) = StringTable.a(632)
                member.Item(StringTable.a(1241)) = rowGuid
                member.Item(StringTable.a(1197)) = key
                member.Item(StringTable.a(1089)) = Nothing
                ' Incremented before use, so numbering starts one above the stored value; for
                ' example, a stored 100 with two source rows gives 101 to 106, and 106 is written
                ' back.
                counter += 1
                member.Item(StringTable.a(1223)) = counter
                members.Add(member)
            Next
        Next resultrow

        ' The counter and members are written only when some row was found, so an empty result
        ' leaves the stored counter untouched.
        If updatedGuids.Count > 0 Then
            trans.ay(StringTable.a(632), updates, updatedGuids)
            trans.ay(StringTable.a(4192), New Dictionary(Of String, Object) From {{StringTable.a(4327), counter}}, CType(counterRow(StringTable.a(995)), Guid))
            trans.av(StringTable.a(1156), members)
        End If
    End Sub

    ''' <summary>
    ''' Gathers GetTaskId values from rows returned for 632 with filter 13546 into
    ''' filter.ExcludedIds. Rows under 4448 that filter.IsNotExcluded accepts are mapped through
    ''' GetItemId into removedGuids. Each removed id gets a numbered entry under 1851, with 1206 set
    ''' to 4448 and 1824 set to 1.
    ''' </summary>
    Public Shared Sub PushTaskRemovals(ByVal trans As SchemaEditor)
        Dim filter As New ExcludeByGuidFilter()
        Dim existingRows As List(Of Dictionary(Of String, Object)) = trans.[as](StringTable.a(632), StringTable.a(13546), Nothing, Nothing)
        filter.ExcludedIds = CollectionHelper.w(Of Guid)(existingRows.Select(AddressOf GetTaskId))

        Dim results As List(Of Dictionary(Of String, Object)) = trans.[as](StringTable.a(4448), Nothing, Nothing, Nothing)
        Dim removedGuids As List(Of Guid) = results.Where(AddressOf filter.IsNotExcluded).Select(AddressOf GetItemId).ToList()

        ' The counter row is read and rewritten only when there is something to record.
        If removedGuids.Count > 0 Then
            Dim entries As New List(Of Dictionary(Of String, Object))
            Dim counterRow As Dictionary(Of String, Object) = trans.[as](StringTable.a(4192), Nothing, Nothing, Nothing).First()
            Dim counter As Long = CLng(counterRow(StringTable.a(4327)))

            For Each removedGuid As Guid In removedGuids
                Dim entry As New Dictionary(Of String, Object)
                entry.Item(StringTable.a(995)) = GuidFactory.g()
                entry.Item(StringTable.a(1206)) = StringTable.a(4448)
                entry.Item(StringTable.a(1241)) = removedGuid
                entry.Item(StringTable.a(1089)) = Nothing
                entry.Item(StringTable.a(1824)) = 1
                counter += 1
                entry.Item(StringTable.a(1223)) = counter
                entries.Add(entry)
            Next

            ' Order of steps: passes the ids to trans.ba, writes the advanced counter back to its
            ' row, then passes the entries to trans.av.
            trans.ba(StringTable.a(4448), removedGuids)
            trans.ay(StringTable.a(4192), New Dictionary(Of String, Object) From {{StringTable.a(4327), counter}}, CType(counterRow(StringTable.a(995)), Guid))
            trans.av(StringTable.a(1851), entries)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors PushTaskRemovals with ExcludeByTaskGuidFilter, GetTaskKey/GetItemKey and the rows
    ''' under 4396. Its entries go under the same 1851 key with 1206 set to 4396. It reads the
    ''' counter row fresh instead of sharing a variable with the other routines.
    ''' </summary>
    Public Shared Sub PushFolderRemovals(ByVal trans As SchemaEditor)
        Dim filter As New ExcludeByTaskGuidFilter()
        Dim existingRows As List(Of Dictionary(Of String, Object)) = trans.[as](StringTable.a(632), StringTable.a(13546), Nothing, Nothing)
        filter.ExcludedIds = CollectionHelper.w(Of Guid)(existingRows.Select(AddressOf GetTaskKey))

        Dim results As List(Of Dictionary(Of String, Object)) = trans.[as](StringTable.a(4396), Nothing, Nothing, Nothing)
        Dim removedGuids As List(Of Guid) = results.Where(AddressOf filter.IsNotExcluded).Select(AddressOf GetItemKey).ToList()

        ' Nothing is read from or written to the counter row when no ids pass the filter.
        If removedGuids.Count > 0 Then
            Dim entries As New List(Of Dictionary(Of String, Object))
            Dim counterRow As Dictionary(Of String, Object) = trans.[as](StringTable.a(4192), Nothing, Nothing, Nothing).First()
            Dim counter As Long = CLng(counterRow(StringTable.a(4327)))

            For Each removedGuid As Guid In removedGuids
                Dim entry As New Dictionary(Of String, Object)
                entry.Item(StringTable.a(995)) = GuidFactory.g()
                entry.Item(StringTable.a(1206)) = StringTable.a(4396)
                entry.Item(StringTable.a(1241)) = removedGuid
                entry.Item(StringTable.a(1089)) = Nothing
                entry.Item(StringTable.a(1824)) = 1
                counter += 1
                entry.Item(StringTable.a(1223)) = counter
                entries.Add(entry)
            Next

            trans.ba(StringTable.a(4396), removedGuids)
            trans.ay(StringTable.a(4192), New Dictionary(Of String, Object) From {{StringTable.a(4327), counter}}, CType(counterRow(StringTable.a(995)), Guid))
            trans.av(StringTable.a(1851), entries)
        End If
    End Sub

End Class
