''' <summary>
''' Declares a settings table whose rows become RecurrenceSettings objects. A shared constructor
''' collects 41 column descriptors from the nested ColumnDefinitions class into one read-only list,
''' and the base collection reads that list through ColumnsInternal. Creating, loading and copying
''' items is handed to shared factory methods on RecurrenceSettings, and GetId reads the key from
''' column 0. SettingsMap gives typed access to the same columns, fetching each one by ordinal and
''' caching it, and ColumnIndex repeats those ordinals as named values. Four things must stay equal:
''' the ordinal each TableColumn is built with, its place in the shared list, the index SettingsMap
''' requests and the ColumnIndex value, so adding or moving a column means editing all four
''' together.
''' </summary>
Friend Class SettingsEntity
    Inherits KeyedCollection(Of RecurrenceSettings)

    ''' <summary>
    ''' A Const value is copied into every assembly that compiles against it, so changing this text
    ''' only reaches callers once they are rebuilt.
    ''' </summary>
    Public Const SettingsKey As String = "settings"
    ''' <summary>
    ''' Stays Nothing until PositionColumns is first read. After that it holds an empty read-only
    ''' list, and later reads on the same instance return that same list.
    ''' </summary>
    Private _positionColumns As IList(Of IColumn) = Nothing
    ''' <summary>
    ''' ReadOnly and Shared, so it is assigned exactly once, by the shared constructor, and every
    ''' instance sees the same list of 41 descriptors through ColumnsInternal.
    ''' </summary>
    Private Shared ReadOnly _columns As IList(Of IColumn)
    ''' <summary>
    ''' Built by the Mapping getter on first read. Each entity instance therefore owns at most one
    ''' SettingsMap, and GetMap and Mapping return the same object.
    ''' </summary>
    Private _mapping As SettingsMap = Nothing
    ''' <summary>
    ''' The vbCrLf joins give 13 lines, 12 line breaks in all: the greeting, a blank, the assignment
    ''' sentence, a blank, "[summary]", a blank, "* Notes:" directly followed by "[task notes]", a
    ''' blank, "Thank you.", a blank, and the two closing lines with no blank between them. The
    ''' bracketed tokens are literal text, and nothing in this class replaces them.
    ''' </summary>
    Public Const EmailBodyTemplate As String = "Hello [recipient name]," & vbCrLf & vbCrLf & "You've been assigned the following task:" & vbCrLf & vbCrLf & "[summary]" & vbCrLf & vbCrLf & "* Notes:" & vbCrLf & "[task notes]" & vbCrLf & vbCrLf & "Thank you." & vbCrLf & vbCrLf & "With the best regards," & vbCrLf & "[myname]"
    ''' <summary>
    ''' A one-line counterpart to EmailBodyTemplate that holds a single bracketed token. This class
    ''' stores it as literal text and performs no substitution.
    ''' </summary>
    Public Const TaskSubjectTemplate As String = "Task: [task name]"
    ''' <summary>
    ''' Filled on the first read of AssertQueriesCore and reused afterwards. It is never reset, so
    ''' each instance builds its query list at most once.
    ''' </summary>
    Private _assertQueries As IEnumerable(Of AssertQuery)

    ''' <summary>
    ''' A VB Shared Sub New runs once, before the first instance is created or any shared member of
    ''' this class is used. That guarantees _columns is populated before ColumnsInternal can be
    ''' read.
    ''' </summary>
    Shared Sub New()
        ' Reading each ColumnDefinitions property below forces its TableColumn to be created and
        ' cached, so all 41 descriptors exist once this constructor finishes.
        Dim list As New List(Of IColumn)()
        ' The key column with ordinal 0. It is the first Add, so it lands at position 0, which is
        ' where GetId and SettingsMap.Guid expect it.
        list.Add(ColumnDefinitions.Guid)
        list.Add(ColumnDefinitions.EmailTemplateBody)
        list.Add(ColumnDefinitions.EmailTemplateSubject)
        list.Add(ColumnDefinitions.EmailLastBcc)
        ' DefaultPriorityGuid is the fifth Add, so it sits at position 4, matching the ordinal 4
        ' in its TableColumn and the index its SettingsMap property requests.
        list.Add(ColumnDefinitions.DefaultPriorityGuid)
        list.Add(ColumnDefinitions.DefaultTimeEstimate)
        ' The seventh Add, position 6, matching DefaultStatusGuid's ordinal. Swapping two Add
        ' lines would put descriptors at positions that disagree with their ordinals and with the
        ' SettingsMap indices.
        list.Add(ColumnDefinitions.DefaultStatusGuid)
        list.Add(ColumnDefinitions.CheckedStatusGuid)
        list.Add(ColumnDefinitions.UncheckedStatusGuid)
        list.Add(ColumnDefinitions.DefaultContactGuid)
        list.Add(ColumnDefinitions.DefaultToDoListMode)
        list.Add(ColumnDefinitions.DefaultToDoListGuid)
        ' Position 12. This and the entries at 11, 15 and 16 are the four columns whose
        ' ColumnFormat points at the same tree Guid column.
        list.Add(ColumnDefinitions.LastToDoListGuid)
        list.Add(ColumnDefinitions.UseDefaultToDoListForTasksAddedGloballySettings)
        list.Add(ColumnDefinitions.DefaultToDoListForTasksAddedGloballyMode)
        list.Add(ColumnDefinitions.DefaultToDoListForTasksAddedGloballyGuid)
        list.Add(ColumnDefinitions.LastTreeGuid)
        list.Add(ColumnDefinitions.LastFilterGuid)
        list.Add(ColumnDefinitions.DefaultTypeGuid)
        list.Add(ColumnDefinitions.LastTypeGuid)
        list.Add(ColumnDefinitions.DefaultTypeIsLast)
        list.Add(ColumnDefinitions.DefaultContextGuid)
        list.Add(ColumnDefinitions.LastContextGuid)
        list.Add(ColumnDefinitions.DefaultContextIsLast)
        list.Add(ColumnDefinitions.SortList)
        list.Add(ColumnDefinitions.TreeAutoSort)
        ' Position 26. This is the only DateTime? column, and one of the three columns built with
        ' AccessorType.None.
        list.Add(ColumnDefinitions.TransactionStartUtcTime)
        list.Add(ColumnDefinitions.PrintStep3FilterGuid)
        list.Add(ColumnDefinitions.FindTasksFilterGuid)
        list.Add(ColumnDefinitions.RecurrenceSetStartDate)
        list.Add(ColumnDefinitions.RecurrenceSetDueDateMode)
        list.Add(ColumnDefinitions.RecurrenceClearCompletionDate)
        list.Add(ColumnDefinitions.RecurrenceClearPercentDone)
        list.Add(ColumnDefinitions.RecurrenceClearTimeSpent)
        list.Add(ColumnDefinitions.RecurrenceDoNotApplyForJustRemindMe)
        list.Add(ColumnDefinitions.RecurrenceDoNotApplyForSubtasks)
        list.Add(ColumnDefinitions.RecurrenceApplyImmediate)
        list.Add(ColumnDefinitions.WorkTimeStartTicks)
        list.Add(ColumnDefinitions.WorkTimeEndTicks)
        list.Add(ColumnDefinitions.HoursPerWorkDayTicks)
        ' The final Add, position 40, which brings the list to 41 entries (0 through 40). A column
        ' appended after it would take ordinal 41 in its TableColumn, in SettingsMap and in
        ' ColumnIndex.
        list.Add(ColumnDefinitions.WeekRule)
        ' AsReadOnly wraps the list in a read-only collection. The local list goes out of scope
        ' afterwards, so no reference remains through which entries could be added or removed.
        _columns = list.AsReadOnly()
    End Sub

    ''' <summary>
    ''' Passes the connection context and item provider to the base unchanged. Nothing else is set
    ''' up per instance, because the columns are shared and the map and position list are created
    ''' lazily.
    ''' </summary>
    Public Sub New(ByVal context As ConnectionContext, ByVal provider As ItemProvider)
        MyBase.New(context, provider)
    End Sub

    ''' <summary>
    ''' Supplies a fresh item when the base needs one, by delegating to
    ''' RecurrenceSettings.CreateNew.
    ''' </summary>
    Public Overrides Function CreateDefault() As RecurrenceSettings
        ' Passes aaih as the first argument. Load and CopyWith pass aaih the same way, so all
        ' three ways of producing an item share it.
        Return RecurrenceSettings.CreateNew(aaih)
    End Function

#Region "Shared"

    ''' <summary>
    ''' The name comes from the same StringTable.Get(3400) lookup that every TableColumn in
    ''' ColumnDefinitions passes as its first argument. Changing the id here alone would leave the
    ''' name and the columns' owner out of step.
    ''' </summary>
    Protected Overrides ReadOnly Property NameCore() As String
        Get
            Return StringTable.Get(3400)
        End Get
    End Property

    ''' <summary>
    ''' Returns True on every call without looking at any instance state.
    ''' </summary>
    Public Overrides ReadOnly Property Synced() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Reports no position columns at all.
    ''' </summary>
    Public Overrides ReadOnly Property PositionColumns() As IList(Of IColumn)
        Get
            ' Builds the empty list on the first read only, so repeated reads on one instance
            ' return the same object.
            If _positionColumns Is Nothing Then
                _positionColumns = (New List(Of IColumn)).AsReadOnly()
            End If
            Return _positionColumns
        End Get
    End Property

    ''' <summary>
    ''' Returns the shared list built by the shared constructor, so every instance gives the base
    ''' class the same 41 descriptors in ordinal order.
    ''' </summary>
    Protected Overrides ReadOnly Property ColumnsInternal() As IList(Of IColumn)
        Get
            Return _columns
        End Get
    End Property

    ''' <summary>
    ''' Converts one row into an item through RecurrenceSettings.FromRow. There is no null or schema
    ''' check here, so the row must carry the columns listed in _columns.
    ''' </summary>
    Public Overrides Function Load(ByVal row As DataRow) As RecurrenceSettings
        Return RecurrenceSettings.FromRow(aaih, row)
    End Function

    ''' <summary>
    ''' When options is omitted it defaults to CopyOptions.None. Whatever value arrives is passed
    ''' through unchanged to RecurrenceSettings.Copy, together with aaih and the source item.
    ''' </summary>
    Public Overrides Function CopyWith(ByVal item As RecurrenceSettings, Optional ByVal options As CopyOptions = CopyOptions.None) As RecurrenceSettings
        Return RecurrenceSettings.Copy(aaih, item, options)
    End Function

    ''' <summary>
    ''' Extracts the item key from a raw row without building a RecurrenceSettings. It reads the key
    ''' column at ordinal 0.
    ''' </summary>
    Public Overrides Function GetId(ByVal row As DataRow) As System.Guid
        ' DirectCast only unboxes and does no conversion. A cell holding a boxed Guid comes back
        ' as that Guid, but a DBNull cell, or a cell of any other type, raises
        ' InvalidCastException.
        Return DirectCast(row(ColumnDefinitions.Guid), System.Guid)
    End Function

#End Region

#Region "Select Statements"
    ''' <summary>
    ''' Gives typed access to the columns, creating the map on first use.
    ''' </summary>
    Public ReadOnly Property Mapping() As SettingsMap
        Get
            If _mapping Is Nothing Then
                ' The map receives this entity as its owner, so its GetColumn lookups work against
                ' this instance's column set.
                _mapping = New SettingsMap(Me)
            End If
            Return _mapping
        End Get
    End Property

    ''' <summary>
    ''' Hands the base the same cached map that Mapping returns. Calling it before Mapping has been
    ''' read creates the map.
    ''' </summary>
    Protected Overrides Function GetMap() As IColumnSet(Of RecurrenceSettings)
        Return Mapping
    End Function
#End Region

#Region "Queries"
    ''' <summary>
    ''' Supplies the base with a fixed list of assertion queries, built once per instance.
    ''' </summary>
    Protected Overrides ReadOnly Property AssertQueriesCore() As IEnumerable(Of AssertQuery)
        Get
            ' The single-line If makes only the assignment conditional. The one-element array of
            ' AssertQuery(Nothing, 1) is turned into an enumerable, wrapped read-only and cached,
            ' so later reads skip the construction.
            If _assertQueries Is Nothing Then _assertQueries = CollectionHelper.ToReadOnly(Of AssertQuery)((New AssertQuery() {New AssertQuery(Nothing, 1)}).AsEnumerable())
            Return _assertQueries
        End Get
    End Property
#End Region

#Region "Column"
    ''' <summary>
    ''' MustInherit stops direct instantiation, and every member is shared. Each property builds its
    ''' TableColumn on first read and stores it in the Private Shared field declared right after it.
    ''' Across all 41 definitions the seventh constructor argument is False exactly for the
    ''' Nullable(Of T) types (Guid?, DateTime?, CalendarWeekRule?) and True for the rest. The eighth
    ''' argument is True exactly where a ColumnFormat is supplied, so new columns should keep both
    ''' pairings.
    ''' </summary>
    Public MustInherit Class ColumnDefinitions

        ''' <summary>
        ''' The key column, ordinal 0, of type Guid.
        ''' </summary>
        Public Shared ReadOnly Property Guid As TableColumn
            Get
                If _ColumnGuidProp Is Nothing Then
                    ' This is the only definition that passes True as the fifth argument. It is
                    ' also one of three built with AccessorType.None; the other two are
                    ' EmailLastBcc and TransactionStartUtcTime.
                    _ColumnGuidProp = New TableColumn(StringTable.Get(3400), GetType(System.Guid), 0, StringTable.Get(995), True, Nothing, True, False, New ColumnOptions(AccessorType.None))
                End If
                Return _ColumnGuidProp
            End Get
        End Property
        ''' <summary>
        ''' Backing cache for Guid. It stays Nothing until the property is first read, which the
        ''' shared constructor of the outer class triggers.
        ''' </summary>
        Private Shared _ColumnGuidProp As TableColumn

        Public Shared ReadOnly Property EmailTemplateBody As TableColumn
            Get
                If _ColumnEmailTemplateBodyProp Is Nothing Then
                    ' Ordinal 1, a String column with no ColumnFormat, so its eighth argument is
                    ' False. SettingsMap exposes it as a StringColumn.
                    _ColumnEmailTemplateBodyProp = New TableColumn(StringTable.Get(3400), GetType(String), 1, StringTable.Get(3393), False, Nothing, True, False, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnEmailTemplateBodyProp
            End Get
        End Property
        Private Shared _ColumnEmailTemplateBodyProp As TableColumn

        Public Shared ReadOnly Property EmailTemplateSubject As TableColumn
            Get
                If _ColumnEmailTemplateSubjectProp Is Nothing Then
                    ' Ordinal 2, built with the same settings as EmailTemplateBody apart from its
                    ' ordinal and name lookup.
                    _ColumnEmailTemplateSubjectProp = New TableColumn(StringTable.Get(3400), GetType(String), 2, StringTable.Get(3445), False, Nothing, True, False, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnEmailTemplateSubjectProp
            End Get
        End Property
        Private Shared _ColumnEmailTemplateSubjectProp As TableColumn

        Public Shared ReadOnly Property EmailLastBcc As TableColumn
            Get
                If _ColumnEmailLastBccProp Is Nothing Then
                    ' Ordinal 3, a String column like the two template columns before it, but
                    ' built with AccessorType.None instead of Default.
                    _ColumnEmailLastBccProp = New TableColumn(StringTable.Get(3400), GetType(String), 3, StringTable.Get(3484), False, Nothing, True, False, New ColumnOptions(AccessorType.None))
                End If
                Return _ColumnEmailLastBccProp
            End Get
        End Property
        Private Shared _ColumnEmailLastBccProp As TableColumn

        Public Shared ReadOnly Property DefaultPriorityGuid As TableColumn
            Get
                If _ColumnDefaultPriorityGuidProp Is Nothing Then
                    ' Ordinal 4, the first definition with a ColumnFormat. It points at
                    ' ColorPalette.ColumnDefinitions.Guid with ReferentialAction.NoAction and a
                    ' non-unique index. Its type is plain Guid rather than Guid?, so its seventh
                    ' argument is True, and SettingsMap exposes it as a GuidColumn, not an
                    ' IParentFilter.
                    _ColumnDefaultPriorityGuidProp = New TableColumn(StringTable.Get(3400), GetType(System.Guid), 4, StringTable.Get(3471), False,
                        New ColumnFormat(StringTable.Get(1588), ColorPalette.ColumnDefinitions.Guid, Nothing, Nothing, ReferentialAction.NoAction, 0, IndexKind.NonUnique), True, True, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnDefaultPriorityGuidProp
            End Get
        End Property
        Private Shared _ColumnDefaultPriorityGuidProp As TableColumn

        Public Shared ReadOnly Property DefaultTimeEstimate As TableColumn
            Get
                If _ColumnDefaultTimeEstimateProp Is Nothing Then
                    ' Ordinal 5, stored as Long. No ColumnFormat is supplied, so the eighth
                    ' argument is False.
                    _ColumnDefaultTimeEstimateProp = New TableColumn(StringTable.Get(3400), GetType(Long), 5, StringTable.Get(3505), False, Nothing, True, False, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnDefaultTimeEstimateProp
            End Get
        End Property
        Private Shared _ColumnDefaultTimeEstimateProp As TableColumn

        Public Shared ReadOnly Property DefaultStatusGuid As TableColumn
            Get
                If _ColumnDefaultStatusGuidProp Is Nothing Then
                    ' Ordinal 6, a non-nullable Guid referencing TaskStatusTable's Guid column.
                    ' Ordinals 7 and 8 point at the same column but are nullable.
                    _ColumnDefaultStatusGuidProp = New TableColumn(StringTable.Get(3400), GetType(System.Guid), 6, StringTable.Get(3547), False,
                        New ColumnFormat(StringTable.Get(1571), TaskStatusTable.ColumnDefinitions.Guid, Nothing, Nothing, ReferentialAction.NoAction, 0, IndexKind.NonUnique), True, True, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnDefaultStatusGuidProp
            End Get
        End Property
        Private Shared _ColumnDefaultStatusGuidProp As TableColumn

        Public Shared ReadOnly Property CheckedStatusGuid As TableColumn
            Get
                If _ColumnCheckedStatusGuidProp Is Nothing Then
                    ' Ordinal 7, of type Guid?, so the seventh argument is False. It references
                    ' the same status Guid as DefaultStatusGuid, and SettingsMap exposes it as an
                    ' IParentFilter.
                    _ColumnCheckedStatusGuidProp = New TableColumn(StringTable.Get(3400), GetType(System.Guid?), 7, StringTable.Get(3535), False,
                        New ColumnFormat(StringTable.Get(1571), TaskStatusTable.ColumnDefinitions.Guid, Nothing, Nothing, ReferentialAction.NoAction, 0, IndexKind.NonUnique), False, True, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnCheckedStatusGuidProp
            End Get
        End Property
        Private Shared _ColumnCheckedStatusGuidProp As TableColumn

        Public Shared ReadOnly Property UncheckedStatusGuid As TableColumn
            Get
                If _ColumnUncheckedStatusGuidProp Is Nothing Then
                    ' Ordinal 8, built identically to CheckedStatusGuid apart from its ordinal and
                    ' name lookup.
                    _ColumnUncheckedStatusGuidProp = New TableColumn(StringTable.Get(3400), GetType(System.Guid?), 8, StringTable.Get(3571), False,
                        New ColumnFormat(StringTable.Get(1571), TaskStatusTable.ColumnDefinitions.Guid, Nothing, Nothing, ReferentialAction.NoAction, 0, IndexKind.NonUnique), False, True, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnUncheckedStatusGuidProp
            End Get
        End Property
        Private Shared _ColumnUncheckedStatusGuidProp As TableColumn

        Public Shared ReadOnly Property DefaultContactGuid As TableColumn
            Get
                If _ColumnDefaultContactGuidProp Is Nothing Then
                    ' Ordinal 9, a nullable reference to ContactsTable's Guid column, using the
                    ' same NoAction, non-unique pattern as the other references.
                    _ColumnDefaultContactGuidProp = New TableColumn(StringTable.Get(3400), GetType(System.Guid?), 9, StringTable.Get(3557), False,
                        New ColumnFormat(StringTable.Get(1461), ContactsTable.ColumnDefinitions.Guid, Nothing, Nothing, ReferentialAction.NoAction, 0, IndexKind.NonUnique), False, True, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnDefaultContactGuidProp
            End Get
        End Property
        Private Shared _ColumnDefaultContactGuidProp As TableColumn

        Public Shared ReadOnly Property DefaultToDoListMode As TableColumn
            Get
                If _ColumnDefaultToDoListModeProp Is Nothing Then
                    ' Ordinal 10, typed as RecurrenceSettings.eNewTasksToDoListMode. Ordinal 14
                    ' uses the same enum, and SettingsMap exposes both as EnumColumn.
                    _ColumnDefaultToDoListModeProp = New TableColumn(StringTable.Get(3400), GetType(RecurrenceSettings.eNewTasksToDoListMode), 10, StringTable.Get(3086), False, Nothing, True, False, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnDefaultToDoListModeProp
            End Get
        End Property
        Private Shared _ColumnDefaultToDoListModeProp As TableColumn

        Public Shared ReadOnly Property DefaultToDoListGuid As TableColumn
            Get
                If _ColumnDefaultToDoListGuidProp Is Nothing Then
                    ' Ordinal 11, a nullable reference to TreeTable.TreeColumns.Guid. Ordinals 12,
                    ' 15 and 16 reference the same column.
                    _ColumnDefaultToDoListGuidProp = New TableColumn(StringTable.Get(3400), GetType(System.Guid?), 11, StringTable.Get(3126), False,
                        New ColumnFormat(StringTable.Get(583), TreeTable.TreeColumns.Guid, Nothing, Nothing, ReferentialAction.NoAction, 0, IndexKind.NonUnique), False, True, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnDefaultToDoListGuidProp
            End Get
        End Property
        Private Shared _ColumnDefaultToDoListGuidProp As TableColumn

        Public Shared ReadOnly Property LastToDoListGuid As TableColumn
            Get
                If _ColumnLastToDoListGuidProp Is Nothing Then
                    ' Ordinal 12, built identically to DefaultToDoListGuid apart from its ordinal
                    ' and name lookup.
                    _ColumnLastToDoListGuidProp = New TableColumn(StringTable.Get(3400), GetType(System.Guid?), 12, StringTable.Get(3166), False,
                        New ColumnFormat(StringTable.Get(583), TreeTable.TreeColumns.Guid, Nothing, Nothing, ReferentialAction.NoAction, 0, IndexKind.NonUnique), False, True, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnLastToDoListGuidProp
            End Get
        End Property
        Private Shared _ColumnLastToDoListGuidProp As TableColumn

        Public Shared ReadOnly Property UseDefaultToDoListForTasksAddedGloballySettings As TableColumn
            Get
                If _ColumnUseDefaultToDoListForTasksAddedGloballySettingsProp Is Nothing Then
                    ' Ordinal 13, a Boolean with no reference, exposed through SettingsMap as a
                    ' BoolColumn.
                    _ColumnUseDefaultToDoListForTasksAddedGloballySettingsProp = New TableColumn(StringTable.Get(3400), GetType(Boolean), 13, StringTable.Get(3139), False, Nothing, True, False, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnUseDefaultToDoListForTasksAddedGloballySettingsProp
            End Get
        End Property
        Private Shared _ColumnUseDefaultToDoListForTasksAddedGloballySettingsProp As TableColumn

        Public Shared ReadOnly Property DefaultToDoListForTasksAddedGloballyMode As TableColumn
            Get
                If _ColumnDefaultToDoListForTasksAddedGloballyModeProp Is Nothing Then
                    ' Ordinal 14, built with the same enum type and the same arguments as
                    ' DefaultToDoListMode at ordinal 10.
                    _ColumnDefaultToDoListForTasksAddedGloballyModeProp = New TableColumn(StringTable.Get(3400), GetType(RecurrenceSettings.eNewTasksToDoListMode), 14, StringTable.Get(3208), False, Nothing, True, False, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnDefaultToDoListForTasksAddedGloballyModeProp
            End Get
        End Property
        Private Shared _ColumnDefaultToDoListForTasksAddedGloballyModeProp As TableColumn

        Public Shared ReadOnly Property DefaultToDoListForTasksAddedGloballyGuid As TableColumn
            Get
                If _ColumnDefaultToDoListForTasksAddedGloballyGuidProp Is Nothing Then
                    ' Ordinal 15, the third of the four columns that reference the tree Guid
                    ' column.
                    _ColumnDefaultToDoListForTasksAddedGloballyGuidProp = New TableColumn(StringTable.Get(3400), GetType(System.Guid?), 15, StringTable.Get(3289), False,
                        New ColumnFormat(StringTable.Get(583), TreeTable.TreeColumns.Guid, Nothing, Nothing, ReferentialAction.NoAction, 0, IndexKind.NonUnique), False, True, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnDefaultToDoListForTasksAddedGloballyGuidProp
            End Get
        End Property
        Private Shared _ColumnDefaultToDoListForTasksAddedGloballyGuidProp As TableColumn

        Public Shared ReadOnly Property LastTreeGuid As TableColumn
            Get
                If _ColumnLastTreeGuidProp Is Nothing Then
                    ' Ordinal 16, the last of the four tree references.
                    _ColumnLastTreeGuidProp = New TableColumn(StringTable.Get(3400), GetType(System.Guid?), 16, StringTable.Get(3310), False,
                        New ColumnFormat(StringTable.Get(583), TreeTable.TreeColumns.Guid, Nothing, Nothing, ReferentialAction.NoAction, 0, IndexKind.NonUnique), False, True, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnLastTreeGuidProp
            End Get
        End Property
        Private Shared _ColumnLastTreeGuidProp As TableColumn

        Public Shared ReadOnly Property LastFilterGuid As TableColumn
            Get
                If _ColumnLastFilterGuidProp Is Nothing Then
                    ' Ordinal 17, a nullable reference to FilterTable2's Guid column. Ordinals 27
                    ' and 28 reference the same column.
                    _ColumnLastFilterGuidProp = New TableColumn(StringTable.Get(3400), GetType(System.Guid?), 17, StringTable.Get(3865), False,
                        New ColumnFormat(StringTable.Get(1713), FilterTable2.ColumnDefinitions.Guid, Nothing, Nothing, ReferentialAction.NoAction, 0, IndexKind.NonUnique), False, True, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnLastFilterGuidProp
            End Get
        End Property
        Private Shared _ColumnLastFilterGuidProp As TableColumn

        Public Shared ReadOnly Property DefaultTypeGuid As TableColumn
            Get
                If _ColumnDefaultTypeGuidProp Is Nothing Then
                    ' Ordinal 18, a nullable reference to TaskTypeTable's Guid column, shared with
                    ' LastTypeGuid at ordinal 19.
                    _ColumnDefaultTypeGuidProp = New TableColumn(StringTable.Get(3400), GetType(System.Guid?), 18, StringTable.Get(3854), False,
                        New ColumnFormat(StringTable.Get(1624), TaskTypeTable.ColumnDefinitions.Guid, Nothing, Nothing, ReferentialAction.NoAction, 0, IndexKind.NonUnique), False, True, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnDefaultTypeGuidProp
            End Get
        End Property
        Private Shared _ColumnDefaultTypeGuidProp As TableColumn

        Public Shared ReadOnly Property LastTypeGuid As TableColumn
            Get
                If _ColumnLastTypeGuidProp Is Nothing Then
                    ' Ordinal 19, built identically to DefaultTypeGuid apart from its ordinal and
                    ' name lookup.
                    _ColumnLastTypeGuidProp = New TableColumn(StringTable.Get(3400), GetType(System.Guid?), 19, StringTable.Get(3900), False,
                        New ColumnFormat(StringTable.Get(1624), TaskTypeTable.ColumnDefinitions.Guid, Nothing, Nothing, ReferentialAction.NoAction, 0, IndexKind.NonUnique), False, True, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnLastTypeGuidProp
            End Get
        End Property
        Private Shared _ColumnLastTypeGuidProp As TableColumn

        Public Shared ReadOnly Property DefaultTypeIsLast As TableColumn
            Get
                If _ColumnDefaultTypeIsLastProp Is Nothing Then
                    ' Ordinal 20, a Boolean that sits between the type references and the context
                    ' references.
                    _ColumnDefaultTypeIsLastProp = New TableColumn(StringTable.Get(3400), GetType(Boolean), 20, StringTable.Get(3887), False, Nothing, True, False, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnDefaultTypeIsLastProp
            End Get
        End Property
        Private Shared _ColumnDefaultTypeIsLastProp As TableColumn

        Public Shared ReadOnly Property DefaultContextGuid As TableColumn
            Get
                If _ColumnDefaultContextGuidProp Is Nothing Then
                    ' Ordinal 21. Its reference target comes from ContextTable.ContextColumnDefs
                    ' rather than a ColumnDefinitions class, and LastContextGuid at ordinal 22
                    ' uses the same target.
                    _ColumnDefaultContextGuidProp = New TableColumn(StringTable.Get(3400), GetType(System.Guid?), 21, StringTable.Get(3920), False,
                        New ColumnFormat(StringTable.Get(1495), ContextTable.ContextColumnDefs.Guid, Nothing, Nothing, ReferentialAction.NoAction, 0, IndexKind.NonUnique), False, True, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnDefaultContextGuidProp
            End Get
        End Property
        Private Shared _ColumnDefaultContextGuidProp As TableColumn

        Public Shared ReadOnly Property LastContextGuid As TableColumn
            Get
                If _ColumnLastContextGuidProp Is Nothing Then
                    _ColumnLastContextGuidProp = New TableColumn(StringTable.Get(3400), GetType(System.Guid?), 22, StringTable.Get(3909), False,
                        New ColumnFormat(StringTable.Get(1495), ContextTable.ContextColumnDefs.Guid, Nothing, Nothing, ReferentialAction.NoAction, 0, IndexKind.NonUnique), False, True, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnLastContextGuidProp
            End Get
        End Property
        Private Shared _ColumnLastContextGuidProp As TableColumn

        Public Shared ReadOnly Property DefaultContextIsLast As TableColumn
            Get
                If _ColumnDefaultContextIsLastProp Is Nothing Then
                    ' Ordinal 23, a Boolean laid out like DefaultTypeIsLast at ordinal 20.
                    _ColumnDefaultContextIsLastProp = New TableColumn(StringTable.Get(3400), GetType(Boolean), 23, StringTable.Get(3947), False, Nothing, True, False, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnDefaultContextIsLastProp
            End Get
        End Property
        Private Shared _ColumnDefaultContextIsLastProp As TableColumn

        Public Shared ReadOnly Property SortList As TableColumn
            Get
                If _ColumnSortListProp Is Nothing Then
                    ' Ordinal 24, a String without reference, exposed as a StringColumn.
                    _ColumnSortListProp = New TableColumn(StringTable.Get(3400), GetType(String), 24, StringTable.Get(3987), False, Nothing, True, False, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnSortListProp
            End Get
        End Property
        Private Shared _ColumnSortListProp As TableColumn

        Public Shared ReadOnly Property TreeAutoSort As TableColumn
            Get
                If _ColumnTreeAutoSortProp Is Nothing Then
                    ' Ordinal 25, a Boolean exposed as a BoolColumn.
                    _ColumnTreeAutoSortProp = New TableColumn(StringTable.Get(3400), GetType(Boolean), 25, StringTable.Get(3977), False, Nothing, True, False, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnTreeAutoSortProp
            End Get
        End Property
        Private Shared _ColumnTreeAutoSortProp As TableColumn

        Public Shared ReadOnly Property TransactionStartUtcTime As TableColumn
            Get
                If _ColumnTransactionStartUtcTimeProp Is Nothing Then
                    ' Ordinal 26 and the only DateTime? column, so the seventh argument is False.
                    ' It also uses AccessorType.None, and SettingsMap requests it as a
                    ' NullableDateTimeColumn.
                    _ColumnTransactionStartUtcTimeProp = New TableColumn(StringTable.Get(3400), GetType(DateTime?), 26, StringTable.Get(4024), False, Nothing, False, False, New ColumnOptions(AccessorType.None))
                End If
                Return _ColumnTransactionStartUtcTimeProp
            End Get
        End Property
        Private Shared _ColumnTransactionStartUtcTimeProp As TableColumn

        Public Shared ReadOnly Property PrintStep3FilterGuid As TableColumn
            Get
                If _ColumnPrintStep3FilterGuidProp Is Nothing Then
                    ' Ordinal 27, the second of the three references to FilterTable2's Guid
                    ' column.
                    _ColumnPrintStep3FilterGuidProp = New TableColumn(StringTable.Get(3400), GetType(System.Guid?), 27, StringTable.Get(4007), False,
                        New ColumnFormat(StringTable.Get(1713), FilterTable2.ColumnDefinitions.Guid, Nothing, Nothing, ReferentialAction.NoAction, 0, IndexKind.NonUnique), False, True, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnPrintStep3FilterGuidProp
            End Get
        End Property
        Private Shared _ColumnPrintStep3FilterGuidProp As TableColumn

        Public Shared ReadOnly Property FindTasksFilterGuid As TableColumn
            Get
                If _ColumnFindTasksFilterGuidProp Is Nothing Then
                    ' Ordinal 28, the third FilterTable2 reference, built like the other two.
                    _ColumnFindTasksFilterGuidProp = New TableColumn(StringTable.Get(3400), GetType(System.Guid?), 28, StringTable.Get(4047), False,
                        New ColumnFormat(StringTable.Get(1713), FilterTable2.ColumnDefinitions.Guid, Nothing, Nothing, ReferentialAction.NoAction, 0, IndexKind.NonUnique), False, True, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnFindTasksFilterGuidProp
            End Get
        End Property
        Private Shared _ColumnFindTasksFilterGuidProp As TableColumn

        Public Shared ReadOnly Property RecurrenceSetStartDate As TableColumn
            Get
                If _ColumnRecurrenceSetStartDateProp Is Nothing Then
                    ' Ordinal 29, the first of the Boolean columns between 29 and 36. Only ordinal
                    ' 30 in that run is not Boolean.
                    _ColumnRecurrenceSetStartDateProp = New TableColumn(StringTable.Get(3400), GetType(Boolean), 29, StringTable.Get(4086), False, Nothing, True, False, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnRecurrenceSetStartDateProp
            End Get
        End Property
        Private Shared _ColumnRecurrenceSetStartDateProp As TableColumn

        Public Shared ReadOnly Property RecurrenceSetDueDateMode As TableColumn
            Get
                If _ColumnRecurrenceSetDueDateModeProp Is Nothing Then
                    ' Ordinal 30, typed as the recurrence due-date mode enum. Because that type is
                    ' not nullable, SettingsMap requests it as an EnumColumn rather than a
                    ' NullableEnumColumn.
                    _ColumnRecurrenceSetDueDateModeProp = New TableColumn(StringTable.Get(3400), GetType(Tellenia.Stdlw.Recurrences.RecurrenceDueDateMode), 30, StringTable.Get(3612), False, Nothing, True, False, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnRecurrenceSetDueDateModeProp
            End Get
        End Property
        Private Shared _ColumnRecurrenceSetDueDateModeProp As TableColumn

        Public Shared ReadOnly Property RecurrenceClearCompletionDate As TableColumn
            Get
                If _ColumnRecurrenceClearCompletionDateProp Is Nothing Then
                    ' Ordinal 31, a Boolean. Ordinals 31 through 36 use identical arguments apart
                    ' from their ordinal and name lookup.
                    _ColumnRecurrenceClearCompletionDateProp = New TableColumn(StringTable.Get(3400), GetType(Boolean), 31, StringTable.Get(3641), False, Nothing, True, False, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnRecurrenceClearCompletionDateProp
            End Get
        End Property
        Private Shared _ColumnRecurrenceClearCompletionDateProp As TableColumn

        Public Shared ReadOnly Property RecurrenceClearPercentDone As TableColumn
            Get
                If _ColumnRecurrenceClearPercentDoneProp Is Nothing Then
                    ' Ordinal 32, a Boolean in the same run.
                    _ColumnRecurrenceClearPercentDoneProp = New TableColumn(StringTable.Get(3400), GetType(Boolean), 32, StringTable.Get(3678), False, Nothing, True, False, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnRecurrenceClearPercentDoneProp
            End Get
        End Property
        Private Shared _ColumnRecurrenceClearPercentDoneProp As TableColumn

        Public Shared ReadOnly Property RecurrenceClearTimeSpent As TableColumn
            Get
                If _ColumnRecurrenceClearTimeSpentProp Is Nothing Then
                    ' Ordinal 33, a Boolean in the same run.
                    _ColumnRecurrenceClearTimeSpentProp = New TableColumn(StringTable.Get(3400), GetType(Boolean), 33, StringTable.Get(3704), False, Nothing, True, False, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnRecurrenceClearTimeSpentProp
            End Get
        End Property
        Private Shared _ColumnRecurrenceClearTimeSpentProp As TableColumn

        Public Shared ReadOnly Property RecurrenceDoNotApplyForJustRemindMe As TableColumn
            Get
                If _ColumnRecurrenceDoNotApplyForJustRemindMeProp Is Nothing Then
                    ' Ordinal 34, a Boolean in the same run.
                    _ColumnRecurrenceDoNotApplyForJustRemindMeProp = New TableColumn(StringTable.Get(3400), GetType(Boolean), 34, StringTable.Get(3684), False, Nothing, True, False, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnRecurrenceDoNotApplyForJustRemindMeProp
            End Get
        End Property
        Private Shared _ColumnRecurrenceDoNotApplyForJustRemindMeProp As TableColumn

        Public Shared ReadOnly Property RecurrenceDoNotApplyForSubtasks As TableColumn
            Get
                If _ColumnRecurrenceDoNotApplyForSubtasksProp Is Nothing Then
                    ' Ordinal 35, a Boolean in the same run.
                    _ColumnRecurrenceDoNotApplyForSubtasksProp = New TableColumn(StringTable.Get(3400), GetType(Boolean), 35, StringTable.Get(3763), False, Nothing, True, False, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnRecurrenceDoNotApplyForSubtasksProp
            End Get
        End Property
        Private Shared _ColumnRecurrenceDoNotApplyForSubtasksProp As TableColumn

        Public Shared ReadOnly Property RecurrenceApplyImmediate As TableColumn
            Get
                If _ColumnRecurrenceApplyImmediateProp Is Nothing Then
                    ' Ordinal 36, the last Boolean before the three Long columns.
                    _ColumnRecurrenceApplyImmediateProp = New TableColumn(StringTable.Get(3400), GetType(Boolean), 36, StringTable.Get(3796), False, Nothing, True, False, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnRecurrenceApplyImmediateProp
            End Get
        End Property
        Private Shared _ColumnRecurrenceApplyImmediateProp As TableColumn

        Public Shared ReadOnly Property WorkTimeStartTicks As TableColumn
            Get
                If _ColumnWorkTimeStartTicksProp Is Nothing Then
                    ' Ordinal 37, the first of three Long columns with ordinals 37 to 39, each
                    ' exposed as a LongColumn.
                    _ColumnWorkTimeStartTicksProp = New TableColumn(StringTable.Get(3400), GetType(Long), 37, StringTable.Get(3827), False, Nothing, True, False, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnWorkTimeStartTicksProp
            End Get
        End Property
        Private Shared _ColumnWorkTimeStartTicksProp As TableColumn

        Public Shared ReadOnly Property WorkTimeEndTicks As TableColumn
            Get
                If _ColumnWorkTimeEndTicksProp Is Nothing Then
                    ' Ordinal 38, built like WorkTimeStartTicks.
                    _ColumnWorkTimeEndTicksProp = New TableColumn(StringTable.Get(3400), GetType(Long), 38, StringTable.Get(3813), False, Nothing, True, False, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnWorkTimeEndTicksProp
            End Get
        End Property
        Private Shared _ColumnWorkTimeEndTicksProp As TableColumn

        Public Shared ReadOnly Property HoursPerWorkDayTicks As TableColumn
            Get
                If _ColumnHoursPerWorkDayTicksProp Is Nothing Then
                    ' Ordinal 39, the last of the three Long columns.
                    _ColumnHoursPerWorkDayTicksProp = New TableColumn(StringTable.Get(3400), GetType(Long), 39, StringTable.Get(4361), False, Nothing, True, False, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnHoursPerWorkDayTicksProp
            End Get
        End Property
        Private Shared _ColumnHoursPerWorkDayTicksProp As TableColumn

        Public Shared ReadOnly Property WeekRule As TableColumn
            Get
                If _ColumnWeekRuleProp Is Nothing Then
                    ' Ordinal 40, the highest. The type is a nullable
                    ' System.Globalization.CalendarWeekRule, so the seventh argument is False and
                    ' SettingsMap requests a NullableEnumColumn. A missing value is allowed here,
                    ' unlike the non-nullable enum columns at 10, 14 and 30.
                    _ColumnWeekRuleProp = New TableColumn(StringTable.Get(3400), GetType(System.Globalization.CalendarWeekRule?), 40, StringTable.Get(4406), False, Nothing, False, False, New ColumnOptions(AccessorType.Default))
                End If
                Return _ColumnWeekRuleProp
            End Get
        End Property
        Private Shared _ColumnWeekRuleProp As TableColumn

    End Class
#End Region

    ''' <summary>
    ''' Each property asks the base for the column at its ordinal on first read and caches the
    ''' result in its own field. The requested wrapper type follows the column's type: Guid gives
    ''' GuidColumn, Guid? gives IParentFilter, String gives StringColumn, Long gives LongColumn,
    ''' Boolean gives BoolColumn, a non-nullable enum gives EnumColumn, a nullable enum gives
    ''' NullableEnumColumn and DateTime? gives NullableDateTimeColumn.
    ''' </summary>
    Public NotInheritable Class SettingsMap
        Inherits IColumnSet(Of RecurrenceSettings)

        ''' <summary>
        ''' Every cache field below starts as Nothing and is set by its property the first time that
        ''' property is read.
        ''' </summary>
        Private _guid As GuidColumn(Of RecurrenceSettings)
        Private _emailTemplateBody As StringColumn(Of RecurrenceSettings)
        Private _emailTemplateSubject As StringColumn(Of RecurrenceSettings)
        Private _emailLastBcc As StringColumn(Of RecurrenceSettings)
        Private _defaultPriorityGuid As GuidColumn(Of RecurrenceSettings)
        Private _defaultTimeEstimate As LongColumn(Of RecurrenceSettings)
        Private _defaultStatusGuid As GuidColumn(Of RecurrenceSettings)
        Private _checkedStatusGuid As IParentFilter(Of RecurrenceSettings)
        Private _uncheckedStatusGuid As IParentFilter(Of RecurrenceSettings)
        Private _defaultContactGuid As IParentFilter(Of RecurrenceSettings)
        Private _defaultToDoListMode As EnumColumn(Of RecurrenceSettings)
        Private _defaultToDoListGuid As IParentFilter(Of RecurrenceSettings)
        Private _lastToDoListGuid As IParentFilter(Of RecurrenceSettings)
        Private _useDefaultToDoListForTasksAddedGloballySettings As BoolColumn(Of RecurrenceSettings)
        Private _defaultToDoListForTasksAddedGloballyMode As EnumColumn(Of RecurrenceSettings)
        Private _defaultToDoListForTasksAddedGloballyGuid As IParentFilter(Of RecurrenceSettings)
        Private _lastTreeGuid As IParentFilter(Of RecurrenceSettings)
        Private _lastFilterGuid As IParentFilter(Of RecurrenceSettings)
        Private _defaultTypeGuid As IParentFilter(Of RecurrenceSettings)
        Private _lastTypeGuid As IParentFilter(Of RecurrenceSettings)
        Private _defaultTypeIsLast As BoolColumn(Of RecurrenceSettings)
        Private _defaultContextGuid As IParentFilter(Of RecurrenceSettings)
        Private _lastContextGuid As IParentFilter(Of RecurrenceSettings)
        Private _defaultContextIsLast As BoolColumn(Of RecurrenceSettings)
        Private _sortList As StringColumn(Of RecurrenceSettings)
        Private _treeAutoSort As BoolColumn(Of RecurrenceSettings)
        Private _transactionStartUtcTime As NullableDateTimeColumn(Of RecurrenceSettings)
        Private _printStep3FilterGuid As IParentFilter(Of RecurrenceSettings)
        Private _findTasksFilterGuid As IParentFilter(Of RecurrenceSettings)
        Private _recurrenceSetStartDate As BoolColumn(Of RecurrenceSettings)
        Private _recurrenceSetDueDateMode As EnumColumn(Of RecurrenceSettings)
        Private _recurrenceClearCompletionDate As BoolColumn(Of RecurrenceSettings)
        Private _recurrenceClearPercentDone As BoolColumn(Of RecurrenceSettings)
        Private _recurrenceClearTimeSpent As BoolColumn(Of RecurrenceSettings)
        Private _recurrenceDoNotApplyForJustRemindMe As BoolColumn(Of RecurrenceSettings)
        Private _recurrenceDoNotApplyForSubtasks As BoolColumn(Of RecurrenceSettings)
        Private _recurrenceApplyImmediate As BoolColumn(Of RecurrenceSettings)
        Private _workTimeStartTicks As LongColumn(Of RecurrenceSettings)
        Private _workTimeEndTicks As LongColumn(Of RecurrenceSettings)
        Private _hoursPerWorkDayTicks As LongColumn(Of RecurrenceSettings)
        Private _weekRule As NullableEnumColumn(Of RecurrenceSettings)

        ''' <summary>
        ''' Hands the owning entity to the base. No column is fetched here, because each one is
        ''' requested only when its property is first read.
        ''' </summary>
        Public Sub New(ByVal owner As SettingsEntity)
            MyBase.New(owner)
        End Sub

        ''' <summary>
        ''' The only accessor declared Overrides, because the base declares Guid. It requests index
        ''' 0, the key column.
        ''' </summary>
        Public Overrides ReadOnly Property Guid As GuidColumn(Of RecurrenceSettings)
            Get
                If _guid Is Nothing Then
                    ' The index passed to GetColumn must equal the TableColumn ordinal. The same
                    ' pairing holds for every property below.
                    _guid = GetColumn(Of GuidColumn(Of RecurrenceSettings))(0)
                End If
                Return _guid
            End Get
        End Property

        Public ReadOnly Property EmailTemplateBody As StringColumn(Of RecurrenceSettings)
            Get
                If _emailTemplateBody Is Nothing Then
                    _emailTemplateBody = GetColumn(Of StringColumn(Of RecurrenceSettings))(1)
                End If
                Return _emailTemplateBody
            End Get
        End Property

        Public ReadOnly Property EmailTemplateSubject As StringColumn(Of RecurrenceSettings)
            Get
                If _emailTemplateSubject Is Nothing Then
                    _emailTemplateSubject = GetColumn(Of StringColumn(Of RecurrenceSettings))(2)
                End If
                Return _emailTemplateSubject
            End Get
        End Property

        Public ReadOnly Property EmailLastBcc As StringColumn(Of RecurrenceSettings)
            Get
                If _emailLastBcc Is Nothing Then
                    _emailLastBcc = GetColumn(Of StringColumn(Of RecurrenceSettings))(3)
                End If
                Return _emailLastBcc
            End Get
        End Property

        Public ReadOnly Property DefaultPriorityGuid As GuidColumn(Of RecurrenceSettings)
            Get
                If _defaultPriorityGuid Is Nothing Then
                    ' A GuidColumn is used rather than an IParentFilter, even though this column
                    ' has a reference format, because its type is plain Guid.
                    _defaultPriorityGuid = GetColumn(Of GuidColumn(Of RecurrenceSettings))(4)
                End If
                Return _defaultPriorityGuid
            End Get
        End Property

        Public ReadOnly Property DefaultTimeEstimate As LongColumn(Of RecurrenceSettings)
            Get
                If _defaultTimeEstimate Is Nothing Then
                    _defaultTimeEstimate = GetColumn(Of LongColumn(Of RecurrenceSettings))(5)
                End If
                Return _defaultTimeEstimate
            End Get
        End Property

        Public ReadOnly Property DefaultStatusGuid As GuidColumn(Of RecurrenceSettings)
            Get
                If _defaultStatusGuid Is Nothing Then
                    ' Also a GuidColumn, for the same reason as DefaultPriorityGuid: the column
                    ' type is non-nullable Guid.
                    _defaultStatusGuid = GetColumn(Of GuidColumn(Of RecurrenceSettings))(6)
                End If
                Return _defaultStatusGuid
            End Get
        End Property

        Public ReadOnly Property CheckedStatusGuid As IParentFilter(Of RecurrenceSettings)
            Get
                If _checkedStatusGuid Is Nothing Then
                    ' Every Guid? reference column in this map is requested as an IParentFilter.
                    ' That applies to indexes 7, 8, 9, 11, 12, 15, 16, 17, 18, 19, 21, 22, 27 and
                    ' 28.
                    _checkedStatusGuid = GetColumn(Of IParentFilter(Of RecurrenceSettings))(7)
                End If
                Return _checkedStatusGuid
            End Get
        End Property

        Public ReadOnly Property UncheckedStatusGuid As IParentFilter(Of RecurrenceSettings)
            Get
                If _uncheckedStatusGuid Is Nothing Then
                    _uncheckedStatusGuid = GetColumn(Of IParentFilter(Of RecurrenceSettings))(8)
                End If
                Return _uncheckedStatusGuid
            End Get
        End Property

        Public ReadOnly Property DefaultContactGuid As IParentFilter(Of RecurrenceSettings)
            Get
                If _defaultContactGuid Is Nothing Then
                    _defaultContactGuid = GetColumn(Of IParentFilter(Of RecurrenceSettings))(9)
                End If
                Return _defaultContactGuid
            End Get
        End Property

        Public ReadOnly Property DefaultToDoListMode As EnumColumn(Of RecurrenceSettings)
            Get
                If _defaultToDoListMode Is Nothing Then
                    ' The index 10 matches the position where the shared constructor added
                    ' DefaultToDoListMode, so the cached EnumColumn wraps that descriptor.
                    _defaultToDoListMode = GetColumn(Of EnumColumn(Of RecurrenceSettings))(10)
                End If
                Return _defaultToDoListMode
            End Get
        End Property

        Public ReadOnly Property DefaultToDoListGuid As IParentFilter(Of RecurrenceSettings)
            Get
                If _defaultToDoListGuid Is Nothing Then
                    _defaultToDoListGuid = GetColumn(Of IParentFilter(Of RecurrenceSettings))(11)
                End If
                Return _defaultToDoListGuid
            End Get
        End Property

        Public ReadOnly Property LastToDoListGuid As IParentFilter(Of RecurrenceSettings)
            Get
                If _lastToDoListGuid Is Nothing Then
                    _lastToDoListGuid = GetColumn(Of IParentFilter(Of RecurrenceSettings))(12)
                End If
                Return _lastToDoListGuid
            End Get
        End Property

        Public ReadOnly Property UseDefaultToDoListForTasksAddedGloballySettings As BoolColumn(Of RecurrenceSettings)
            Get
                If _useDefaultToDoListForTasksAddedGloballySettings Is Nothing Then
                    _useDefaultToDoListForTasksAddedGloballySettings = GetColumn(Of BoolColumn(Of RecurrenceSettings))(13)
                End If
                Return _useDefaultToDoListForTasksAddedGloballySettings
            End Get
        End Property

        Public ReadOnly Property DefaultToDoListForTasksAddedGloballyMode As EnumColumn(Of RecurrenceSettings)
            Get
                If _defaultToDoListForTasksAddedGloballyMode Is Nothing Then
                    _defaultToDoListForTasksAddedGloballyMode = GetColumn(Of EnumColumn(Of RecurrenceSettings))(14)
                End If
                Return _defaultToDoListForTasksAddedGloballyMode
            End Get
        End Property

        Public ReadOnly Property DefaultToDoListForTasksAddedGloballyGuid As IParentFilter(Of RecurrenceSettings)
            Get
                If _defaultToDoListForTasksAddedGloballyGuid Is Nothing Then
                    _defaultToDoListForTasksAddedGloballyGuid = GetColumn(Of IParentFilter(Of RecurrenceSettings))(15)
                End If
                Return _defaultToDoListForTasksAddedGloballyGuid
            End Get
        End Property

        Public ReadOnly Property LastTreeGuid As IParentFilter(Of RecurrenceSettings)
            Get
                If _lastTreeGuid Is Nothing Then
                    _lastTreeGuid = GetColumn(Of IParentFilter(Of RecurrenceSettings))(16)
                End If
                Return _lastTreeGuid
            End Get
        End Property

        Public ReadOnly Property LastFilterGuid As IParentFilter(Of RecurrenceSettings)
            Get
                If _lastFilterGuid Is Nothing Then
                    _lastFilterGuid = GetColumn(Of IParentFilter(Of RecurrenceSettings))(17)
                End If
                Return _lastFilterGuid
            End Get
        End Property

        Public ReadOnly Property DefaultTypeGuid As IParentFilter(Of RecurrenceSettings)
            Get
                If _defaultTypeGuid Is Nothing Then
                    _defaultTypeGuid = GetColumn(Of IParentFilter(Of RecurrenceSettings))(18)
                End If
                Return _defaultTypeGuid
            End Get
        End Property

        Public ReadOnly Property LastTypeGuid As IParentFilter(Of RecurrenceSettings)
            Get
                If _lastTypeGuid Is Nothing Then
                    _lastTypeGuid = GetColumn(Of IParentFilter(Of RecurrenceSettings))(19)
                End If
                Return _lastTypeGuid
            End Get
        End Property

        Public ReadOnly Property DefaultTypeIsLast As BoolColumn(Of RecurrenceSettings)
            Get
                If _defaultTypeIsLast Is Nothing Then
                    _defaultTypeIsLast = GetColumn(Of BoolColumn(Of RecurrenceSettings))(20)
                End If
                Return _defaultTypeIsLast
            End Get
        End Property

        Public ReadOnly Property DefaultContextGuid As IParentFilter(Of RecurrenceSettings)
            Get
                If _defaultContextGuid Is Nothing Then
                    _defaultContextGuid = GetColumn(Of IParentFilter(Of RecurrenceSettings))(21)
                End If
                Return _defaultContextGuid
            End Get
        End Property

        Public ReadOnly Property LastContextGuid As IParentFilter(Of RecurrenceSettings)
            Get
                If _lastContextGuid Is Nothing Then
                    _lastContextGuid = GetColumn(Of IParentFilter(Of RecurrenceSettings))(22)
                End If
                Return _lastContextGuid
            End Get
        End Property

        Public ReadOnly Property DefaultContextIsLast As BoolColumn(Of RecurrenceSettings)
            Get
                If _defaultContextIsLast Is Nothing Then
                    _defaultContextIsLast = GetColumn(Of BoolColumn(Of RecurrenceSettings))(23)
                End If
                Return _defaultContextIsLast
            End Get
        End Property

        Public ReadOnly Property SortList As StringColumn(Of RecurrenceSettings)
            Get
                If _sortList Is Nothing Then
                    _sortList = GetColumn(Of StringColumn(Of RecurrenceSettings))(24)
                End If
                Return _sortList
            End Get
        End Property

        Public ReadOnly Property TreeAutoSort As BoolColumn(Of RecurrenceSettings)
            Get
                If _treeAutoSort Is Nothing Then
                    _treeAutoSort = GetColumn(Of BoolColumn(Of RecurrenceSettings))(25)
                End If
                Return _treeAutoSort
            End Get
        End Property

        Public ReadOnly Property TransactionStartUtcTime As NullableDateTimeColumn(Of RecurrenceSettings)
            Get
                If _transactionStartUtcTime Is Nothing Then
                    ' The index 26 matches the DateTime? definition, the only column requested as
                    ' a NullableDateTimeColumn.
                    _transactionStartUtcTime = GetColumn(Of NullableDateTimeColumn(Of RecurrenceSettings))(26)
                End If
                Return _transactionStartUtcTime
            End Get
        End Property

        Public ReadOnly Property PrintStep3FilterGuid As IParentFilter(Of RecurrenceSettings)
            Get
                If _printStep3FilterGuid Is Nothing Then
                    _printStep3FilterGuid = GetColumn(Of IParentFilter(Of RecurrenceSettings))(27)
                End If
                Return _printStep3FilterGuid
            End Get
        End Property

        Public ReadOnly Property FindTasksFilterGuid As IParentFilter(Of RecurrenceSettings)
            Get
                If _findTasksFilterGuid Is Nothing Then
                    _findTasksFilterGuid = GetColumn(Of IParentFilter(Of RecurrenceSettings))(28)
                End If
                Return _findTasksFilterGuid
            End Get
        End Property

        Public ReadOnly Property RecurrenceSetStartDate As BoolColumn(Of RecurrenceSettings)
            Get
                If _recurrenceSetStartDate Is Nothing Then
                    _recurrenceSetStartDate = GetColumn(Of BoolColumn(Of RecurrenceSettings))(29)
                End If
                Return _recurrenceSetStartDate
            End Get
        End Property

        Public ReadOnly Property RecurrenceSetDueDateMode As EnumColumn(Of RecurrenceSettings)
            Get
                If _recurrenceSetDueDateMode Is Nothing Then
                    ' Index 30 is requested as an EnumColumn, matching its non-nullable enum
                    ' definition.
                    _recurrenceSetDueDateMode = GetColumn(Of EnumColumn(Of RecurrenceSettings))(30)
                End If
                Return _recurrenceSetDueDateMode
            End Get
        End Property

        Public ReadOnly Property RecurrenceClearCompletionDate As BoolColumn(Of RecurrenceSettings)
            Get
                If _recurrenceClearCompletionDate Is Nothing Then
                    _recurrenceClearCompletionDate = GetColumn(Of BoolColumn(Of RecurrenceSettings))(31)
                End If
                Return _recurrenceClearCompletionDate
            End Get
        End Property

        Public ReadOnly Property RecurrenceClearPercentDone As BoolColumn(Of RecurrenceSettings)
            Get
                If _recurrenceClearPercentDone Is Nothing Then
                    _recurrenceClearPercentDone = GetColumn(Of BoolColumn(Of RecurrenceSettings))(32)
                End If
                Return _recurrenceClearPercentDone
            End Get
        End Property

        Public ReadOnly Property RecurrenceClearTimeSpent As BoolColumn(Of RecurrenceSettings)
            Get
                If _recurrenceClearTimeSpent Is Nothing Then
                    _recurrenceClearTimeSpent = GetColumn(Of BoolColumn(Of RecurrenceSettings))(33)
                End If
                Return _recurrenceClearTimeSpent
            End Get
        End Property

        Public ReadOnly Property RecurrenceDoNotApplyForJustRemindMe As BoolColumn(Of RecurrenceSettings)
            Get
                If _recurrenceDoNotApplyForJustRemindMe Is Nothing Then
                    _recurrenceDoNotApplyForJustRemindMe = GetColumn(Of BoolColumn(Of RecurrenceSettings))(34)
                End If
                Return _recurrenceDoNotApplyForJustRemindMe
            End Get
        End Property

        Public ReadOnly Property RecurrenceDoNotApplyForSubtasks As BoolColumn(Of RecurrenceSettings)
            Get
                If _recurrenceDoNotApplyForSubtasks Is Nothing Then
                    _recurrenceDoNotApplyForSubtasks = GetColumn(Of BoolColumn(Of RecurrenceSettings))(35)
                End If
                Return _recurrenceDoNotApplyForSubtasks
            End Get
        End Property

        Public ReadOnly Property RecurrenceApplyImmediate As BoolColumn(Of RecurrenceSettings)
            Get
                If _recurrenceApplyImmediate Is Nothing Then
                    _recurrenceApplyImmediate = GetColumn(Of BoolColumn(Of RecurrenceSettings))(36)
                End If
                Return _recurrenceApplyImmediate
            End Get
        End Property

        Public ReadOnly Property WorkTimeStartTicks As LongColumn(Of RecurrenceSettings)
            Get
                If _workTimeStartTicks Is Nothing Then
                    _workTimeStartTicks = GetColumn(Of LongColumn(Of RecurrenceSettings))(37)
                End If
                Return _workTimeStartTicks
            End Get
        End Property

        Public ReadOnly Property WorkTimeEndTicks As LongColumn(Of RecurrenceSettings)
            Get
                If _workTimeEndTicks Is Nothing Then
                    _workTimeEndTicks = GetColumn(Of LongColumn(Of RecurrenceSettings))(38)
                End If
                Return _workTimeEndTicks
            End Get
        End Property

        Public ReadOnly Property HoursPerWorkDayTicks As LongColumn(Of RecurrenceSettings)
            Get
                If _hoursPerWorkDayTicks Is Nothing Then
                    ' Index 39 is the last of the three LongColumn requests.
                    _hoursPerWorkDayTicks = GetColumn(Of LongColumn(Of RecurrenceSettings))(39)
                End If
                Return _hoursPerWorkDayTicks
            End Get
        End Property

        Public ReadOnly Property WeekRule As NullableEnumColumn(Of RecurrenceSettings)
            Get
                If _weekRule Is Nothing Then
                    ' Index 40 is the final column. If a column is appended, it needs its own
                    ' field, its own property requesting index 41, and a matching ColumnIndex
                    ' entry.
                    _weekRule = GetColumn(Of NullableEnumColumn(Of RecurrenceSettings))(40)
                End If
                Return _weekRule
            End Get
        End Property

    End Class

#Region "Order by stuff"
    ''' <summary>
    ''' Each value equals the ordinal of the column with the matching name, so the values can be
    ''' used wherever a column ordinal is expected. The names keep their numeric suffixes exactly as
    ''' declared.
    ''' </summary>
    Public Enum ColumnIndex As Integer
        ''' <summary>
        ''' Value 0, the key column that GetId reads.
        ''' </summary>
        Guid9 = 0
        EmailTemplateBody2 = 1
        EmailTemplateSubject2 = 2
        EmailLastBcc2 = 3
        DefaultPriorityGuid2 = 4
        DefaultTimeEstimate2 = 5
        DefaultStatusGuid2 = 6
        CheckedStatusGuid2 = 7
        UncheckedStatusGuid2 = 8
        DefaultContactGuid2 = 9
        DefaultToDoListMode2 = 10
        DefaultToDoListGuid2 = 11
        LastToDoListGuid2 = 12
        UseDefaultToDoListForTasksAddedGloballySettings2 = 13
        DefaultToDoListForTasksAddedGloballyMode2 = 14
        DefaultToDoListForTasksAddedGloballyGuid2 = 15
        LastTreeGuid2 = 16
        LastFilterGuid2 = 17
        DefaultTypeGuid2 = 18
        LastTypeGuid2 = 19
        DefaultTypeIsLast2 = 20
        DefaultContextGuid2 = 21
        LastContextGuid2 = 22
        DefaultContextIsLast2 = 23
        SortList2 = 24
        TreeAutoSort2 = 25
        ''' <summary>
        ''' Value 26 matches TransactionStartUtcTime's ordinal and the index SettingsMap requests
        ''' for it.
        ''' </summary>
        TransactionStartUtcTime2 = 26
        PrintStep3FilterGuid2 = 27
        FindTasksFilterGuid2 = 28
        RecurrenceSetStartDate2 = 29
        RecurrenceSetDueDateMode2 = 30
        RecurrenceClearCompletionDate2 = 31
        RecurrenceClearPercentDone2 = 32
        RecurrenceClearTimeSpent2 = 33
        RecurrenceDoNotApplyForJustRemindMe2 = 34
        RecurrenceDoNotApplyForSubtasks2 = 35
        RecurrenceApplyImmediate2 = 36
        WorkTimeStartTicks2 = 37
        WorkTimeEndTicks2 = 38
        HoursPerWorkDayTicks2 = 39
        ''' <summary>
        ''' Value 40, the last ordinal. Adding a column means adding an entry here with the next
        ''' value, 41.
        ''' </summary>
        WeekRule2 = 40
    End Enum
#End Region

End Class
