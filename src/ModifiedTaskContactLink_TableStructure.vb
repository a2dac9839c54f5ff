''' <summary>
''' The columns of the settings, ordinals 0 to 40, each built on its first read.
''' </summary>
Friend Class ModifiedTaskContactLink_TableStructure
    Inherits ColumnSet2

    ''' <summary>
    ''' Backing fields of the column properties below, one for each ordinal from 0 to 40. Each stays
    ''' Nothing until its property is first read. From then on it holds the one ColumnDefinition2
    ''' that every later read of that property returns, so the fields are filled one by one as the
    ''' columns are first used.
    ''' </summary>
    Private _guid As ColumnDefinition2
    Private _emailTemplateBody As ColumnDefinition2
    Private _emailTemplateSubject As ColumnDefinition2
    Private _emailLastBcc As ColumnDefinition2
    Private _defaultPriorityGuid As ColumnDefinition2
    Private _defaultTimeEstimate As ColumnDefinition2
    Private _defaultStatusGuid As ColumnDefinition2
    Private _checkedStatusGuid As ColumnDefinition2
    Private _uncheckedStatusGuid As ColumnDefinition2
    Private _defaultContactGuid As ColumnDefinition2
    Private _defaultToDoListMode As ColumnDefinition2
    Private _defaultToDoListGuid As ColumnDefinition2
    Private _lastToDoListGuid As ColumnDefinition2
    Private _useDefaultToDoListForTasksAddedGloballySettings As ColumnDefinition2
    Private _defaultToDoListForTasksAddedGloballyMode As ColumnDefinition2
    Private _defaultToDoListForTasksAddedGloballyGuid As ColumnDefinition2
    Private _lastTreeGuid As ColumnDefinition2
    Private _lastFilterGuid As ColumnDefinition2
    Private _defaultTypeGuid As ColumnDefinition2
    Private _lastTypeGuid As ColumnDefinition2
    Private _defaultTypeIsLast As ColumnDefinition2
    Private _defaultContextGuid As ColumnDefinition2
    Private _lastContextGuid As ColumnDefinition2
    Private _defaultContextIsLast As ColumnDefinition2
    Private _sortList As ColumnDefinition2
    Private _treeAutoSort As ColumnDefinition2
    Private _transactionStartUtcTime As ColumnDefinition2
    Private _printStep3FilterGuid As ColumnDefinition2
    Private _findTasksFilterGuid As ColumnDefinition2
    Private _recurrenceSetStartDate As ColumnDefinition2
    Private _recurrenceSetDueDateMode As ColumnDefinition2
    Private _recurrenceClearCompletionDate As ColumnDefinition2
    Private _recurrenceClearPercentDone As ColumnDefinition2
    Private _recurrenceClearTimeSpent As ColumnDefinition2
    Private _recurrenceDoNotApplyForJustRemindMe As ColumnDefinition2
    Private _recurrenceDoNotApplyForSubtasks As ColumnDefinition2
    Private _recurrenceApplyImmediate As ColumnDefinition2
    Private _workTimeStartTicks As ColumnDefinition2
    Private _workTimeEndTicks As ColumnDefinition2
    Private _hoursPerWorkDayTicks As ColumnDefinition2
    Private _weekRule As ColumnDefinition2

    ''' <summary>
    ''' Every property in this class follows one pattern. On its first read it creates the column
    ''' from Me.Owner, a name read from StringTable, a fixed ordinal and an AccessorType, and stores
    ''' it in its own field. Later reads return that same object, so two reads of one property on
    ''' one instance give the same column.
    ''' </summary>
    Public ReadOnly Property Guid As ColumnDefinition2
        Get
            ' Ordinal 0 is the first entry of GetColumns. The StringTable index only supplies the
            ' name and is not tied to the ordinal, which comes only from the third argument.
            If _guid Is Nothing Then _guid = New ColumnDefinition2(Me.Owner, StringTable.a(995), 0, AccessorType.NotNull)
            Return _guid
        End Get
    End Property

    ''' <summary>
    ''' Ordinals 1 to 6 follow, and all of them are built with AccessorType.NotNull, like ordinal 0.
    ''' Ordinals 0 to 6 are the first run of NotNull columns, seven in all.
    ''' </summary>
    Public ReadOnly Property EmailTemplateBody As ColumnDefinition2
        Get
            If _emailTemplateBody Is Nothing Then _emailTemplateBody = New ColumnDefinition2(Me.Owner, StringTable.a(3393), 1, AccessorType.NotNull)
            Return _emailTemplateBody
        End Get
    End Property

    Public ReadOnly Property EmailTemplateSubject As ColumnDefinition2
        Get
            If _emailTemplateSubject Is Nothing Then _emailTemplateSubject = New ColumnDefinition2(Me.Owner, StringTable.a(3445), 2, AccessorType.NotNull)
            Return _emailTemplateSubject
        End Get
    End Property

    ''' <summary>
    ''' Ordinal 3 is built NotNull. Its name comes from StringTable like every other column's, so
    ''' the text the column is known by in the table is kept there and not in this class.
    ''' </summary>
    Public ReadOnly Property EmailLastBcc As ColumnDefinition2
        Get
            If _emailLastBcc Is Nothing Then _emailLastBcc = New ColumnDefinition2(Me.Owner, StringTable.a(3484), 3, AccessorType.NotNull)
            Return _emailLastBcc
        End Get
    End Property

    Public ReadOnly Property DefaultPriorityGuid As ColumnDefinition2
        Get
            If _defaultPriorityGuid Is Nothing Then _defaultPriorityGuid = New ColumnDefinition2(Me.Owner, StringTable.a(3471), 4, AccessorType.NotNull)
            Return _defaultPriorityGuid
        End Get
    End Property

    Public ReadOnly Property DefaultTimeEstimate As ColumnDefinition2
        Get
            If _defaultTimeEstimate Is Nothing Then _defaultTimeEstimate = New ColumnDefinition2(Me.Owner, StringTable.a(3505), 5, AccessorType.NotNull)
            Return _defaultTimeEstimate
        End Get
    End Property

    Public ReadOnly Property DefaultStatusGuid As ColumnDefinition2
        Get
            If _defaultStatusGuid Is Nothing Then _defaultStatusGuid = New ColumnDefinition2(Me.Owner, StringTable.a(3547), 6, AccessorType.NotNull)
            Return _defaultStatusGuid
        End Get
    End Property

    ''' <summary>
    ''' Ordinal 7 is the first column built with AccessorType.Nullable. Ordinals 8 and 9 are
    ''' Nullable as well, and then 10 goes back to NotNull.
    ''' </summary>
    Public ReadOnly Property CheckedStatusGuid As ColumnDefinition2
        Get
            If _checkedStatusGuid Is Nothing Then _checkedStatusGuid = New ColumnDefinition2(Me.Owner, StringTable.a(3535), 7, AccessorType.Nullable)
            Return _checkedStatusGuid
        End Get
    End Property

    Public ReadOnly Property UncheckedStatusGuid As ColumnDefinition2
        Get
            If _uncheckedStatusGuid Is Nothing Then _uncheckedStatusGuid = New ColumnDefinition2(Me.Owner, StringTable.a(3571), 8, AccessorType.Nullable)
            Return _uncheckedStatusGuid
        End Get
    End Property

    ''' <summary>
    ''' Ordinal 9 is the last of the Nullable run from 7 to 9, while DefaultStatusGuid at ordinal 6
    ''' is NotNull. The accessor type is chosen for each column by itself.
    ''' </summary>
    Public ReadOnly Property DefaultContactGuid As ColumnDefinition2
        Get
            If _defaultContactGuid Is Nothing Then _defaultContactGuid = New ColumnDefinition2(Me.Owner, StringTable.a(3557), 9, AccessorType.Nullable)
            Return _defaultContactGuid
        End Get
    End Property

    ''' <summary>
    ''' Ordinal 10 is NotNull, while 11 and 12 next to it are Nullable. The accessor type is set
    ''' column by column and does not follow from the ordinal or from the property name.
    ''' </summary>
    Public ReadOnly Property DefaultToDoListMode As ColumnDefinition2
        Get
            If _defaultToDoListMode Is Nothing Then _defaultToDoListMode = New ColumnDefinition2(Me.Owner, StringTable.a(3086), 10, AccessorType.NotNull)
            Return _defaultToDoListMode
        End Get
    End Property

    ''' <summary>
    ''' Ordinal 11 is Nullable, although DefaultToDoListMode just before it is NotNull.
    ''' </summary>
    Public ReadOnly Property DefaultToDoListGuid As ColumnDefinition2
        Get
            If _defaultToDoListGuid Is Nothing Then _defaultToDoListGuid = New ColumnDefinition2(Me.Owner, StringTable.a(3126), 11, AccessorType.Nullable)
            Return _defaultToDoListGuid
        End Get
    End Property

    Public ReadOnly Property LastToDoListGuid As ColumnDefinition2
        Get
            If _lastToDoListGuid Is Nothing Then _lastToDoListGuid = New ColumnDefinition2(Me.Owner, StringTable.a(3166), 12, AccessorType.Nullable)
            Return _lastToDoListGuid
        End Get
    End Property

    Public ReadOnly Property UseDefaultToDoListForTasksAddedGloballySettings As ColumnDefinition2
        Get
            ' Ordinal 13 is NotNull, and so is 14 after it. The test and the assignment both name
            ' this field; if they named different fields, every read would build a new column.
            If _useDefaultToDoListForTasksAddedGloballySettings Is Nothing Then _useDefaultToDoListForTasksAddedGloballySettings = New ColumnDefinition2(Me.Owner, StringTable.a(3139), 13, AccessorType.NotNull)
            Return _useDefaultToDoListForTasksAddedGloballySettings
        End Get
    End Property

    Public ReadOnly Property DefaultToDoListForTasksAddedGloballyMode As ColumnDefinition2
        Get
            If _defaultToDoListForTasksAddedGloballyMode Is Nothing Then _defaultToDoListForTasksAddedGloballyMode = New ColumnDefinition2(Me.Owner, StringTable.a(3208), 14, AccessorType.NotNull)
            Return _defaultToDoListForTasksAddedGloballyMode
        End Get
    End Property

    ''' <summary>
    ''' Ordinal 15 opens the Nullable run from 15 to 19. At five columns, it is the longest Nullable
    ''' run in the set.
    ''' </summary>
    Public ReadOnly Property DefaultToDoListForTasksAddedGloballyGuid As ColumnDefinition2
        Get
            If _defaultToDoListForTasksAddedGloballyGuid Is Nothing Then _defaultToDoListForTasksAddedGloballyGuid = New ColumnDefinition2(Me.Owner, StringTable.a(3289), 15, AccessorType.Nullable)
            Return _defaultToDoListForTasksAddedGloballyGuid
        End Get
    End Property

    Public ReadOnly Property LastTreeGuid As ColumnDefinition2
        Get
            If _lastTreeGuid Is Nothing Then _lastTreeGuid = New ColumnDefinition2(Me.Owner, StringTable.a(3310), 16, AccessorType.Nullable)
            Return _lastTreeGuid
        End Get
    End Property

    ''' <summary>
    ''' Ordinal 17 is in the middle of the Nullable run from 15 to 19.
    ''' </summary>
    Public ReadOnly Property LastFilterGuid As ColumnDefinition2
        Get
            If _lastFilterGuid Is Nothing Then _lastFilterGuid = New ColumnDefinition2(Me.Owner, StringTable.a(3865), 17, AccessorType.Nullable)
            Return _lastFilterGuid
        End Get
    End Property

    Public ReadOnly Property DefaultTypeGuid As ColumnDefinition2
        Get
            If _defaultTypeGuid Is Nothing Then _defaultTypeGuid = New ColumnDefinition2(Me.Owner, StringTable.a(3854), 18, AccessorType.Nullable)
            Return _defaultTypeGuid
        End Get
    End Property

    Public ReadOnly Property LastTypeGuid As ColumnDefinition2
        Get
            If _lastTypeGuid Is Nothing Then _lastTypeGuid = New ColumnDefinition2(Me.Owner, StringTable.a(3900), 19, AccessorType.Nullable)
            Return _lastTypeGuid
        End Get
    End Property

    ''' <summary>
    ''' Ordinal 20 is a single NotNull column between two Nullable runs, 15 to 19 and 21 to 22.
    ''' </summary>
    Public ReadOnly Property DefaultTypeIsLast As ColumnDefinition2
        Get
            If _defaultTypeIsLast Is Nothing Then _defaultTypeIsLast = New ColumnDefinition2(Me.Owner, StringTable.a(3887), 20, AccessorType.NotNull)
            Return _defaultTypeIsLast
        End Get
    End Property

    Public ReadOnly Property DefaultContextGuid As ColumnDefinition2
        Get
            If _defaultContextGuid Is Nothing Then _defaultContextGuid = New ColumnDefinition2(Me.Owner, StringTable.a(3920), 21, AccessorType.Nullable)
            Return _defaultContextGuid
        End Get
    End Property

    Public ReadOnly Property LastContextGuid As ColumnDefinition2
        Get
            If _lastContextGuid Is Nothing Then _lastContextGuid = New ColumnDefinition2(Me.Owner, StringTable.a(3909), 22, AccessorType.Nullable)
            Return _lastContextGuid
        End Get
    End Property

    ''' <summary>
    ''' Ordinal 23 starts a NotNull run that lasts through 25. After it, ordinals 26 to 28 are
    ''' Nullable.
    ''' </summary>
    Public ReadOnly Property DefaultContextIsLast As ColumnDefinition2
        Get
            If _defaultContextIsLast Is Nothing Then _defaultContextIsLast = New ColumnDefinition2(Me.Owner, StringTable.a(3947), 23, AccessorType.NotNull)
            Return _defaultContextIsLast
        End Get
    End Property

    Public ReadOnly Property SortList As ColumnDefinition2
        Get
            If _sortList Is Nothing Then _sortList = New ColumnDefinition2(Me.Owner, StringTable.a(3987), 24, AccessorType.NotNull)
            Return _sortList
        End Get
    End Property

    ''' <summary>
    ''' Ordinal 25 is the last of the NotNull run from 23 to 25.
    ''' </summary>
    Public ReadOnly Property TreeAutoSort As ColumnDefinition2
        Get
            If _treeAutoSort Is Nothing Then _treeAutoSort = New ColumnDefinition2(Me.Owner, StringTable.a(3977), 25, AccessorType.NotNull)
            Return _treeAutoSort
        End Get
    End Property

    ''' <summary>
    ''' Ordinal 26 is Nullable, as are 27 and 28. After these three, WeekRule at 40 is the only
    ''' other Nullable column.
    ''' </summary>
    Public ReadOnly Property TransactionStartUtcTime As ColumnDefinition2
        Get
            If _transactionStartUtcTime Is Nothing Then _transactionStartUtcTime = New ColumnDefinition2(Me.Owner, StringTable.a(4024), 26, AccessorType.Nullable)
            Return _transactionStartUtcTime
        End Get
    End Property

    Public ReadOnly Property PrintStep3FilterGuid As ColumnDefinition2
        Get
            If _printStep3FilterGuid Is Nothing Then _printStep3FilterGuid = New ColumnDefinition2(Me.Owner, StringTable.a(4007), 27, AccessorType.Nullable)
            Return _printStep3FilterGuid
        End Get
    End Property

    ''' <summary>
    ''' Ordinal 28 is Nullable and sits right before the NotNull run that starts at 29.
    ''' </summary>
    Public ReadOnly Property FindTasksFilterGuid As ColumnDefinition2
        Get
            If _findTasksFilterGuid Is Nothing Then _findTasksFilterGuid = New ColumnDefinition2(Me.Owner, StringTable.a(4047), 28, AccessorType.Nullable)
            Return _findTasksFilterGuid
        End Get
    End Property

    ''' <summary>
    ''' Ordinals 29 to 39 form one unbroken run of eleven NotNull columns, the longest run of either
    ''' kind in the set.
    ''' </summary>
    Public ReadOnly Property RecurrenceSetStartDate As ColumnDefinition2
        Get
            If _recurrenceSetStartDate Is Nothing Then _recurrenceSetStartDate = New ColumnDefinition2(Me.Owner, StringTable.a(4086), 29, AccessorType.NotNull)
            Return _recurrenceSetStartDate
        End Get
    End Property

    Public ReadOnly Property RecurrenceSetDueDateMode As ColumnDefinition2
        Get
            If _recurrenceSetDueDateMode Is Nothing Then _recurrenceSetDueDateMode = New ColumnDefinition2(Me.Owner, StringTable.a(3612), 30, AccessorType.NotNull)
            Return _recurrenceSetDueDateMode
        End Get
    End Property

    Public ReadOnly Property RecurrenceClearCompletionDate As ColumnDefinition2
        Get
            If _recurrenceClearCompletionDate Is Nothing Then _recurrenceClearCompletionDate = New ColumnDefinition2(Me.Owner, StringTable.a(3641), 31, AccessorType.NotNull)
            Return _recurrenceClearCompletionDate
        End Get
    End Property

    Public ReadOnly Property RecurrenceClearPercentDone As ColumnDefinition2
        Get
            If _recurrenceClearPercentDone Is Nothing Then _recurrenceClearPercentDone = New ColumnDefinition2(Me.Owner, StringTable.a(3678), 32, AccessorType.NotNull)
            Return _recurrenceClearPercentDone
        End Get
    End Property

    Public ReadOnly Property RecurrenceClearTimeSpent As ColumnDefinition2
        Get
            If _recurrenceClearTimeSpent Is Nothing Then _recurrenceClearTimeSpent = New ColumnDefinition2(Me.Owner, StringTable.a(3704), 33, AccessorType.NotNull)
            Return _recurrenceClearTimeSpent
        End Get
    End Property

    Public ReadOnly Property RecurrenceDoNotApplyForJustRemindMe As ColumnDefinition2
        Get
            If _recurrenceDoNotApplyForJustRemindMe Is Nothing Then _recurrenceDoNotApplyForJustRemindMe = New ColumnDefinition2(Me.Owner, StringTable.a(3684), 34, AccessorType.NotNull)
            Return _recurrenceDoNotApplyForJustRemindMe
        End Get
    End Property

    Public ReadOnly Property RecurrenceDoNotApplyForSubtasks As ColumnDefinition2
        Get
            If _recurrenceDoNotApplyForSubtasks Is Nothing Then _recurrenceDoNotApplyForSubtasks = New ColumnDefinition2(Me.Owner, StringTable.a(3763), 35, AccessorType.NotNull)
            Return _recurrenceDoNotApplyForSubtasks
        End Get
    End Property

    Public ReadOnly Property RecurrenceApplyImmediate As ColumnDefinition2
        Get
            If _recurrenceApplyImmediate Is Nothing Then _recurrenceApplyImmediate = New ColumnDefinition2(Me.Owner, StringTable.a(3796), 36, AccessorType.NotNull)
            Return _recurrenceApplyImmediate
        End Get
    End Property

    ''' <summary>
    ''' Ordinals 37, 38 and 39 are read in that order in GetColumns, right after
    ''' RecurrenceApplyImmediate at 36.
    ''' </summary>
    Public ReadOnly Property WorkTimeStartTicks As ColumnDefinition2
        Get
            If _workTimeStartTicks Is Nothing Then _workTimeStartTicks = New ColumnDefinition2(Me.Owner, StringTable.a(3827), 37, AccessorType.NotNull)
            Return _workTimeStartTicks
        End Get
    End Property

    Public ReadOnly Property WorkTimeEndTicks As ColumnDefinition2
        Get
            If _workTimeEndTicks Is Nothing Then _workTimeEndTicks = New ColumnDefinition2(Me.Owner, StringTable.a(3813), 38, AccessorType.NotNull)
            Return _workTimeEndTicks
        End Get
    End Property

    ''' <summary>
    ''' Ordinal 39 is the last of the NotNull run and the next-to-last entry of GetColumns.
    ''' </summary>
    Public ReadOnly Property HoursPerWorkDayTicks As ColumnDefinition2
        Get
            If _hoursPerWorkDayTicks Is Nothing Then _hoursPerWorkDayTicks = New ColumnDefinition2(Me.Owner, StringTable.a(4361), 39, AccessorType.NotNull)
            Return _hoursPerWorkDayTicks
        End Get
    End Property

    ''' <summary>
    ''' Ordinal 40 is the highest and the last. With it the set holds 41 columns: 16 built as
    ''' Nullable and 25 as NotNull.
    ''' </summary>
    Public ReadOnly Property WeekRule As ColumnDefinition2
        Get
            If _weekRule Is Nothing Then _weekRule = New ColumnDefinition2(Me.Owner, StringTable.a(4406), 40, AccessorType.Nullable)
            Return _weekRule
        End Get
    End Property

    ''' <summary>
    ''' This constructor builds no column itself; it only hands the table to ColumnSet2. A
    ''' ColumnDefinition2 is created only when its property, or GetColumns through it, first reads
    ''' it.
    ''' </summary>
    Friend Sub New(ByVal table As TableDefinition3)
        MyBase.New(table)
    End Sub

    ''' <summary>In ordinal order: the place of each column in the list is its ordinal.</summary>
    Protected Overrides Function GetColumns() As IList(Of ColumnDefinition2)
        ' Reading every property here builds any column not yet built, so after the first call all
        ' 41 fields are set. The position of each entry in the array must equal the ordinal passed
        ' in its property; for example, WeekRule sits at index 40 and was built with 40. A new
        ' column would take ordinal 41 in its property and be added after WeekRule. Moving an
        ' entry would break the match between position and ordinal.
        Return New ColumnDefinition2() {Guid, EmailTemplateBody, EmailTemplateSubject, EmailLastBcc, DefaultPriorityGuid, _
            DefaultTimeEstimate, DefaultStatusGuid, CheckedStatusGuid, UncheckedStatusGuid, _
            DefaultContactGuid, DefaultToDoListMode, DefaultToDoListGuid, LastToDoListGuid, _
            UseDefaultToDoListForTasksAddedGloballySettings, _
            DefaultToDoListForTasksAddedGloballyMode, DefaultToDoListForTasksAddedGloballyGuid, _
            LastTreeGuid, LastFilterGuid, DefaultTypeGuid, LastTypeGuid, DefaultTypeIsLast, _
            DefaultContextGuid, LastContextGuid, DefaultContextIsLast, SortList, TreeAutoSort, _
            TransactionStartUtcTime, PrintStep3FilterGuid, FindTasksFilterGuid, _
            RecurrenceSetStartDate, RecurrenceSetDueDateMode, RecurrenceClearCompletionDate, _
            RecurrenceClearPercentDone, RecurrenceClearTimeSpent, _
            RecurrenceDoNotApplyForJustRemindMe, RecurrenceDoNotApplyForSubtasks, _
            RecurrenceApplyImmediate, WorkTimeStartTicks, WorkTimeEndTicks, HoursPerWorkDayTicks, _
            WeekRule}
    End Function
End Class
