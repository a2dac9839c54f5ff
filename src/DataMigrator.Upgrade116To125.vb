' Holds one-off data conversion steps that work through a SchemaEditor. Each Shared Sub enumerates
' rows from byci.[as] and builds one replacement dictionary per row. It adds the row's guid to a
' parallel list at the same time and passes both lists to byci.ay in a single call. The Friend
' classes keep their state in public fields that callers must assign first, and expose MapRow or
' filter functions that turn one row dictionary into that row's values or a keep decision.
' FlowState and CountState count across calls, so mapping order decides numbers, and
' DeletedIdTracker's second function only sees what its first recorded.
Imports System.Globalization
Imports Tellenia.Stdlw.Documents

Partial Friend NotInheritable Class DataMigrator

    Partial Private Class ColumnValueConverter

        ''' <summary>
        ''' Builds a text value for column a(6757) from the a(19392) bytes, choosing how to read
        ''' them by the a(1947) type string, then makes a second pass over another collection that
        ''' keeps only the first byte.
        ''' </summary>
        Public Shared Sub ConvertColumnsToText(byci As SchemaEditor)
            ' Kept in step with newTaskRows: each guid is added in the same iteration as its
            ' dictionary, so position i in one list belongs with position i in the other.
            Dim originalTasksGuids As New List(Of Guid)()
            Dim newTaskRows As New List(Of Dictionary(Of String, Object))
            For Each taskRow In byci.[as](StringTable.a(1884), Nothing, Nothing, Nothing)
                originalTasksGuids.Add(CType(taskRow(StringTable.a(995)), Guid))

                ' add new row
                Dim newTaskRow = New Dictionary(Of String, Object)()
                ' The dictionary is added before it is filled, so every row in this loop yields an
                ' entry even when no value can be computed.
                newTaskRows.Add(newTaskRow)

                Dim effortTypeString As String = CStr(taskRow(StringTable.a(1947)))
                Dim effortBytes As Byte() = CType(taskRow(StringTable.a(19392)), Byte())
                Dim effortString As String = Nothing
                Dim fallbackText As String
                Select Case effortTypeString
                    Case StringTable.a(2532), StringTable.a(2070)
                        If effortBytes Is Nothing Then Exit Select
                        ' Reads eight bytes as a tick count and divides by 10,000,000 ticks per
                        ' second; integer division truncates, so 36,000,000,000 ticks becomes 3600
                        ' and 15,000,000 becomes 1.
                        Dim longValue As Long = BitConverter.ToInt64(effortBytes, 0) \ 10000000L
                        effortString = longValue.ToString(CultureInfo.InvariantCulture)
                    Case StringTable.a(2061), StringTable.a(673)
                        If effortBytes Is Nothing Then Exit Select
                        ' Only the first four bytes are read as an Integer; anything after them is
                        ' ignored.
                        Dim intValue As Integer = BitConverter.ToInt32(effortBytes, 0)
                        effortString = intValue.ToString(CultureInfo.InvariantCulture)
                    Case StringTable.a(5561), StringTable.a(2448), StringTable.a(1367), StringTable.a(1334)
                        If effortBytes Is Nothing Then Exit Select
                        ' Only the first byte is kept, so the text ranges from 0 to 255.
                        effortString = effortBytes(0).ToString(CultureInfo.InvariantCulture)
                    Case StringTable.a(673)
                        Dim intValue As Integer = BitConverter.ToInt32(effortBytes, 0)
                        effortString = intValue.ToString(CultureInfo.InvariantCulture)
                    Case Else
                        fallbackText = StringTable.a(16161)
                End Select
                ' and now put that data in the new col.
                newTaskRow(StringTable.a(6757)) = effortString
            Next
            ' Save 'em
            byci.ay(StringTable.a(1884), newTaskRows, originalTasksGuids)

            ' Both lists are emptied and reused, so the second batch holds only rows from the
            ' second loop.
            newTaskRows.Clear()
            originalTasksGuids.Clear()

            For Each reminderRow In byci.[as](StringTable.a(2028), Nothing, Nothing, Nothing)
                Dim reminderEffortBytes As Byte() = CType(reminderRow(StringTable.a(19392)), Byte())
                ' Unlike the first loop, rows with Nothing in the bytes column are left out
                ' entirely, and guid and dictionary are only added together, keeping the lists
                ' aligned.
                If reminderEffortBytes IsNot Nothing Then
                    originalTasksGuids.Add(CType(reminderRow(StringTable.a(995)), Guid))
                    Dim newReminder = New Dictionary(Of String, Object)
                    newTaskRows.Add(newReminder)
                    newReminder(StringTable.a(6757)) = reminderEffortBytes(0).ToString(CultureInfo.InvariantCulture)
                End If
            Next
            ' Save 'em
            byci.ay(StringTable.a(2028), newTaskRows, originalTasksGuids)
        End Sub
    End Class


    Private Class TimeSpentConverter
        ' private constants -- these are used to address the values in each batch
        Private Const TasksTableName As String = "tasks"
        Private Const TimeSpentColumn As String = "time_spent"
        Private Const TimeEstimateColumn As String = "time_estimate"
        Private Const GuidColumn As String = "guid"

        ''' <summary>
        ''' Rewrites two Long columns from ticks to whole seconds and skips rows where both are
        ''' zero, since dividing would leave them unchanged.
        ''' </summary>
        Public Shared Sub ConvertTimeTicksToSeconds(byci As SchemaEditor)
            ' Have to change the tick values to seconds
            Dim originalTasksGuids As New List(Of Guid)()
            Dim newTaskRows As New List(Of Dictionary(Of String, Object))
            For Each taskRow In byci.[as](StringTable.a(632), Nothing, Nothing, Nothing)
                Dim ts = CLng(taskRow(StringTable.a(2070)))
                Dim te = CLng(taskRow(StringTable.a(2532)))
                If ts = 0 AndAlso te = 0 Then Continue For
                originalTasksGuids.Add(CType(taskRow(StringTable.a(995)), Guid))
                Dim newTaskRow = New Dictionary(Of String, Object)()
                newTaskRows.Add(newTaskRow)
                ' Integer division by TimeSpan.TicksPerSecond drops fractions, so 25,000,000 ticks
                ' becomes 2. A row with just one non-zero value still gets both columns, the zero
                ' one staying 0.
                newTaskRow(StringTable.a(2070)) = ts \ TimeSpan.TicksPerSecond
                newTaskRow(StringTable.a(2532)) = te \ TimeSpan.TicksPerSecond
            Next

            ' save data
            byci.ay(StringTable.a(632), newTaskRows, originalTasksGuids)
        End Sub
    End Class


    Private Class CreationDateFilter

        ' private constants -- these are used to address the values in each batch
        Private Const FilterDateTimeValueColumn As String = "filter_data_datetime_value"
        Private Const GuidColumn As String = "guid"
        Private Const ColumnName As String = "column"
        Private Const TaskCreationDateColumn As String = "task_creation_date"
        Private Const CreationDateColumn As String = "creation_date"

        ''' <summary>
        ''' Sets column a(1959) to the same constant string on every row that byci.[as] yields for
        ''' the formatted argument, pairing each entry with that row's guid.
        ''' </summary>
        Public Shared Sub SetCreationDateFilter(byci As SchemaEditor)
            Dim originalTasksetGuids As New List(Of Guid)()
            Dim newCustomReportFilterDataDateTimeValues As New List(Of Dictionary(Of String, Object))
            For Each customReportFilterDataDateTimeValueRow In byci.[as](StringTable.a(1976), String.Format(StringTable.a(15199), StringTable.a(1959), StringTable.a(6044)), Nothing, New String() {StringTable.a(995)})
                originalTasksetGuids.Add(CType(customReportFilterDataDateTimeValueRow(StringTable.a(995)), Guid))
                Dim newCustomReportFilterDataDateTimeValueRow = New Dictionary(Of String, Object)()
                newCustomReportFilterDataDateTimeValues.Add(newCustomReportFilterDataDateTimeValueRow)
                newCustomReportFilterDataDateTimeValueRow.Add(StringTable.a(1959), StringTable.a(1292))
            Next
            byci.ay(StringTable.a(1976), newCustomReportFilterDataDateTimeValues, originalTasksetGuids)
        End Sub

    End Class


    Private Class EmailNotificationConverter

        ' private constants -- these are used to address the values in each batch
        Private Const TasksTableName As String = "tasks"
        Private Const RemindersTableName As String = "reminders"
        Private Const GuidColumn As String = "guid"
        Private Const TasksGuidColumn As String = "tasks_guid"
        Private Const EmailNotificationColumn As String = "email_notification"
        Private Const EmailNotificationToAssigneeColumn As String = "email_notification_to_assignee"
        Private Const ReminderEmailNotificationColumn As String = "reminder_email_notification"
        Private Const ReminderEmailNotificationToAssigneeColumn As String = "reminder_email_notification_to_assignee"

        ''' <summary>
        ''' Copies two Boolean values onto each row from a second row found through the guid held in
        ''' the a(4442) column.
        ''' </summary>
        Public Shared Sub SetEmailNotificationFlags(byci As SchemaEditor)
            ' add email notifications cols to batches
            Dim originalTasksGuids As New List(Of Guid)()
            Dim newReminderRows As New List(Of Dictionary(Of String, Object))
            For Each reminderRow In byci.[as](StringTable.a(4396), Nothing, Nothing, Nothing)
                Dim taskGuid As Guid = CType(reminderRow(StringTable.a(4442)), Guid)

                ' One lookup per row, keyed by the guid read above; FirstOrDefault gives Nothing
                ' when nothing matches, and such rows are left out so both lists stay aligned.
                Dim taskRow = byci.[as](StringTable.a(632), String.Format(StringTable.a(15199), StringTable.a(995), taskGuid), Nothing, Nothing).FirstOrDefault()
                If taskRow IsNot Nothing Then
                    Dim taskEmailNotification As Boolean = CBool(taskRow(StringTable.a(2270)))
                    Dim taskEmailNotificationAssign As Boolean = CBool(taskRow(StringTable.a(2298)))
                    originalTasksGuids.Add(CType(reminderRow(StringTable.a(995)), Guid))
                    Dim newReminderRow = New Dictionary(Of String, Object)()
                    newReminderRows.Add(newReminderRow)
                    newReminderRow.Add(StringTable.a(4178), taskEmailNotification)
                    newReminderRow.Add(StringTable.a(4161), taskEmailNotificationAssign)
                End If
            Next
            byci.ay(StringTable.a(4396), newReminderRows, originalTasksGuids)
        End Sub

    End Class


    Private Class AttachmentDateConverter
        ' private constants -- these are used to address the values in each batch
        Private Const AttachmentTableName As String = "attachment"
        Private Const GuidColumn As String = "guid"
        Private Const CreationDateColumn As String = "creation_date"

        ''' <summary>
        ''' DateTime.ToLocalTime treats a value whose Kind is Unspecified as UTC and returns one
        ''' already marked Local unchanged, so the result depends on how each stored date comes
        ''' back.
        ''' </summary>
        Public Shared Sub ConvertCreationDatesToLocal(byci As SchemaEditor)
            Dim originalAttachmentGuids As New List(Of Guid)()
            Dim newAttachmentRows As New List(Of Dictionary(Of String, Object))
            For Each attachmentRow In byci.[as](StringTable.a(5782), Nothing, Nothing, Nothing)
                originalAttachmentGuids.Add(CType(attachmentRow(StringTable.a(995)), Guid))
                Dim newAttachmentRow = New Dictionary(Of String, Object)()
                newAttachmentRows.Add(newAttachmentRow)
                newAttachmentRow.Add(StringTable.a(1292), CDate(attachmentRow(StringTable.a(1292))).ToLocalTime())
            Next
            byci.ay(StringTable.a(5782), newAttachmentRows, originalAttachmentGuids)
        End Sub
    End Class


    ''' <summary>
    ''' Holds the two column names shared by every DocumentTextRowMapper that points back to it
    ''' through Owner.
    ''' </summary>
    Friend Class DocumentTextMapper
        Public OpenXmlColumn As String
        Public TextColumn As String

        Friend Class DocumentTextRowMapper
            Public Document As NoteDocument2
            Public Owner As DocumentTextMapper

            ''' <summary>
            ''' Loads the row's bytes into the one shared Document and reads its Text back, so a
            ''' single NoteDocument2 serves every row and must be assigned before the first call; id
            ''' is not used.
            ''' </summary>
            Public Function MapRow(id As Guid, row As Dictionary(Of String, Object)) As Dictionary(Of String, Object)
                ' Return the data to be stored, in a dictionary
                Dim data = New Dictionary(Of String, Object)()
                ' Here we have the data to be migrated to the new field
                Dim bycp As Byte() = CType(row(Owner.OpenXmlColumn), Byte())
                If bycp IsNot Nothing Then
                    Document.OpenXmlBytes = bycp
                    data(Owner.TextColumn) = Document.Text
                Else
                    data(Owner.TextColumn) = String.Empty
                End If
                Return data
            End Function
        End Class
    End Class

    Friend Class TemplateStateB
        Public TextColumn As String
        Public BytesColumn As String

        Friend Class TemplateClosureB
            Public Extractor As OpenXmlTextExtractor
            Public Owner As TemplateStateB

            ''' <summary>
            ''' Same shape as DocumentTextRowMapper.MapRow, but hands the bytes to Extractor.a
            ''' instead of loading a document; Nothing bytes give an empty string.
            ''' </summary>
            Public Function MapRow(id As Guid, row As Dictionary(Of String, Object)) As Dictionary(Of String, Object)
                ' Return the data to be stored, in a dictionary
                Dim data = New Dictionary(Of String, Object)()
                ' Here we have the data to be migrated to the new field
                Dim bycp As Byte() = CType(row(Owner.BytesColumn), Byte())
                ' convert openxml format to plain text
                If bycp Is Nothing Then
                    data(Owner.TextColumn) = String.Empty
                Else
                    data(Owner.TextColumn) = Extractor.a(bycp)
                End If
                Return data
            End Function
        End Class
    End Class

    Friend Class MapState
        Public DateColumn As String

        ''' <summary>
        ''' Returns a one-entry dictionary setting DateColumn to Nothing only when the date equals
        ''' Date.MinValue; a missing date or any other date returns Nothing instead of a dictionary.
        ''' </summary>
        Public Function MapRow(id As Guid, row As Dictionary(Of String, Object)) As Dictionary(Of String, Object)
            Dim date1 As Date? = CType(row(DateColumn), Date?)
            If date1.HasValue Then
                If date1.Value = Date.MinValue Then
                    Dim newData = New Dictionary(Of String, Object)()
                    newData(DateColumn) = Nothing
                    Return newData
                End If
            End If
            Return Nothing
        End Function
    End Class

    Friend Class FlowState
        Public Table As SchemaEditor
        Public PrimaryValue As Object
        Public AlternateValue As Object
        Public Sequence As Long
        Public TableName As String
        Public CurrentRow As Dictionary(Of String, Object)
        Public SequenceColumn As String

        ''' <summary>
        ''' Numbers rows with a counter shared across calls: if Sequence starts at 5, three calls
        ''' put 6, 7 and 8 into a(1223), so row order decides the numbers.
        ''' </summary>
        Public Function MapRow(id As Guid, row As Dictionary(Of String, Object)) As Dictionary(Of String, Object)
            Dim textType As Object = row(StringTable.a(1206))
            Dim data = New Dictionary(Of String, Object)()
            Sequence = Sequence + 1
            data(StringTable.a(1223)) = Sequence

            ' String.Equals(Object) is true only for a String with the same characters, so a
            ' Nothing or non-string type value matches neither constant and the row gets only the
            ' sequence entry.
            If StringTable.a(1588).Equals(textType) Then
                data(StringTable.a(1846)) = PrimaryValue
            ElseIf StringTable.a(1571).Equals(textType) Then
                data(StringTable.a(1846)) = AlternateValue
            End If
            Return data
        End Function

        ''' <summary>
        ''' Increments the same Sequence, so after rows numbered 6 to 8 it sends 9 for
        ''' SequenceColumn with CurrentRow's guid; Table, TableName and CurrentRow must be assigned
        ''' first.
        ''' </summary>
        Public Sub WriteNextSequence()
            Sequence = Sequence + 1
            Dim data = New Dictionary(Of String, Object)()
            data(SequenceColumn) = Sequence
            Table.ay(TableName, data, CType(CurrentRow(StringTable.a(995)), Guid))
        End Sub
    End Class

    Friend Class DualState
        Public PagesFlagVariable As String
        Public RulersFlagVariable As String
        Public BytesColumn As String
        Public ViewModeColumn As String

        Friend Class DualClosure
            Public Document As NoteDocument2
            Public Owner As DualState

            ''' <summary>
            ''' Loads the bytes into the shared Document and picks a view mode from two document
            ''' variables; the rulers variable wins when both exist.
            ''' </summary>
            Public Function MapRow(id As Guid, row As Dictionary(Of String, Object)) As Dictionary(Of String, Object)
                ' Here we have the data to be migrated to the new field
                Dim bycp As Byte() = CType(row(Owner.BytesColumn), Byte())
                Document.OpenXmlBytes = bycp
                ' Return the data to be stored, in a dictionary
                Dim data = New Dictionary(Of String, Object)()
                ' Nothing for an enum is its zero value, which is what gets stored when neither
                ' variable is present.
                Dim view As NoteViewMode = Nothing

                Dim rulersFlag As Object = Document.Document.Variables(Owner.RulersFlagVariable)
                If rulersFlag IsNot Nothing Then
                    view = NoteViewMode.PagesWithRulers
                ElseIf Document.Document.Variables(Owner.PagesFlagVariable) IsNot Nothing Then
                    view = NoteViewMode.Pages
                End If
                data(Owner.ViewModeColumn) = CInt(view)
                Return data
            End Function
        End Class

    End Class

    Friend Class CountState
        Public Table As SchemaEditor
        Public Counter As Long
        Public TableName As String
        Public CurrentRow As Dictionary(Of String, Object)
        Public CounterColumn As String

        ''' <summary>
        ''' Same per-row counting as FlowState.MapRow: a starting Counter of 0 gives 1, 2, 3 in call
        ''' order.
        ''' </summary>
        Public Function MapRow(id As Guid, row As Dictionary(Of String, Object)) As Dictionary(Of String, Object)
            Dim data = New Dictionary(Of String, Object)
            Counter = Counter + 1
            data(StringTable.a(1223)) = Counter
            ' We return the updated values so the stream is saved.
            Return data
        End Function

        ''' <summary>
        ''' Takes the value after the last one handed out and sends it for CounterColumn with the
        ''' guid held in CurrentRow.
        ''' </summary>
        Public Sub WriteNextCounter()
            ' Basically we add one to the last known value
            Counter = Counter + 1

            ' We set the value in the db
            Dim data = New Dictionary(Of String, Object)()
            data(CounterColumn) = Counter
            Table.ay(TableName, data, CType(CurrentRow(StringTable.a(995)), Guid))
        End Sub
    End Class

    Friend Class FixedDateRowMapper
        Public FixedDate As Date

        ''' <summary>
        ''' Ignores both inputs and returns the same two values for every row: the constant 2 and
        ''' FixedDate.
        ''' </summary>
        Public Function MapRow(id As Guid, row As Dictionary(Of String, Object)) As Dictionary(Of String, Object)
            Dim data = New Dictionary(Of String, Object)
            data(StringTable.a(673)) = 2
            data(StringTable.a(4433)) = FixedDate
            Return data
        End Function
    End Class


    Friend Class ExcludeByGuidFilter
        Public ExcludedIds As HashSet(Of Guid)

        ''' <summary>
        ''' True means keep: rows whose a(3361) guid is not in ExcludedIds; an empty set keeps every
        ''' row.
        ''' </summary>
        Public Function IsNotExcluded(item As Dictionary(Of String, Object)) As Boolean
            Return Not ExcludedIds.Contains(CType(item(StringTable.a(3361)), Guid))
        End Function
    End Class

    Friend Class ExcludeByTaskGuidFilter
        Public ExcludedIds As HashSet(Of Guid)

        Public Function IsNotExcluded(item As Dictionary(Of String, Object)) As Boolean
            Return Not ExcludedIds.Contains(CType(item(StringTable.a(4442)), Guid))
        End Function
    End Class

    Friend Class DeletedIdTracker
        ''' <summary>
        ''' Must be assigned before either function runs; CheckBlobLength fills it and FlagSeenRows
        ''' reads it, so every CheckBlobLength pass has to finish first.
        ''' </summary>
        Public SeenRowIds As HashSet(Of Guid)

        ''' <summary>
        ''' Flags a row when its stored length equals its byte array's length, for example 512 and a
        ''' 512-byte array, and records the id; a mismatch such as 511 returns an empty dictionary.
        ''' AndAlso measures the bytes only when the length has a value.
        ''' </summary>
        Public Function CheckBlobLength(rowId As Guid, data As Dictionary(Of String, Object)) As Dictionary(Of String, Object)
            Dim newData As Dictionary(Of String, Object) = New Dictionary(Of String, Object)()
            Dim member As Long? = CType(data(StringTable.a(534)), Long?)
            Dim bytes As Byte() = CType(data(StringTable.a(572)), Byte())

            If member.HasValue AndAlso member.Value = bytes.Length Then
                newData(StringTable.a(557)) = True
                SeenRowIds.Add(rowId)
            End If

            Return newData
        End Function

        ''' <summary>
        ''' Sets a(673) to 1 on rows whose a(2768) guid CheckBlobLength recorded; other rows get an
        ''' empty dictionary.
        ''' </summary>
        Public Function FlagSeenRows(rowId As Guid, data As Dictionary(Of String, Object)) As Dictionary(Of String, Object)
            Dim result As Dictionary(Of String, Object) = New Dictionary(Of String, Object)()
            Dim rowGuid As Guid = DirectCast(data(StringTable.a(2768)), Guid)

            If SeenRowIds.Contains(rowGuid) Then
                result(StringTable.a(673)) = 1
            End If

            Return result
        End Function
    End Class

End Class
