''' <summary>
''' Defines a table named by StringTable key 4192 whose columns are a SyncStateColumns set of
''' fourteen ColumnDefinition2 entries. CreateColumns supplies that set bound to this table, and the
''' shadowing Columns property casts the base set back to SyncStateColumns so callers get typed
''' access to each column. Each column property builds its definition on first read from hc, a name
''' key, an ordinal and an AccessorType, then caches it per instance. GetColumns returns all
''' fourteen in ordinal order, 0 to 13.
''' </summary>
Friend Class SyncStateTable
    Inherits TableDefinition3

    Public Shadows ReadOnly Property Columns As SyncStateColumns
        Get
            ' DirectCast succeeds only because CreateColumns returns a SyncStateColumns; a
            ' subclass overriding CreateColumns with another ColumnSet2 type would make this throw
            ' InvalidCastException. Being Shadows, the typed property is seen only through a
            ' SyncStateTable-typed reference, while a TableDefinition3 reference reaches the base
            ' Columns.
            Return DirectCast(MyBase.Columns, SyncStateColumns)
        End Get
    End Property

    Friend Sub New(ByVal context As dk)
        ' Only the context varies per instance; the name key and the False argument are the same
        ' for every SyncStateTable.
        MyBase.New(context, StringTable.a(4192), False)
    End Sub

    Protected Overrides Function CreateColumns() As ColumnSet2
        ' Passes Me so the column set is bound to this table; a new set is returned on each call.
        Return New SyncStateColumns(Me)
    End Function
End Class

Friend Class SyncStateColumns
    Inherits ColumnSet2

    Private _guidColumn As ColumnDefinition2
    Private _storageGuidColumn As ColumnDefinition2
    Private _autosyncEnabledColumn As ColumnDefinition2
    Private _lastSyncStartedAtColumn As ColumnDefinition2
    Private _lastSyncEndedAtColumn As ColumnDefinition2
    Private _lastPushIdColumn As ColumnDefinition2
    Private _pullLastUsnColumn As ColumnDefinition2
    Private _pullLastTimestampColumn As ColumnDefinition2
    Private _pushCurrentUsnColumn As ColumnDefinition2
    Private _pushPushedUsnColumn As ColumnDefinition2
    Private _storageLimitsColumn As ColumnDefinition2
    Private _storageLimitsUpdatedAtColumn As ColumnDefinition2
    Private _storagePlanColumn As ColumnDefinition2
    Private _storagePlanUpdatedAtColumn As ColumnDefinition2

    Public ReadOnly Property Guid As ColumnDefinition2
        Get
            ' Key 995 at ordinal 0 is the same pairing that ChangeLogColumns and TombstoneColumns
            ' use for their Guid column.
            If _guidColumn Is Nothing Then _guidColumn = New ColumnDefinition2(hc, StringTable.a(995), 0, AccessorType.a)
            Return _guidColumn
        End Get
    End Property

    Public ReadOnly Property StorageGuid As ColumnDefinition2
        Get
            If _storageGuidColumn Is Nothing Then _storageGuidColumn = New ColumnDefinition2(hc, StringTable.a(4242), 1, AccessorType.a)
            Return _storageGuidColumn
        End Get
    End Property

    Public ReadOnly Property AutosyncEnabled As ColumnDefinition2
        Get
            If _autosyncEnabledColumn Is Nothing Then _autosyncEnabledColumn = New ColumnDefinition2(hc, StringTable.a(4239), 2, AccessorType.a)
            Return _autosyncEnabledColumn
        End Get
    End Property

    Public ReadOnly Property LastSyncStartedAt As ColumnDefinition2
        Get
            If _lastSyncStartedAtColumn Is Nothing Then _lastSyncStartedAtColumn = New ColumnDefinition2(hc, StringTable.a(4284), 3, AccessorType.a)
            Return _lastSyncStartedAtColumn
        End Get
    End Property

    Public ReadOnly Property LastSyncEndedAt As ColumnDefinition2
        Get
            If _lastSyncEndedAtColumn Is Nothing Then _lastSyncEndedAtColumn = New ColumnDefinition2(hc, StringTable.a(4257), 4, AccessorType.a)
            Return _lastSyncEndedAtColumn
        End Get
    End Property

    Public ReadOnly Property LastPushId As ColumnDefinition2
        Get
            If _lastPushIdColumn Is Nothing Then _lastPushIdColumn = New ColumnDefinition2(hc, StringTable.a(4308), 5, AccessorType.a)
            Return _lastPushIdColumn
        End Get
    End Property

    Public ReadOnly Property PullLastUsn As ColumnDefinition2
        Get
            If _pullLastUsnColumn Is Nothing Then _pullLastUsnColumn = New ColumnDefinition2(hc, StringTable.a(4289), 6, AccessorType.a)
            Return _pullLastUsnColumn
        End Get
    End Property

    Public ReadOnly Property PullLastTimestamp As ColumnDefinition2
        Get
            If _pullLastTimestampColumn Is Nothing Then _pullLastTimestampColumn = New ColumnDefinition2(hc, StringTable.a(4339), 7, AccessorType.a)
            Return _pullLastTimestampColumn
        End Get
    End Property

    Public ReadOnly Property PushCurrentUsn As ColumnDefinition2
        Get
            If _pushCurrentUsnColumn Is Nothing Then _pushCurrentUsnColumn = New ColumnDefinition2(hc, StringTable.a(4327), 8, AccessorType.a)
            Return _pushCurrentUsnColumn
        End Get
    End Property

    Public ReadOnly Property PushPushedUsn As ColumnDefinition2
        Get
            ' Name keys and ordinals are independent: the key only names the column, while the
            ' ordinal fixes its place and must agree with its index in GetColumns.
            If _pushPushedUsnColumn Is Nothing Then _pushPushedUsnColumn = New ColumnDefinition2(hc, StringTable.a(4884), 9, AccessorType.a)
            Return _pushPushedUsnColumn
        End Get
    End Property

    Public ReadOnly Property StorageLimits As ColumnDefinition2
        Get
            If _storageLimitsColumn Is Nothing Then _storageLimitsColumn = New ColumnDefinition2(hc, StringTable.a(4868), 10, AccessorType.a)
            Return _storageLimitsColumn
        End Get
    End Property

    Public ReadOnly Property StorageLimitsUpdatedAt As ColumnDefinition2
        Get
            If _storageLimitsUpdatedAtColumn Is Nothing Then _storageLimitsUpdatedAtColumn = New ColumnDefinition2(hc, StringTable.a(4919), 11, AccessorType.a)
            Return _storageLimitsUpdatedAtColumn
        End Get
    End Property

    Public ReadOnly Property StoragePlan As ColumnDefinition2
        Get
            If _storagePlanColumn Is Nothing Then _storagePlanColumn = New ColumnDefinition2(hc, StringTable.a(4957), 12, AccessorType.a)
            Return _storagePlanColumn
        End Get
    End Property

    Public ReadOnly Property StoragePlanUpdatedAt As ColumnDefinition2
        Get
            If _storagePlanUpdatedAtColumn Is Nothing Then _storagePlanUpdatedAtColumn = New ColumnDefinition2(hc, StringTable.a(4942), 13, AccessorType.a)
            Return _storagePlanUpdatedAtColumn
        End Get
    End Property

    Friend Sub New(ByVal table As TableDefinition3)
        ' The table handed in here comes from SyncStateTable.CreateColumns, which passes itself.
        MyBase.New(table)
    End Sub

    Protected Overrides Function GetColumns() As IList(Of ColumnDefinition2)
        ' Fourteen entries in ordinal order; each property's array index must equal the ordinal it
        ' passes, so a new column is appended here with the next ordinal, 14, and its property
        ' passes that same number.
        Return New ColumnDefinition2() {Guid, StorageGuid, AutosyncEnabled, LastSyncStartedAt, LastSyncEndedAt, LastPushId, PullLastUsn, PullLastTimestamp, PushCurrentUsn, PushPushedUsn, StorageLimits, StorageLimitsUpdatedAt, StoragePlan, StoragePlanUpdatedAt}
    End Function
End Class
