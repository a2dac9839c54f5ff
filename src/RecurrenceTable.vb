''' <summary>
''' Binds the recurrence column definitions to a PositionedTableBase over RecurrenceEntity. A shared
''' constructor builds one read-only column list that every instance returns. Creating a record,
''' loading one from a DataRow and cloning one all go through RecurrenceEntity.GetInstance with the
''' Application member. The position-column list and the column accessors are built lazily per
''' instance and then reused.
''' </summary>
Friend Class RecurrenceTable
    Inherits PositionedTableBase(Of RecurrenceEntity)

    Public Const TableName = "recurrences"

    Private _PositionColumns As IList(Of IColumn) = Nothing
    ''' <summary>
    ''' Shared by all instances, filled once by the shared constructor and returned by
    ''' ColumnsInternal.
    ''' </summary>
    Private Shared ReadOnly _Columns As IList(Of IColumn)
    Private _Accessors As ColumnAccessors = Nothing


    ''' <summary>
    ''' Adds the columns in ordinal order 0 to 21, so each list index equals the column's ordinal
    ''' and its RecurrenceColumnId value. Reading each property here also forces its lazy creation.
    ''' AsReadOnly keeps callers from adding or removing entries.
    ''' </summary>
    Shared Sub New()
        Dim L As New List(Of IColumn)
        L.Add(RecurrenceColumns.Guid)
        L.Add(RecurrenceColumns.Frequency)
        L.Add(RecurrenceColumns.Interval)
        L.Add(RecurrenceColumns.Mode)
        L.Add(RecurrenceColumns.ExcludeWeekends)
        L.Add(RecurrenceColumns.DaysList)
        L.Add(RecurrenceColumns.DayOrder)
        L.Add(RecurrenceColumns.Weekday)
        L.Add(RecurrenceColumns.Month)
        L.Add(RecurrenceColumns.CreationDate)
        L.Add(RecurrenceColumns.TimeOfDay)
        L.Add(RecurrenceColumns.OriginalStartDate)
        L.Add(RecurrenceColumns.StartDate)
        L.Add(RecurrenceColumns.EndDate)
        L.Add(RecurrenceColumns.LastOccurrenceDate)
        L.Add(RecurrenceColumns.ProcessedToDate)
        L.Add(RecurrenceColumns.NotificationsProcessedToDate)
        L.Add(RecurrenceColumns.TaskGuid)
        L.Add(RecurrenceColumns.Action)
        L.Add(RecurrenceColumns.EmailNotification)
        L.Add(RecurrenceColumns.EmailNotificationToAssignee)
        L.Add(RecurrenceColumns.Trashed)
        _Columns = L.AsReadOnly()
    End Sub


    Public Sub New(ByVal Context As ConnectionContext, ByVal Provider As ItemProvider)
        MyBase.New(Context, Provider)
    End Sub

    Public Overrides Function CreateRecord() As RecurrenceEntity
        Return RecurrenceEntity.GetInstance(Application)
    End Function

    Protected Overrides ReadOnly Property NameCore As String
        Get
            Return StringTable.GetString(4448)
        End Get
    End Property

    Public Overrides ReadOnly Property Synced As Boolean
        Get
            ' Reports True for every instance, without checking any state.
            Return True
        End Get
    End Property

    Public Overrides ReadOnly Property TrashedColumn As IColumn
        Get
            Return RecurrenceColumns.Trashed
        End Get
    End Property

    Public Overrides ReadOnly Property PositionColumns As IList(Of IColumn)
        Get
            ' This table has no position columns, so it returns an empty read-only list, created
            ' on first read and then reused.
            If _PositionColumns Is Nothing Then _PositionColumns = New List(Of IColumn)().AsReadOnly()
            Return _PositionColumns
        End Get
    End Property

    Protected Overrides ReadOnly Property ColumnsInternal As IList(Of IColumn)
        Get
            Return _Columns
        End Get
    End Property

    Public Overrides Function CreateFromRecord(Row As DataRow) As RecurrenceEntity
        Return RecurrenceEntity.GetInstance(Application, Row)
    End Function

    Public Overrides Function CloneRecord(Entity As RecurrenceEntity, Optional Options As CopyOptions = CopyOptions.None) As RecurrenceEntity
        Return RecurrenceEntity.GetInstance(Application, Entity, Options)
    End Function

    Public Overrides Function GetGuid(Row As DataRow) As Guid
        ' DirectCast unboxes the stored value, so a DBNull or any non-Guid value in the Guid
        ' column raises InvalidCastException.
        Return DirectCast(Row(RecurrenceColumns.Guid), Guid)
    End Function


    Public ReadOnly Property Accessors() As ColumnAccessors
        Get
            ' Created once per table on first read, with this table passed in. GetAccessors hands
            ' the base class this same instance.
            If _Accessors Is Nothing Then _Accessors = New ColumnAccessors(Me)
            Return _Accessors
        End Get
    End Property
    Protected Overrides Function GetAccessors() As IColumnSet(Of RecurrenceEntity)
        Return Accessors
    End Function
End Class
