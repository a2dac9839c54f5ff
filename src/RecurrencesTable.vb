''' <summary>
''' The schema description of the table of the recurrences. Its Columns property is typed through
''' CreateColumns.
''' </summary>
Friend Class RecurrencesTable
    Inherits TableDefinition3

    ''' <summary>The cast holds because CreateColumns returns a RecurrencesColumns.</summary>
    Public Shadows ReadOnly Property Columns As RecurrencesColumns
        Get
            ' DirectCast throws an InvalidCastException instead of returning Nothing if the base
            ' ever held some other ColumnSet2. Because the property is Shadows, code that holds
            ' the table as a TableDefinition3 still sees the base Columns, typed as ColumnSet2, so
            ' the typed columns below are reached only through a RecurrencesTable reference.
            Return DirectCast(MyBase.Columns, RecurrencesColumns)
        End Get
    End Property

    Friend Sub New(ByVal owner As TableCollection)
        ' The table's name comes from string table entry 4448. The meaning of the True flag is
        ' fixed by TableDefinition3's constructor and is not set anywhere else in this class.
        MyBase.New(owner, StringTable.a(4448), True)
    End Sub

    Protected Overrides Function CreateColumns() As ColumnSet2
        ' Passing Me ties the new column set to this table. Each ColumnDefinition2 below is built
        ' with the set's Owner, so the columns are tied to this table as well.
        Return New RecurrencesColumns(Me)
    End Function
End Class

''' <summary>
''' The columns of the recurrences, ordinals 0 to 21, each built on its first read.
''' </summary>
Friend Class RecurrencesColumns
    Inherits ColumnSet2

    ''' <summary>
    ''' Each field stays Nothing until its property is first read. From then on the property returns
    ''' that same instance on every read, so two reads of one column give the same object.
    ''' </summary>
    Private _guid As ColumnDefinition2
    Private _frequency As ColumnDefinition2
    Private _interval As ColumnDefinition2
    Private _mode As ColumnDefinition2
    Private _excludeWeekends As ColumnDefinition2
    Private _daysList As ColumnDefinition2
    Private _dayOrder As ColumnDefinition2
    Private _weekday As ColumnDefinition2
    Private _month As ColumnDefinition2
    Private _creationDate As ColumnDefinition2
    Private _timeOfDay As ColumnDefinition2
    Private _originalStartDate As ColumnDefinition2
    Private _startDate As ColumnDefinition2
    Private _endDate As ColumnDefinition2
    Private _lastOccurrenceDate As ColumnDefinition2
    Private _processedToDate As ColumnDefinition2
    Private _notificationsProcessedToDate As ColumnDefinition2
    Private _taskGuid As ColumnDefinition2
    Private _action As ColumnDefinition2
    Private _emailNotification As ColumnDefinition2
    Private _emailNotificationToAssignee As ColumnDefinition2
    Private _trashed As ColumnDefinition2

    Public ReadOnly Property Guid As ColumnDefinition2
        Get
            ' Every column property follows this pattern: build on first read with the owner, a
            ' name from the string table, a fixed ordinal and an accessor type. The ordinal must
            ' equal the column's place in GetColumns; here Guid is ordinal 0 and first in that
            ' array.
            If _guid Is Nothing Then _guid = New ColumnDefinition2(Me.Owner, StringTable.a(995), 0, AccessorType.NotNull)
            Return _guid
        End Get
    End Property

    Public ReadOnly Property Frequency As ColumnDefinition2
        Get
            If _frequency Is Nothing Then _frequency = New ColumnDefinition2(Me.Owner, StringTable.a(4508), 1, AccessorType.NotNull)
            Return _frequency
        End Get
    End Property

    Public ReadOnly Property Interval As ColumnDefinition2
        Get
            If _interval Is Nothing Then _interval = New ColumnDefinition2(Me.Owner, StringTable.a(4490), 2, AccessorType.NotNull)
            Return _interval
        End Get
    End Property

    Public ReadOnly Property Mode As ColumnDefinition2
        Get
            If _mode Is Nothing Then _mode = New ColumnDefinition2(Me.Owner, StringTable.a(4483), 3, AccessorType.NotNull)
            Return _mode
        End Get
    End Property

    Public ReadOnly Property ExcludeWeekends As ColumnDefinition2
        Get
            If _excludeWeekends Is Nothing Then _excludeWeekends = New ColumnDefinition2(Me.Owner, StringTable.a(4484), 4, AccessorType.NotNull)
            Return _excludeWeekends
        End Get
    End Property

    Public ReadOnly Property DaysList As ColumnDefinition2
        Get
            If _daysList Is Nothing Then _daysList = New ColumnDefinition2(Me.Owner, StringTable.a(4533), 5, AccessorType.NotNull)
            Return _daysList
        End Get
    End Property

    Public ReadOnly Property DayOrder As ColumnDefinition2
        Get
            If _dayOrder Is Nothing Then _dayOrder = New ColumnDefinition2(Me.Owner, StringTable.a(4515), 6, AccessorType.NotNull)
            Return _dayOrder
        End Get
    End Property

    Public ReadOnly Property Weekday As ColumnDefinition2
        Get
            If _weekday Is Nothing Then _weekday = New ColumnDefinition2(Me.Owner, StringTable.a(4569), 7, AccessorType.NotNull)
            Return _weekday
        End Get
    End Property

    Public ReadOnly Property Month As ColumnDefinition2
        Get
            If _month Is Nothing Then _month = New ColumnDefinition2(Me.Owner, StringTable.a(4561), 8, AccessorType.NotNull)
            Return _month
        End Get
    End Property

    Public ReadOnly Property CreationDate As ColumnDefinition2
        Get
            ' The name entry 1292 is the same one ReminderStore uses for its CreationDate column.
            If _creationDate Is Nothing Then _creationDate = New ColumnDefinition2(Me.Owner, StringTable.a(1292), 9, AccessorType.NotNull)
            Return _creationDate
        End Get
    End Property

    Public ReadOnly Property TimeOfDay As ColumnDefinition2
        Get
            If _timeOfDay Is Nothing Then _timeOfDay = New ColumnDefinition2(Me.Owner, StringTable.a(4555), 10, AccessorType.NotNull)
            Return _timeOfDay
        End Get
    End Property

    Public ReadOnly Property OriginalStartDate As ColumnDefinition2
        Get
            ' Ordinals 11 to 16, from OriginalStartDate through NotificationsProcessedToDate, are
            ' the only Nullable columns. Every other column, 0 to 10 and 17 to 21, is NotNull.
            If _originalStartDate Is Nothing Then _originalStartDate = New ColumnDefinition2(Me.Owner, StringTable.a(4551), 11, AccessorType.Nullable)
            Return _originalStartDate
        End Get
    End Property

    Public ReadOnly Property StartDate As ColumnDefinition2
        Get
            If _startDate Is Nothing Then _startDate = New ColumnDefinition2(Me.Owner, StringTable.a(2515), 12, AccessorType.Nullable)
            Return _startDate
        End Get
    End Property

    Public ReadOnly Property EndDate As ColumnDefinition2
        Get
            If _endDate Is Nothing Then _endDate = New ColumnDefinition2(Me.Owner, StringTable.a(4587), 13, AccessorType.Nullable)
            Return _endDate
        End Get
    End Property

    Public ReadOnly Property LastOccurrenceDate As ColumnDefinition2
        Get
            If _lastOccurrenceDate Is Nothing Then _lastOccurrenceDate = New ColumnDefinition2(Me.Owner, StringTable.a(4576), 14, AccessorType.Nullable)
            Return _lastOccurrenceDate
        End Get
    End Property

    Public ReadOnly Property ProcessedToDate As ColumnDefinition2
        Get
            If _processedToDate Is Nothing Then _processedToDate = New ColumnDefinition2(Me.Owner, StringTable.a(4117), 15, AccessorType.Nullable)
            Return _processedToDate
        End Get
    End Property

    Public ReadOnly Property NotificationsProcessedToDate As ColumnDefinition2
        Get
            If _notificationsProcessedToDate Is Nothing Then _notificationsProcessedToDate = New ColumnDefinition2(Me.Owner, StringTable.a(4155), 16, AccessorType.Nullable)
            Return _notificationsProcessedToDate
        End Get
    End Property

    Public ReadOnly Property TaskGuid As ColumnDefinition2
        Get
            ' The name entry here, 3361, differs from the 4442 that ReminderStore uses for its
            ' TaskGuid column, so the two task columns are not named alike.
            If _taskGuid Is Nothing Then _taskGuid = New ColumnDefinition2(Me.Owner, StringTable.a(3361), 17, AccessorType.NotNull)
            Return _taskGuid
        End Get
    End Property

    Public ReadOnly Property Action As ColumnDefinition2
        Get
            If _action Is Nothing Then _action = New ColumnDefinition2(Me.Owner, StringTable.a(4187), 18, AccessorType.NotNull)
            Return _action
        End Get
    End Property

    Public ReadOnly Property EmailNotification As ColumnDefinition2
        Get
            If _emailNotification Is Nothing Then _emailNotification = New ColumnDefinition2(Me.Owner, StringTable.a(4178), 19, AccessorType.NotNull)
            Return _emailNotification
        End Get
    End Property

    Public ReadOnly Property EmailNotificationToAssignee As ColumnDefinition2
        Get
            If _emailNotificationToAssignee Is Nothing Then _emailNotificationToAssignee = New ColumnDefinition2(Me.Owner, StringTable.a(4161), 20, AccessorType.NotNull)
            Return _emailNotificationToAssignee
        End Get
    End Property

    Public ReadOnly Property Trashed As ColumnDefinition2
        Get
            ' Trashed is the last ordinal, 21, and uses the same name entry 591 as ReminderStore's
            ' Trashed column.
            If _trashed Is Nothing Then _trashed = New ColumnDefinition2(Me.Owner, StringTable.a(591), 21, AccessorType.NotNull)
            Return _trashed
        End Get
    End Property

    Friend Sub New(ByVal table As TableDefinition3)
        ' No column is built here. Columns come into being on their first read or when GetColumns
        ' reads them all.
        MyBase.New(table)
    End Sub

    ''' <summary>In ordinal order: the place of each column in the list is its ordinal.</summary>
    Protected Overrides Function GetColumns() As IList(Of ColumnDefinition2)
        ' Reading each property here builds any column not yet built, so after one call all 22
        ' fields are set. Each call returns a new array that holds the same column instances. To
        ' add a column, give it a field, a property with the next ordinal (22) and an entry at the
        ' end of this array, so each column's place still equals its ordinal.
        Return New ColumnDefinition2() {Guid, Frequency, Interval, Mode, ExcludeWeekends, DaysList, DayOrder, Weekday, Month, _
            CreationDate, TimeOfDay, OriginalStartDate, StartDate, EndDate, LastOccurrenceDate, _
            ProcessedToDate, NotificationsProcessedToDate, TaskGuid, Action, EmailNotification, _
            EmailNotificationToAssignee, Trashed}
    End Function
End Class
