' Moves reminder rows of StringTable.a(4396) into task recurrence settings, deletes reminders that
' are converted or whose task is missing, and retypes type-3 reminders. SyncTaskSchedules looks up
' each reminder's task and sorts the row into deletions, reminder updates or task updates. Only
' after the loop does it apply them: reminder updates first, then deletions, then task updates,
' each skipped when its list is empty.
Imports Tellenia.Stdlw.Recurrences

Partial Friend NotInheritable Class DataMigrator
    Private Class TaskScheduleSync
        ''' <summary>
        ''' Default numbering applies, so Folder is 2; reminder rows of type 3 are rewritten with
        ''' this value below.
        ''' </summary>
        Public Enum ItemKind
            None
            Task
            Folder
            Note
        End Enum

        Public Enum RepeatFrequency
            None
            Minutely
            Hourly2
            Daily
            Weekly
            Monthly
            Yearly
        End Enum

        Public Enum ReminderMode
            Never
            Once
            Recurring
        End Enum

        Public Enum ReminderUnit
            Unspecified
            Minutes
            Hours
            Days
            Weeks
        End Enum

        Public Enum ReminderStatus
            Pending
            Sent
            Cancelled
        End Enum

        Public Shared Sub SyncTaskSchedules(ByVal schema As DatabaseSchema)
            Dim deleteIds As New List(Of Integer)
            Dim taskUpdates As New List(Of Dictionary(Of String, Object))
            Dim reminderUpdateIds As New List(Of Integer)
            Dim taskIds As New List(Of Integer)
            Dim reminderUpdates As New List(Of Dictionary(Of String, Object))

            Dim rows As List(Of Dictionary(Of String, Object))
            Dim id As Integer

            Dim row As Dictionary(Of String, Object)
            Dim creationDate As Date
            Dim taskRow As Dictionary(Of String, Object)
            Dim reminderDate As Date
            Dim hours As Integer
            Dim minutes As Integer
            Dim alarmDate As Date
            ' Read once, so every hourly conversion in this run records the same local time.
            Dim currentTime As DateTime = DateTime.Now

            Dim isDone As Boolean

            rows = schema.bi(StringTable.a(4396), Nothing)

            For Each row In rows
                id = CInt(row(StringTable.a(7693)))
                Dim taskId As Integer = CInt(row(StringTable.a(7022)))

                ' Each reminder fetches its task separately with a one-element id array; a Nothing
                ' first entry marks the reminder as orphaned.
                taskRow = schema.bj(StringTable.a(632), New Integer() {taskId})(0)

                If taskRow Is Nothing Then
                    Logger.o(StringTable.a(14039), Nothing)

                    ' Remove orphaned tasks_reminders records
                    deleteIds.Add(id)
                Else
                    ' Both conversions set this same StringTable.a(5561) column to True, so a task
                    ' where it is already True keeps its settings while its reminder row is still
                    ' deleted.
                    isDone = CBool(taskRow(StringTable.a(5561)))

                    If CInt(row(StringTable.a(673))) = 2 Then
                        creationDate = CDate(row(StringTable.a(1292)))
                        reminderDate = CDate(row(StringTable.a(5297)))

                        ' Only values 1 and 2 are handled; a type-2 reminder with any other value
                        ' here is neither deleted nor changed.
                        Select Case CInt(row(StringTable.a(5259)))
                            Case 2
                                deleteIds.Add(id)

                                If Not isDone Then
                                    hours = CInt(row(StringTable.a(5255)))
                                    minutes = CInt(row(StringTable.a(5305)))

                                    ' The value stored under StringTable.a(6889) is total minutes:
                                    ' 1 hour and 30 minutes give 90. The creation date is stored
                                    ' with its time removed.
                                    taskIds.Add(taskId)
                                    taskUpdates.Add(New Dictionary(Of String, Object) From {
                                        {StringTable.a(5561), True},
                                        {StringTable.a(6804), RecurrenceFrequency.Hourly},
                                        {StringTable.a(6843), RecurrenceAction.Notify},
                                        {StringTable.a(6873), creationDate.Date},
                                        {StringTable.a(6854), Nothing},
                                        {StringTable.a(6889), hours * 60 + minutes},
                                        {StringTable.a(7447), False},
                                        {StringTable.a(5192), RecurrenceMode.FromStartOnlyWhenRunning},
                                        {StringTable.a(5240), currentTime},
                                        {StringTable.a(7533), reminderDate}
                                    })
                                End If
                            Case 1
                                deleteIds.Add(id)

                                If Not isDone Then
                                    ' Only the alarm's time of day is kept, as ticks: an alarm at
                                    ' 08:30 gives 306,000,000,000, which is 8.5 hours of
                                    ' 100-nanosecond ticks.
                                    alarmDate = CDate(row(StringTable.a(4433)))

                                    ' A task with several convertible reminders is added once per
                                    ' reminder, each with its own update dictionary, in the order
                                    ' the reminders were read.
                                    taskIds.Add(taskId)
                                    taskUpdates.Add(New Dictionary(Of String, Object) From {
                                        {StringTable.a(5561), True},
                                        {StringTable.a(6804), RecurrenceFrequency.Daily},
                                        {StringTable.a(6843), RecurrenceAction.Notify},
                                        {StringTable.a(6825), alarmDate.TimeOfDay.Ticks},
                                        {StringTable.a(6873), creationDate.Date},
                                        {StringTable.a(6854), Nothing},
                                        {StringTable.a(6889), 1},
                                        {StringTable.a(7533), reminderDate}
                                    })
                                End If
                        End Select

                    ElseIf CInt(row(StringTable.a(673))) = 3 Then

                        ' Type-3 rows are the only rows updated in this table; because each row
                        ' reaches just one branch, these ids never also appear in deleteIds.
                        reminderUpdateIds.Add(id)
                        reminderUpdates.Add(New Dictionary(Of String, Object) From {
                                {StringTable.a(673), ItemKind.Folder},
                                {StringTable.a(5267), True}
                            })
                    End If
                End If
            Next

            If reminderUpdateIds.Count <> 0 Then
                schema.aw(StringTable.a(4396), reminderUpdates, reminderUpdateIds)
            End If

            If deleteIds.Count <> 0 Then
                schema.ax(StringTable.a(4396), deleteIds)
            End If

            If taskIds.Count <> 0 Then
                schema.aw(StringTable.a(632), taskUpdates, taskIds)
            End If
        End Sub

    End Class
End Class
