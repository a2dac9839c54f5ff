' Defines the recurrence table's twenty-two columns as shared, lazily built TableColumn objects,
' along with an enum that repeats each column's ordinal. Each getter builds its column on first
' read and caches it in a private shared field. Every column is built from the same table-name
' lookup that RecurrenceTable.NameCore returns, a CLR type, an ordinal, a second string lookup,
' flags and a ColumnOptions accessor type. RecurrenceTable's shared constructor reads all the
' getters in ordinal order to build its column list, so the ordinals 0 to 21, the enum values and
' that list's indexes line up and must be kept in step when columns are added or moved.
Imports Tellenia.Stdlw.Recurrences

Partial Class RecurrenceTable
    ''' <summary>
    ''' MustInherit stops this class from being created with New, and it declares only shared
    ''' members, so it serves purely as a holder for the column properties.
    ''' </summary>
    Public MustInherit Class RecurrenceColumns
        Public Shared ReadOnly Property Guid() As TableColumn
            Get
                ' Ordinal 0 and the only column whose fifth argument is True. It is one of two
                ' columns, with Trashed, that use AccessorType.Inherited instead of Declared.
                ' RecurrenceTable.GetGuid reads row values through this same cached instance.
                If _Guid Is Nothing Then _Guid = New TableColumn(StringTable.GetString(4448), GetType(System.Guid), 0, StringTable.GetString(995), True, Nothing, True, False, New ColumnOptions(AccessorType.Inherited))
                Return _Guid
            End Get
        End Property
        ''' <summary>
        ''' Stays Nothing until the first read of Guid. The getter assigns it only while it is
        ''' Nothing, so later reads reuse the first instance. Every other backing field below
        ''' follows the same pattern.
        ''' </summary>
        Private Shared _Guid As TableColumn

        Public Shared ReadOnly Property Frequency() As TableColumn
            Get
                ' Typed as the RecurrenceFrequency enum. From here through
                ' EmailNotificationToAssignee, every column uses AccessorType.Declared, and every
                ' one except TaskGuid passes Nothing as the sixth argument and False as the
                ' eighth.
                If _Frequency Is Nothing Then _Frequency = New TableColumn(StringTable.GetString(4448), GetType(RecurrenceFrequency), 1, StringTable.GetString(4508), False, Nothing, True, False, New ColumnOptions(AccessorType.Declared))
                Return _Frequency
            End Get
        End Property
        Private Shared _Frequency As TableColumn

        Public Shared ReadOnly Property Interval() As TableColumn
            Get
                ' Holds a plain Integer at ordinal 2. The type is all that separates it from the
                ' flag pattern shared by Frequency and Mode.
                If _Interval Is Nothing Then _Interval = New TableColumn(StringTable.GetString(4448), GetType(Integer), 2, StringTable.GetString(4490), False, Nothing, True, False, New ColumnOptions(AccessorType.Declared))
                Return _Interval
            End Get
        End Property
        Private Shared _Interval As TableColumn

        Public Shared ReadOnly Property Mode() As TableColumn
            Get
                If _Mode Is Nothing Then _Mode = New TableColumn(StringTable.GetString(4448), GetType(RecurrenceMode), 3, StringTable.GetString(4483), False, Nothing, True, False, New ColumnOptions(AccessorType.Declared))
                Return _Mode
            End Get
        End Property
        Private Shared _Mode As TableColumn

        Public Shared ReadOnly Property ExcludeWeekends() As TableColumn
            Get
                ' ExcludeWeekends is a Boolean column with the same flags as the enum-typed
                ' columns around it.
                If _ExcludeWeekends Is Nothing Then _ExcludeWeekends = New TableColumn(StringTable.GetString(4448), GetType(Boolean), 4, StringTable.GetString(4484), False, Nothing, True, False, New ColumnOptions(AccessorType.Declared))
                Return _ExcludeWeekends
            End Get
        End Property
        Private Shared _ExcludeWeekends As TableColumn

        Public Shared ReadOnly Property DaysList() As TableColumn
            Get
                ' Stored as a plain String, unlike the enum-typed Weekday and Month columns at
                ' ordinals 7 and 8.
                If _DaysList Is Nothing Then _DaysList = New TableColumn(StringTable.GetString(4448), GetType(String), 5, StringTable.GetString(4533), False, Nothing, True, False, New ColumnOptions(AccessorType.Declared))
                Return _DaysList
            End Get
        End Property
        Private Shared _DaysList As TableColumn

        Public Shared ReadOnly Property DayOrder() As TableColumn
            Get
                ' DayOrder is an Integer column at ordinal 6, next to DaysList and Weekday.
                If _DayOrder Is Nothing Then _DayOrder = New TableColumn(StringTable.GetString(4448), GetType(Integer), 6, StringTable.GetString(4515), False, Nothing, True, False, New ColumnOptions(AccessorType.Declared))
                Return _DayOrder
            End Get
        End Property
        Private Shared _DayOrder As TableColumn

        Public Shared ReadOnly Property Weekday() As TableColumn
            Get
                If _Weekday Is Nothing Then _Weekday = New TableColumn(StringTable.GetString(4448), GetType(RecurrenceWeekday), 7, StringTable.GetString(4569), False, Nothing, True, False, New ColumnOptions(AccessorType.Declared))
                Return _Weekday
            End Get
        End Property
        Private Shared _Weekday As TableColumn

        Public Shared ReadOnly Property Month() As TableColumn
            Get
                If _Month Is Nothing Then _Month = New TableColumn(StringTable.GetString(4448), GetType(RecurrenceMonth), 8, StringTable.GetString(4561), False, Nothing, True, False, New ColumnOptions(AccessorType.Declared))
                Return _Month
            End Get
        End Property
        Private Shared _Month As TableColumn

        Public Shared ReadOnly Property CreationDate() As TableColumn
            Get
                ' CreationDate is a non-nullable DateTime and passes True as the seventh argument,
                ' unlike the Date? columns that follow it.
                If _CreationDate Is Nothing Then _CreationDate = New TableColumn(StringTable.GetString(4448), GetType(DateTime), 9, StringTable.GetString(1292), False, Nothing, True, False, New ColumnOptions(AccessorType.Declared))
                Return _CreationDate
            End Get
        End Property
        Private Shared _CreationDate As TableColumn

        Public Shared ReadOnly Property TimeOfDay() As TableColumn
            Get
                ' TimeOfDay is stored as a Long rather than as a Date or TimeSpan. Code that reads
                ' or writes it must convert to that integer form.
                If _TimeOfDay Is Nothing Then _TimeOfDay = New TableColumn(StringTable.GetString(4448), GetType(Long), 10, StringTable.GetString(4555), False, Nothing, True, False, New ColumnOptions(AccessorType.Declared))
                Return _TimeOfDay
            End Get
        End Property
        Private Shared _TimeOfDay As TableColumn

        Public Shared ReadOnly Property OriginalStartDate() As TableColumn
            Get
                ' From OriginalStartDate through NotificationsProcessedToDate (ordinals 11 to 16),
                ' the type is Date? and the seventh argument is False. Every other column passes
                ' True there, so these six are the only nullable columns in the table.
                If _OriginalStartDate Is Nothing Then _OriginalStartDate = New TableColumn(StringTable.GetString(4448), GetType(Date?), 11, StringTable.GetString(4551), False, Nothing, False, False, New ColumnOptions(AccessorType.Declared))
                Return _OriginalStartDate
            End Get
        End Property
        Private Shared _OriginalStartDate As TableColumn

        Public Shared ReadOnly Property StartDate() As TableColumn
            Get
                If _StartDate Is Nothing Then _StartDate = New TableColumn(StringTable.GetString(4448), GetType(Date?), 12, StringTable.GetString(2515), False, Nothing, False, False, New ColumnOptions(AccessorType.Declared))
                Return _StartDate
            End Get
        End Property
        Private Shared _StartDate As TableColumn

        Public Shared ReadOnly Property EndDate() As TableColumn
            Get
                If _EndDate Is Nothing Then _EndDate = New TableColumn(StringTable.GetString(4448), GetType(Date?), 13, StringTable.GetString(4587), False, Nothing, False, False, New ColumnOptions(AccessorType.Declared))
                Return _EndDate
            End Get
        End Property
        Private Shared _EndDate As TableColumn

        Public Shared ReadOnly Property LastOccurrenceDate() As TableColumn
            Get
                If _LastOccurrenceDate Is Nothing Then _LastOccurrenceDate = New TableColumn(StringTable.GetString(4448), GetType(Date?), 14, StringTable.GetString(4576), False, Nothing, False, False, New ColumnOptions(AccessorType.Declared))
                Return _LastOccurrenceDate
            End Get
        End Property
        Private Shared _LastOccurrenceDate As TableColumn

        Public Shared ReadOnly Property ProcessedToDate() As TableColumn
            Get
                If _ProcessedToDate Is Nothing Then _ProcessedToDate = New TableColumn(StringTable.GetString(4448), GetType(Date?), 15, StringTable.GetString(4117), False, Nothing, False, False, New ColumnOptions(AccessorType.Declared))
                Return _ProcessedToDate
            End Get
        End Property
        Private Shared _ProcessedToDate As TableColumn

        Public Shared ReadOnly Property NotificationsProcessedToDate() As TableColumn
            Get
                If _NotificationsProcessedToDate Is Nothing Then _NotificationsProcessedToDate = New TableColumn(StringTable.GetString(4448), GetType(Date?), 16, StringTable.GetString(4155), False, Nothing, False, False, New ColumnOptions(AccessorType.Declared))
                Return _NotificationsProcessedToDate
            End Get
        End Property
        Private Shared _NotificationsProcessedToDate As TableColumn

        Public Shared ReadOnly Property TaskGuid() As TableColumn
            Get
                ' The only column given a ColumnFormat. It pairs a separate string lookup with
                ' ColumnCatalog.StandardColumns.Guid, ReferentialAction.Cascade, 0 and
                ' IndexKind.Standard. Its eighth argument is True, which it shares only with
                ' Trashed.
                If _TaskGuid Is Nothing Then _TaskGuid = New TableColumn(StringTable.GetString(4448), GetType(System.Guid), 17, StringTable.GetString(3361), False, New ColumnFormat(StringTable.GetString(632), ColumnCatalog.StandardColumns.Guid, Nothing, Nothing, ReferentialAction.Cascade, 0, IndexKind.Standard), True, True, New ColumnOptions(AccessorType.Declared))
                Return _TaskGuid
            End Get
        End Property
        Private Shared _TaskGuid As TableColumn

        Public Shared ReadOnly Property Action() As TableColumn
            Get
                ' Action is typed as the RecurrenceAction enum at ordinal 18, ahead of the two
                ' Boolean e-mail flags.
                If _Action Is Nothing Then _Action = New TableColumn(StringTable.GetString(4448), GetType(RecurrenceAction), 18, StringTable.GetString(4187), False, Nothing, True, False, New ColumnOptions(AccessorType.Declared))
                Return _Action
            End Get
        End Property
        Private Shared _Action As TableColumn

        Public Shared ReadOnly Property EmailNotification() As TableColumn
            Get
                If _EmailNotification Is Nothing Then _EmailNotification = New TableColumn(StringTable.GetString(4448), GetType(Boolean), 19, StringTable.GetString(4178), False, Nothing, True, False, New ColumnOptions(AccessorType.Declared))
                Return _EmailNotification
            End Get
        End Property
        Private Shared _EmailNotification As TableColumn

        Public Shared ReadOnly Property EmailNotificationToAssignee() As TableColumn
            Get
                If _EmailNotificationToAssignee Is Nothing Then _EmailNotificationToAssignee = New TableColumn(StringTable.GetString(4448), GetType(Boolean), 20, StringTable.GetString(4161), False, Nothing, True, False, New ColumnOptions(AccessorType.Declared))
                Return _EmailNotificationToAssignee
            End Get
        End Property
        Private Shared _EmailNotificationToAssignee As TableColumn

        Public Shared ReadOnly Property Trashed() As TableColumn
            Get
                ' Ordinal 21, the last column. RecurrenceTable.TrashedColumn returns this
                ' instance. Like Guid it uses AccessorType.Inherited, and like TaskGuid it passes
                ' True as the eighth argument.
                If _Trashed Is Nothing Then _Trashed = New TableColumn(StringTable.GetString(4448), GetType(Boolean), 21, StringTable.GetString(591), False, Nothing, True, True, New ColumnOptions(AccessorType.Inherited))
                Return _Trashed
            End Get
        End Property
        Private Shared _Trashed As TableColumn
    End Class

    ''' <summary>
    ''' Each value equals the ordinal passed to the matching column's constructor and its index in
    ''' RecurrenceTable's column list. For example, TaskGuid2 = 17 matches the TaskGuid column built
    ''' with ordinal 17 and added eighteenth in the shared constructor. The member names are used as
    ''' they stand.
    ''' </summary>
    Public Enum RecurrenceColumnId As Integer
        Guid10 = 0
        Frequency2 = 1
        Interval2 = 2
        Mode6 = 3
        ExcludeWeekends2 = 4
        DaysList2 = 5
        DayOrder2 = 6
        Weekday2 = 7
        Month2 = 8
        CreationDate2 = 9
        TimeOfDay2 = 10
        OriginalStartDate2 = 11
        StartDate2 = 12
        EndDate2 = 13
        LastOccurrenceDate2 = 14
        ProcessedToDate2 = 15
        NotificationsProcessedToDate2 = 16
        TaskGuid2 = 17
        Action2 = 18
        EmailNotification2 = 19
        EmailNotificationToAssignee2 = 20
        Trashed8 = 21
    End Enum
End Class
