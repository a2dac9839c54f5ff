''' <summary>
''' The registry of every data table. Each table is built on first access with this collection as
''' its owner, and the same instance is returned from then on.
''' </summary>
Friend Class TableCollection

    ''' <summary>
    ''' Tree takes index 0 in GetTables, so its constructor is the first table constructor to run
    ''' while the collection is being built.
    ''' </summary>
    Public ReadOnly Property Tree As TreeTableModel
        Get
            ' The Nothing check is the only sign of whether the table exists. The private field is
            ' assigned nowhere else in this class, so each table is created at most once per
            ' collection and is never replaced.
            If m_Tree Is Nothing Then m_Tree = New TreeTableModel(Me)
            Return m_Tree
        End Get
    End Property
    ''' <summary>
    ''' Each backing field stays Nothing until its property is first read. Because the
    ''' m_ListOfTables initializer reads every property during construction, none of these fields is
    ''' still Nothing once the constructor has returned.
    ''' </summary>
    Private m_Tree As TreeTableModel

    Public ReadOnly Property Tasks As TasksTable
        Get
            ' If a table constructor reads another property of its owner, that table is built
            ' early, out of GetTables order. GetTables later receives that same instance rather
            ' than a second one.
            If m_Tasks Is Nothing Then m_Tasks = New TasksTable(Me)
            Return m_Tasks
        End Get
    End Property
    Private m_Tasks As TasksTable

    Public ReadOnly Property RemoteAttributeTransfers As RemoteAttributeTransfersTable
        Get
            If m_RemoteAttributeTransfers Is Nothing Then m_RemoteAttributeTransfers = New RemoteAttributeTransfersTable(Me)
            Return m_RemoteAttributeTransfers
        End Get
    End Property
    Private m_RemoteAttributeTransfers As RemoteAttributeTransfersTable

    Public ReadOnly Property RemoteAttributeReadiness As RemoteAttributeReadinessTable
        Get
            If m_RemoteAttributeReadiness Is Nothing Then m_RemoteAttributeReadiness = New RemoteAttributeReadinessTable(Me)
            Return m_RemoteAttributeReadiness
        End Get
    End Property
    Private m_RemoteAttributeReadiness As RemoteAttributeReadinessTable

    Public ReadOnly Property AttachmentData As AttachmentDataTable
        Get
            If m_AttachmentData Is Nothing Then m_AttachmentData = New AttachmentDataTable(Me)
            Return m_AttachmentData
        End Get
    End Property
    Private m_AttachmentData As AttachmentDataTable

    Public ReadOnly Property Attachments As AttachmentsTable
        Get
            If m_Attachments Is Nothing Then m_Attachments = New AttachmentsTable(Me)
            Return m_Attachments
        End Get
    End Property
    Private m_Attachments As AttachmentsTable

    Public ReadOnly Property Types As TypesTable
        Get
            If m_Types Is Nothing Then m_Types = New TypesTable(Me)
            Return m_Types
        End Get
    End Property
    Private m_Types As TypesTable

    Public ReadOnly Property Contexts As ContextsTable
        Get
            If m_Contexts Is Nothing Then m_Contexts = New ContextsTable(Me)
            Return m_Contexts
        End Get
    End Property
    Private m_Contexts As ContextsTable

    Public ReadOnly Property Contacts As ContactsTableModel
        Get
            If m_Contacts Is Nothing Then m_Contacts = New ContactsTableModel(Me)
            Return m_Contacts
        End Get
    End Property
    Private m_Contacts As ContactsTableModel

    Public ReadOnly Property TasksContacts As TaskContactTable
        Get
            If m_TasksContacts Is Nothing Then m_TasksContacts = New TaskContactTable(Me)
            Return m_TasksContacts
        End Get
    End Property
    Private m_TasksContacts As TaskContactTable

    ''' <summary>
    ''' The property name and the type name differ here. The class behind Priorities is
    ''' SectionTable, and it is stored at index 10 of Tables.
    ''' </summary>
    Public ReadOnly Property Priorities As SectionTable
        Get
            If m_Priorities Is Nothing Then m_Priorities = New SectionTable(Me)
            Return m_Priorities
        End Get
    End Property
    Private m_Priorities As SectionTable

    ''' <summary>
    ''' Statuses likewise returns a differently named type, BoardListTable, at index 11.
    ''' </summary>
    Public ReadOnly Property Statuses As BoardListTable
        Get
            If m_Statuses Is Nothing Then m_Statuses = New BoardListTable(Me)
            Return m_Statuses
        End Get
    End Property
    Private m_Statuses As BoardListTable

    ''' <summary>
    ''' Filters returns a ViewTable at index 12, the first of six filter-related entries that run
    ''' through index 17.
    ''' </summary>
    Public ReadOnly Property Filters As ViewTable
        Get
            If m_Filters Is Nothing Then m_Filters = New ViewTable(Me)
            Return m_Filters
        End Get
    End Property
    Private m_Filters As ViewTable

    ''' <summary>
    ''' FilterLogic is backed by FilterTable3, at index 13.
    ''' </summary>
    Public ReadOnly Property FilterLogic As FilterTable3
        Get
            If m_FilterLogic Is Nothing Then m_FilterLogic = New FilterTable3(Me)
            Return m_FilterLogic
        End Get
    End Property
    Private m_FilterLogic As FilterTable3

    ''' <summary>
    ''' The FilterData properties pair their names with differently named types.
    ''' FilterDataForeignKey yields a FilterRuleTable and FilterDataReferenced a ForeignRuleTable,
    ''' at indexes 14 and 15.
    ''' </summary>
    Public ReadOnly Property FilterDataForeignKey As FilterRuleTable
        Get
            If m_FilterDataForeignKey Is Nothing Then m_FilterDataForeignKey = New FilterRuleTable(Me)
            Return m_FilterDataForeignKey
        End Get
    End Property
    Private m_FilterDataForeignKey As FilterRuleTable

    Public ReadOnly Property FilterDataReferenced As ForeignRuleTable
        Get
            If m_FilterDataReferenced Is Nothing Then m_FilterDataReferenced = New ForeignRuleTable(Me)
            Return m_FilterDataReferenced
        End Get
    End Property
    Private m_FilterDataReferenced As ForeignRuleTable

    ''' <summary>
    ''' FilterDataColumnValue, a ColumnRuleTable at index 16, and FilterDataDatetimeValue, a
    ''' DateFilterTable at index 17, close the filter group.
    ''' </summary>
    Public ReadOnly Property FilterDataColumnValue As ColumnRuleTable
        Get
            If m_FilterDataColumnValue Is Nothing Then m_FilterDataColumnValue = New ColumnRuleTable(Me)
            Return m_FilterDataColumnValue
        End Get
    End Property
    Private m_FilterDataColumnValue As ColumnRuleTable

    Public ReadOnly Property FilterDataDatetimeValue As DateFilterTable
        Get
            If m_FilterDataDatetimeValue Is Nothing Then m_FilterDataDatetimeValue = New DateFilterTable(Me)
            Return m_FilterDataDatetimeValue
        End Get
    End Property
    Private m_FilterDataDatetimeValue As DateFilterTable

    ''' <summary>
    ''' Settings returns an ExpiryTable, at index 18.
    ''' </summary>
    Public ReadOnly Property Settings As ExpiryTable
        Get
            If m_Settings Is Nothing Then m_Settings = New ExpiryTable(Me)
            Return m_Settings
        End Get
    End Property
    Private m_Settings As ExpiryTable

    Public ReadOnly Property Reminders As RemindersTable
        Get
            If m_Reminders Is Nothing Then m_Reminders = New RemindersTable(Me)
            Return m_Reminders
        End Get
    End Property
    Private m_Reminders As RemindersTable

    Public ReadOnly Property Recurrences As RecurrencesTable
        Get
            If m_Recurrences Is Nothing Then m_Recurrences = New RecurrencesTable(Me)
            Return m_Recurrences
        End Get
    End Property
    Private m_Recurrences As RecurrencesTable

    ''' <summary>
    ''' This Columns names a table at index 21. It is separate from the typed Columns property that
    ''' TreeTableModel exposes for its own column set.
    ''' </summary>
    Public ReadOnly Property Columns As ColumnsTable
        Get
            If m_Columns Is Nothing Then m_Columns = New ColumnsTable(Me)
            Return m_Columns
        End Get
    End Property
    Private m_Columns As ColumnsTable

    ''' <summary>
    ''' Indexes 22 to 24 hold the three Database tables, in the order metadata, upgrade history,
    ''' open log.
    ''' </summary>
    Public ReadOnly Property DatabaseMetadata As DatabaseMetadataTableModel
        Get
            If m_DatabaseMetadata Is Nothing Then m_DatabaseMetadata = New DatabaseMetadataTableModel(Me)
            Return m_DatabaseMetadata
        End Get
    End Property
    Private m_DatabaseMetadata As DatabaseMetadataTableModel

    Public ReadOnly Property DatabaseUpgradeHistory As DatabaseUpgradeHistoryTable
        Get
            If m_DatabaseUpgradeHistory Is Nothing Then m_DatabaseUpgradeHistory = New DatabaseUpgradeHistoryTable(Me)
            Return m_DatabaseUpgradeHistory
        End Get
    End Property
    Private m_DatabaseUpgradeHistory As DatabaseUpgradeHistoryTable

    Public ReadOnly Property DatabaseOpenLog As DatabaseOpenLogTable
        Get
            If m_DatabaseOpenLog Is Nothing Then m_DatabaseOpenLog = New DatabaseOpenLogTable(Me)
            Return m_DatabaseOpenLog
        End Get
    End Property
    Private m_DatabaseOpenLog As DatabaseOpenLogTable

    ''' <summary>
    ''' DirtyColumns and DirtyRows fill indexes 25 and 26, and DirtyRows returns a TombstoneTable.
    ''' </summary>
    Public ReadOnly Property DirtyColumns As DirtyColumnsTableModel
        Get
            If m_DirtyColumns Is Nothing Then m_DirtyColumns = New DirtyColumnsTableModel(Me)
            Return m_DirtyColumns
        End Get
    End Property
    Private m_DirtyColumns As DirtyColumnsTableModel

    Public ReadOnly Property DirtyRows As TombstoneTable
        Get
            If m_DirtyRows Is Nothing Then m_DirtyRows = New TombstoneTable(Me)
            Return m_DirtyRows
        End Get
    End Property
    Private m_DirtyRows As TombstoneTable

    ''' <summary>
    ''' SyncMetadata is the last entry, at index 27, which matches the array's upper bound.
    ''' </summary>
    Public ReadOnly Property SyncMetadata As SyncStateTable
        Get
            If m_SyncMetadata Is Nothing Then m_SyncMetadata = New SyncStateTable(Me)
            Return m_SyncMetadata
        End Get
    End Property
    Private m_SyncMetadata As SyncStateTable

    ''' <summary>
    ''' The array bound is fixed at 0 To 27, so adding a table means raising the bound and giving it
    ''' the next index. Reading each property here forces every table to be created, in the order
    ''' listed.
    ''' </summary>
    Private Function GetTables() As IList(Of TableDefinition3)
        ' The bound 0 To 27 gives 28 slots, one per property above. If the bound is raised and a
        ' slot is left unfilled, Nothing ends up in Tables, and SyncedTables then throws
        ' NullReferenceException when it reads IsSynced on that slot.
        Dim result(0 To 27) As TableDefinition3
        ' Each slot stores the reference its property returns, and later reads of that property
        ' return the same object. Tables and the named properties therefore share instances.
        result(0) = Tree
        result(1) = Tasks
        result(2) = RemoteAttributeTransfers
        result(3) = RemoteAttributeReadiness
        result(4) = AttachmentData
        result(5) = Attachments
        result(6) = Types
        result(7) = Contexts
        result(8) = Contacts
        result(9) = TasksContacts
        result(10) = Priorities
        result(11) = Statuses
        result(12) = Filters
        result(13) = FilterLogic
        result(14) = FilterDataForeignKey
        result(15) = FilterDataReferenced
        result(16) = FilterDataColumnValue
        result(17) = FilterDataDatetimeValue
        result(18) = Settings
        result(19) = Reminders
        result(20) = Recurrences
        result(21) = Columns
        result(22) = DatabaseMetadata
        result(23) = DatabaseUpgradeHistory
        result(24) = DatabaseOpenLog
        result(25) = DirtyColumns
        result(26) = DirtyRows
        result(27) = SyncMetadata
        ' The array is returned typed as IList(Of TableDefinition3). Its length is fixed at 28, so
        ' Add or Remove called on it throws NotSupportedException.
        Return result
    End Function

    ''' <summary>
    ''' This initializer runs while the collection itself is being constructed. Every table
    ''' constructor therefore receives an owner whose m_ListOfTables is still Nothing, and must not
    ''' read Tables.
    ''' </summary>
    Private ReadOnly m_ListOfTables As IList(Of TableDefinition3) = ListHelpers.AsReadOnlyList(GetTables())
    ''' <summary>
    ''' This is the read-only wrapper built once from GetTables, in the same order as the array.
    ''' </summary>
    Public ReadOnly Property Tables As IEnumerable(Of TableDefinition3)
        Get
            ' During construction this returns Nothing rather than throwing. Afterwards it returns
            ' the one list object assigned to the ReadOnly field.
            Return m_ListOfTables
        End Get
    End Property

    ''' <summary>
    ''' The query is lazy and reruns on each enumeration, re-reading IsSynced. The order of Tables
    ''' is kept.
    ''' </summary>
    Public ReadOnly Property SyncedTables As IEnumerable(Of TableDefinition3)
        Get
            ' Calling this before the field initializer has finished, for instance from a table
            ' constructor, passes Nothing to Where, which throws ArgumentNullException. When no
            ' table has IsSynced set, the result is an empty sequence, not Nothing.
            Return (From table In Me.Tables Where table.IsSynced)
        End Get
    End Property

End Class
