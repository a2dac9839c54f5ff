Partial Friend NotInheritable Class DataMigrator
    Private Class ReminderDuplicateFinder
        ''' <summary>
        ''' Key for matching task reminders by alarm date and completed flag.
        ''' </summary>
        Private Class ReminderKey
            Public Sub New(ByVal dateValue As Date?, ByVal completed As Boolean)
                Me.ReminderDate = dateValue
                Me.IsCompleted = completed
            End Sub

            Public ReadOnly ReminderDate As Date?
            Public ReadOnly IsCompleted As Boolean

            Public Overrides Function GetHashCode() As Integer
                ' Equal keys give equal hashes, as HashSet requires.
                Return Me.ReminderDate.GetHashCode() Xor Me.IsCompleted.GetHashCode()
            End Function

            Public Overrides Function Equals(obj As Object) As Boolean
                If obj Is Nothing Then Return False
                If obj Is Me Then Return True
                Dim other As ReminderKey = TryCast(obj, ReminderKey)
                If (other Is Nothing) Then Return False

                With other
                    ' If either date is Nothing, the VB comparison yields Nothing, which If treats
                    ' as False. So reminders without a date never match and are never removed as
                    ' duplicates.
                    If Me.IsCompleted = .IsCompleted AndAlso Me.ReminderDate = .ReminderDate Then
                        Return True
                    End If
                End With

                Return False
            End Function
        End Class

        ''' <summary>
        ''' Keeps the first row seen for each key and deletes later ones. Task reminders (type 2)
        ''' match on task, alarm date and completed flag. Rows of any other type match on task and
        ''' type alone. Which row survives depends on the order schema.bi returns the rows.
        ''' </summary>
        Public Shared Sub RemoveDuplicateTaskIds(ByVal schema As DatabaseSchema)

            Dim tableName As String = StringTable.a(4396)
            Dim idColumn As String = StringTable.a(7693)
            Dim taskReminderType As Integer
            Dim treeReminders As Dictionary(Of Integer, HashSet(Of Integer))
            Dim taskReminders As Dictionary(Of Integer, HashSet(Of ReminderKey))

            ' This is the same type value SyncTaskSchedules converts as a task reminder.
            taskReminderType = 2

            Dim duplicateIds As New List(Of Integer)
            treeReminders = New Dictionary(Of Integer, HashSet(Of Integer))
            taskReminders = New Dictionary(Of Integer, HashSet(Of ReminderKey))

            For Each row As Dictionary(Of String, Object) In schema.bi(tableName, Nothing)
                Dim id As Integer = CInt(row(idColumn))
                Dim taskId As Integer = CInt(row(StringTable.a(7022)))
                Dim reminderType As Integer = CInt(row(StringTable.a(673)))

                ' Get a set of already existing reminders
                If reminderType = taskReminderType Then
                    ' Task reminder

                    ' Get a set of task reminders matching this one

                    If Not taskReminders.ContainsKey(taskId) Then
                        taskReminders(taskId) = New HashSet(Of ReminderKey)
                    End If

                    Dim found As HashSet(Of ReminderKey) = taskReminders(taskId)

                    ' Check whether the alarm time and state equal those of another reminder of this task
                    Dim thisOne As New ReminderKey(CType(row(StringTable.a(4433)), Date?), CBool(row(StringTable.a(5267))))

                    ' only add this task reminder id to the orphans if is contained in the set
                    ' otherwise add it to the set
                    If found.Contains(thisOne) Then
                        duplicateIds.Add(id)
                    Else
                        found.Add(thisOne)
                    End If
                Else
                    ' Tree reminder

                    ' get a set of tree reminders matching this one
                    If Not treeReminders.ContainsKey(taskId) Then
                        ' Tree reminders are grouped by task id, so the same type under different
                        ' tasks is not a duplicate.
                        treeReminders(taskId) = New HashSet(Of Integer)
                    End If

                    ' only add this tree reminder id to the orphans if is contained in the set
                    ' otherwise add it to the set
                    Dim found As HashSet(Of Integer) = treeReminders(taskId)

                    If found.Contains(reminderType) Then
                        duplicateIds.Add(id)
                    Else
                        found.Add(reminderType)
                    End If
                End If
            Next

            ' Don't run a query if we don't have any results to delete
            If duplicateIds.Count > 0 Then
                schema.ax(tableName, duplicateIds)
            End If
        End Sub
    End Class
End Class
