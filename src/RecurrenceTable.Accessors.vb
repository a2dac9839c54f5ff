Partial Class RecurrenceTable
    ''' <summary>
    ''' Typed accessors over one RecurrenceTable. Each property fetches its column by index on first
    ''' use and keeps it for the life of this instance. The index passed must equal the ordinal that
    ''' RecurrenceColumns gives the same column.
    ''' </summary>
    Public NotInheritable Class ColumnAccessors
        Inherits ColumnSetBase(Of RecurrenceEntity)

        ''' <summary>
        ''' The table keeps one instance, created on first use of its Accessors property and also
        ''' returned by GetAccessors.
        ''' </summary>
        Public Sub New(ByVal Table As RecurrenceTable)
            ' The table given here goes to the base set; every getter below reaches its column
            ' only through the inherited GetColumn with a fixed index.
            MyBase.New(Table)
        End Sub

        ''' <summary>
        ''' Overrides the base set's Guid, matching the Inherited accessor type of the Guid column.
        ''' </summary>
        Public Overrides ReadOnly Property Guid() As GuidColumn(Of RecurrenceEntity)
            Get
                ' Nothing is the only "not yet fetched" marker. On the first read, GetColumn is
                ' called with index 0 and its result is stored in _Guid, so later reads return the
                ' stored column without another lookup.
                If _Guid Is Nothing Then _Guid = GetColumn(Of GuidColumn(Of RecurrenceEntity))(0)
                Return _Guid
            End Get
        End Property
        ''' <summary>
        ''' Stays Nothing until Guid is first read. No other member of this class assigns it, so it
        ''' is never cleared once set.
        ''' </summary>
        Private _Guid As GuidColumn(Of RecurrenceEntity)

        Public ReadOnly Property Frequency() As EnumColumn(Of RecurrenceEntity)
            Get
                ' Indexes 1, 2 and 3 all hold EnumColumn. Because the type argument is the same
                ' for all three, swapping two of these indexes would still match by type, so only
                ' the index keeps them apart.
                If _Frequency Is Nothing Then _Frequency = GetColumn(Of EnumColumn(Of RecurrenceEntity))(1)
                Return _Frequency
            End Get
        End Property
        Private _Frequency As EnumColumn(Of RecurrenceEntity)

        Public ReadOnly Property Interval() As EnumColumn(Of RecurrenceEntity)
            Get
                ' Interval is fetched as an EnumColumn, the same type as Frequency and Mode.
                ' Changing its column type means changing both the type argument here and the
                ' property's return type.
                If _Interval Is Nothing Then _Interval = GetColumn(Of EnumColumn(Of RecurrenceEntity))(2)
                Return _Interval
            End Get
        End Property
        Private _Interval As EnumColumn(Of RecurrenceEntity)

        Public ReadOnly Property Mode() As EnumColumn(Of RecurrenceEntity)
            Get
                ' Example: the first read of Mode finds _Mode Nothing, calls GetColumn with index
                ' 3 and stores the result. A second read finds _Mode set and returns it directly.
                If _Mode Is Nothing Then _Mode = GetColumn(Of EnumColumn(Of RecurrenceEntity))(3)
                Return _Mode
            End Get
        End Property
        Private _Mode As EnumColumn(Of RecurrenceEntity)

        ''' <summary>
        ''' The Boolean columns ExcludeWeekends, EmailNotification, EmailNotificationToAssignee and
        ''' Trashed all use BoolColumn.
        ''' </summary>
        Public ReadOnly Property ExcludeWeekends() As BoolColumn(Of RecurrenceEntity)
            Get
                ' Index 4 sits between the enum columns Mode (3) and DaysList (5). If a column is
                ' inserted before it, this index and all later ones must shift.
                If _ExcludeWeekends Is Nothing Then _ExcludeWeekends = GetColumn(Of BoolColumn(Of RecurrenceEntity))(4)
                Return _ExcludeWeekends
            End Get
        End Property
        Private _ExcludeWeekends As BoolColumn(Of RecurrenceEntity)

        Public ReadOnly Property DaysList() As StringColumn(Of RecurrenceEntity)
            Get
                ' DaysList is the only StringColumn in the set. If a new column is inserted at
                ' index 5, every index from here through Trashed must rise by one, which covers 17
                ' accessors from 5 to 21.
                If _DaysList Is Nothing Then _DaysList = GetColumn(Of StringColumn(Of RecurrenceEntity))(5)
                Return _DaysList
            End Get
        End Property
        Private _DaysList As StringColumn(Of RecurrenceEntity)

        Public ReadOnly Property DayOrder() As EnumColumn(Of RecurrenceEntity)
            Get
                ' DayOrder, Weekday and Month, at indexes 6 to 8, are three more enum columns
                ' fetched the same lazy way. Each keeps its own cache field.
                If _DayOrder Is Nothing Then _DayOrder = GetColumn(Of EnumColumn(Of RecurrenceEntity))(6)
                Return _DayOrder
            End Get
        End Property
        Private _DayOrder As EnumColumn(Of RecurrenceEntity)

        Public ReadOnly Property Weekday() As EnumColumn(Of RecurrenceEntity)
            Get
                If _Weekday Is Nothing Then _Weekday = GetColumn(Of EnumColumn(Of RecurrenceEntity))(7)
                Return _Weekday
            End Get
        End Property
        Private _Weekday As EnumColumn(Of RecurrenceEntity)

        Public ReadOnly Property Month() As EnumColumn(Of RecurrenceEntity)
            Get
                ' Month at index 8 is the last enum column before the date and time columns begin
                ' at index 9.
                If _Month Is Nothing Then _Month = GetColumn(Of EnumColumn(Of RecurrenceEntity))(8)
                Return _Month
            End Get
        End Property
        Private _Month As EnumColumn(Of RecurrenceEntity)

        ''' <summary>
        ''' Uses DateTimeColumn because the column is a non-nullable DateTime. The Date? columns
        ''' below use NullableDateTimeColumn instead.
        ''' </summary>
        Public ReadOnly Property CreationDate() As DateTimeColumn(Of RecurrenceEntity)
            Get
                ' CreationDate is fetched once as a DateTimeColumn at index 9. The type argument
                ' and the property type must stay the same, because the stored result is returned
                ' as is.
                If _CreationDate Is Nothing Then _CreationDate = GetColumn(Of DateTimeColumn(Of RecurrenceEntity))(9)
                Return _CreationDate
            End Get
        End Property
        Private _CreationDate As DateTimeColumn(Of RecurrenceEntity)

        ''' <summary>
        ''' Matches the Long type of the TimeOfDay column.
        ''' </summary>
        Public ReadOnly Property TimeOfDay() As LongColumn(Of RecurrenceEntity)
            Get
                ' TimeOfDay at index 10 is the only LongColumn here. It comes between the
                ' non-nullable date at 9 and the nullable dates that start at 11.
                If _TimeOfDay Is Nothing Then _TimeOfDay = GetColumn(Of LongColumn(Of RecurrenceEntity))(10)
                Return _TimeOfDay
            End Get
        End Property
        Private _TimeOfDay As LongColumn(Of RecurrenceEntity)

        ''' <summary>
        ''' Indexes 11 to 16 are the nullable date columns. Each is fetched as
        ''' NullableDateTimeColumn, matching its Date? type.
        ''' </summary>
        Public ReadOnly Property OriginalStartDate() As NullableDateTimeColumn(Of RecurrenceEntity)
            Get
                ' OriginalStartDate is the first of six nullable date accessors, at indexes 11 to
                ' 16. Each getter differs from the others only in its index and its cache field.
                If _OriginalStartDate Is Nothing Then _OriginalStartDate = GetColumn(Of NullableDateTimeColumn(Of RecurrenceEntity))(11)
                Return _OriginalStartDate
            End Get
        End Property
        Private _OriginalStartDate As NullableDateTimeColumn(Of RecurrenceEntity)

        Public ReadOnly Property StartDate() As NullableDateTimeColumn(Of RecurrenceEntity)
            Get
                If _StartDate Is Nothing Then _StartDate = GetColumn(Of NullableDateTimeColumn(Of RecurrenceEntity))(12)
                Return _StartDate
            End Get
        End Property
        Private _StartDate As NullableDateTimeColumn(Of RecurrenceEntity)

        Public ReadOnly Property EndDate() As NullableDateTimeColumn(Of RecurrenceEntity)
            Get
                ' EndDate uses index 13. An off-by-one slip among indexes 11 to 16 would still
                ' fetch a NullableDateTimeColumn, so the type argument alone cannot catch it.
                If _EndDate Is Nothing Then _EndDate = GetColumn(Of NullableDateTimeColumn(Of RecurrenceEntity))(13)
                Return _EndDate
            End Get
        End Property
        Private _EndDate As NullableDateTimeColumn(Of RecurrenceEntity)

        Public ReadOnly Property LastOccurrenceDate() As NullableDateTimeColumn(Of RecurrenceEntity)
            Get
                If _LastOccurrenceDate Is Nothing Then _LastOccurrenceDate = GetColumn(Of NullableDateTimeColumn(Of RecurrenceEntity))(14)
                Return _LastOccurrenceDate
            End Get
        End Property
        Private _LastOccurrenceDate As NullableDateTimeColumn(Of RecurrenceEntity)

        Public ReadOnly Property ProcessedToDate() As NullableDateTimeColumn(Of RecurrenceEntity)
            Get
                ' ProcessedToDate at 15 and NotificationsProcessedToDate at 16 are separate
                ' columns with separate cache fields. Reading one never fetches or fills the
                ' other.
                If _ProcessedToDate Is Nothing Then _ProcessedToDate = GetColumn(Of NullableDateTimeColumn(Of RecurrenceEntity))(15)
                Return _ProcessedToDate
            End Get
        End Property
        Private _ProcessedToDate As NullableDateTimeColumn(Of RecurrenceEntity)

        Public ReadOnly Property NotificationsProcessedToDate() As NullableDateTimeColumn(Of RecurrenceEntity)
            Get
                If _NotificationsProcessedToDate Is Nothing Then _NotificationsProcessedToDate = GetColumn(Of NullableDateTimeColumn(Of RecurrenceEntity))(16)
                Return _NotificationsProcessedToDate
            End Get
        End Property
        Private _NotificationsProcessedToDate As NullableDateTimeColumn(Of RecurrenceEntity)

        ''' <summary>
        ''' Holds the linked task's Guid. The reference and cascade rule are set in the column
        ''' definition, not here.
        ''' </summary>
        Public ReadOnly Property TaskGuid() As GuidColumn(Of RecurrenceEntity)
            Get
                ' TaskGuid at index 17 is the second GuidColumn after Guid at 0. Both share a type
                ' argument, so the index is the only thing that tells them apart.
                If _TaskGuid Is Nothing Then _TaskGuid = GetColumn(Of GuidColumn(Of RecurrenceEntity))(17)
                Return _TaskGuid
            End Get
        End Property
        Private _TaskGuid As GuidColumn(Of RecurrenceEntity)

        Public ReadOnly Property Action() As EnumColumn(Of RecurrenceEntity)
            Get
                ' Action at index 18 is the last enum column in the set. It comes between TaskGuid
                ' and the two email flags at 19 and 20.
                If _Action Is Nothing Then _Action = GetColumn(Of EnumColumn(Of RecurrenceEntity))(18)
                Return _Action
            End Get
        End Property
        Private _Action As EnumColumn(Of RecurrenceEntity)

        Public ReadOnly Property EmailNotification() As BoolColumn(Of RecurrenceEntity)
            Get
                ' EmailNotification at 19 and EmailNotificationToAssignee at 20 are adjacent
                ' BoolColumn fetches, and each caches only its own column.
                If _EmailNotification Is Nothing Then _EmailNotification = GetColumn(Of BoolColumn(Of RecurrenceEntity))(19)
                Return _EmailNotification
            End Get
        End Property
        Private _EmailNotification As BoolColumn(Of RecurrenceEntity)

        Public ReadOnly Property EmailNotificationToAssignee() As BoolColumn(Of RecurrenceEntity)
            Get
                If _EmailNotificationToAssignee Is Nothing Then _EmailNotificationToAssignee = GetColumn(Of BoolColumn(Of RecurrenceEntity))(20)
                Return _EmailNotificationToAssignee
            End Get
        End Property
        Private _EmailNotificationToAssignee As BoolColumn(Of RecurrenceEntity)

        ''' <summary>
        ''' Overrides the base set's Trashed. The table's TrashedColumn returns the same column,
        ''' index 21.
        ''' </summary>
        Public Overrides ReadOnly Property Trashed() As BoolColumn(Of RecurrenceEntity)
            Get
                ' Index 21 is the highest index used in this class. Because Trashed overrides a
                ' base member, code that holds this instance as the base set also reads this
                ' cached column.
                If _Trashed Is Nothing Then _Trashed = GetColumn(Of BoolColumn(Of RecurrenceEntity))(21)
                Return _Trashed
            End Get
        End Property
        ''' <summary>
        ''' Like every cache field here, it is filled at most once per instance by its getter and
        ''' then reused for as long as the table keeps this accessor set.
        ''' </summary>
        Private _Trashed As BoolColumn(Of RecurrenceEntity)
    End Class
End Class
