''' <summary>
''' The columns of the tasks, ordinals 0 to 51, each built on its first read.
''' </summary>
Friend Class TasksColumns
    Inherits ColumnSet2

    ''' <summary>
    ''' The fields are declared in ordinal order, and each stays Nothing until its property is first
    ''' read. In a name such as _column2500 the number is the StringTable index of the column's
    ''' name, not its ordinal; _column2500 has ordinal 14.
    ''' </summary>
    Private _guid As ColumnDefinition2
    Private _treeGuid As ColumnDefinition2
    Private _parentGuid As ColumnDefinition2
    Private _expanded As ColumnDefinition2
    Private _manualSort As ColumnDefinition2
    Private _name As ColumnDefinition2
    Private _done As ColumnDefinition2
    Private _statusGuid As ColumnDefinition2
    Private _priorityGuid As ColumnDefinition2
    Private _typeGuid As ColumnDefinition2
    Private _contextGuid As ColumnDefinition2
    Private _dueDate As ColumnDefinition2
    Private _startDate As ColumnDefinition2
    Private _completionDate As ColumnDefinition2
    Private _column2500 As ColumnDefinition2
    Private _column2548 As ColumnDefinition2
    Private _timeEstimate As ColumnDefinition2
    Private _timeSpent As ColumnDefinition2
    Private _percentDone As ColumnDefinition2
    Private _noteComplete As ColumnDefinition2
    Private _noteDocx As ColumnDefinition2
    Private _noteText As ColumnDefinition2
    Private _noteSelectionStart As ColumnDefinition2
    Private _noteView As ColumnDefinition2
    Private _creationDate As ColumnDefinition2
    Private _changeDate As ColumnDefinition2
    Private _archivedPath As ColumnDefinition2
    ''' <summary>
    ''' The suffixes do not rise with the ordinals. Here 2195 (ordinal 27) comes before 2189
    ''' (ordinal 28), so sort by ordinal, never by suffix.
    ''' </summary>
    Private _column2195 As ColumnDefinition2
    Private _column2189 As ColumnDefinition2
    Private _column2224 As ColumnDefinition2
    Private _position As ColumnDefinition2
    Private _nextSiblingGuid As ColumnDefinition2
    Private _trashed As ColumnDefinition2
    Private _emailNotification As ColumnDefinition2
    Private _emailNotificationToAssignee As ColumnDefinition2
    ''' <summary>
    ''' Here too 2834 (ordinal 35) precedes 2822 (ordinal 36). The field list, the properties and
    ''' the array in GetColumns all follow one order.
    ''' </summary>
    Private _column2834 As ColumnDefinition2
    Private _column2822 As ColumnDefinition2
    Private _column2861 As ColumnDefinition2
    Private _column2903 As ColumnDefinition2
    Private _column2937 As ColumnDefinition2
    Private _column2917 As ColumnDefinition2
    Private _isArchived As ColumnDefinition2
    Private _column2981 As ColumnDefinition2
    Private _column3023 As ColumnDefinition2
    Private _column3057 As ColumnDefinition2
    ''' <summary>
    ''' From ordinal 45 on, the suffixes jump back below 3000 (2578, 2623, 2593 and so on). The
    ''' order here is still the ordinal order 45 to 51.
    ''' </summary>
    Private _column2578 As ColumnDefinition2
    Private _column2623 As ColumnDefinition2
    Private _column2593 As ColumnDefinition2
    Private _column2632 As ColumnDefinition2
    Private _column2673 As ColumnDefinition2
    Private _column2716 As ColumnDefinition2
    Private _column2692 As ColumnDefinition2

    Public ReadOnly Property Guid As ColumnDefinition2
        Get
            ' Ordinal 0, NotNull. Like every property in this set, it builds its ColumnDefinition2
            ' on the first read and returns that same instance after, so repeated reads give one
            ' object by reference.
            If _guid Is Nothing Then _guid = New ColumnDefinition2(Me.Owner, StringTable.a(995), 0, AccessorType.NotNull)
            Return _guid
        End Get
    End Property

    Public ReadOnly Property TreeGuid As ColumnDefinition2
        Get
            ' Nullable, unlike Guid. Ordinal 1 puts it second in GetColumns.
            If _treeGuid Is Nothing Then _treeGuid = New ColumnDefinition2(Me.Owner, StringTable.a(2421), 1, AccessorType.Nullable)
            Return _treeGuid
        End Get
    End Property

    Public ReadOnly Property ParentGuid As ColumnDefinition2
        Get
            ' Ordinal 2, Nullable like TreeGuid. All three key columns before Expanded are built
            ' from the Owner the base provides.
            If _parentGuid Is Nothing Then _parentGuid = New ColumnDefinition2(Me.Owner, StringTable.a(2403), 2, AccessorType.Nullable)
            Return _parentGuid
        End Get
    End Property

    Public ReadOnly Property Expanded As ColumnDefinition2
        Get
            ' Expanded and ManualSort (ordinals 3 and 4) are NotNull, as are Name and Done after
            ' them.
            If _expanded Is Nothing Then _expanded = New ColumnDefinition2(Me.Owner, StringTable.a(1759), 3, AccessorType.NotNull)
            Return _expanded
        End Get
    End Property

    Public ReadOnly Property ManualSort As ColumnDefinition2
        Get
            If _manualSort Is Nothing Then _manualSort = New ColumnDefinition2(Me.Owner, StringTable.a(1748), 4, AccessorType.NotNull)
            Return _manualSort
        End Get
    End Property

    Public ReadOnly Property Name As ColumnDefinition2
        Get
            If _name Is Nothing Then _name = New ColumnDefinition2(Me.Owner, StringTable.a(730), 5, AccessorType.NotNull)
            Return _name
        End Get
    End Property

    Public ReadOnly Property Done As ColumnDefinition2
        Get
            If _done Is Nothing Then _done = New ColumnDefinition2(Me.Owner, StringTable.a(2448), 6, AccessorType.NotNull)
            Return _done
        End Get
    End Property

    Public ReadOnly Property StatusGuid As ColumnDefinition2
        Get
            ' StatusGuid and PriorityGuid (ordinals 7 and 8) are NotNull. TypeGuid and ContextGuid
            ' that follow are Nullable.
            If _statusGuid Is Nothing Then _statusGuid = New ColumnDefinition2(Me.Owner, StringTable.a(2453), 7, AccessorType.NotNull)
            Return _statusGuid
        End Get
    End Property

    Public ReadOnly Property PriorityGuid As ColumnDefinition2
        Get
            If _priorityGuid Is Nothing Then _priorityGuid = New ColumnDefinition2(Me.Owner, StringTable.a(2433), 8, AccessorType.NotNull)
            Return _priorityGuid
        End Get
    End Property

    Public ReadOnly Property TypeGuid As ColumnDefinition2
        Get
            If _typeGuid Is Nothing Then _typeGuid = New ColumnDefinition2(Me.Owner, StringTable.a(2483), 9, AccessorType.Nullable)
            Return _typeGuid
        End Get
    End Property

    Public ReadOnly Property ContextGuid As ColumnDefinition2
        Get
            If _contextGuid Is Nothing Then _contextGuid = New ColumnDefinition2(Me.Owner, StringTable.a(2473), 10, AccessorType.Nullable)
            Return _contextGuid
        End Get
    End Property

    Public ReadOnly Property DueDate As ColumnDefinition2
        Get
            ' DueDate, StartDate and CompletionDate (ordinals 11 to 13) are all Nullable.
            ' CreationDate and ChangeDate further down are NotNull.
            If _dueDate Is Nothing Then _dueDate = New ColumnDefinition2(Me.Owner, StringTable.a(2522), 11, AccessorType.Nullable)
            Return _dueDate
        End Get
    End Property

    Public ReadOnly Property StartDate As ColumnDefinition2
        Get
            If _startDate Is Nothing Then _startDate = New ColumnDefinition2(Me.Owner, StringTable.a(2515), 12, AccessorType.Nullable)
            Return _startDate
        End Get
    End Property

    Public ReadOnly Property CompletionDate As ColumnDefinition2
        Get
            If _completionDate Is Nothing Then _completionDate = New ColumnDefinition2(Me.Owner, StringTable.a(2510), 13, AccessorType.Nullable)
            Return _completionDate
        End Get
    End Property

    Public ReadOnly Property Column2500 As ColumnDefinition2
        Get
            ' Ordinals 14 and 15 go to the two columns named only by StringTable index, and both
            ' are Nullable.
            If _column2500 Is Nothing Then _column2500 = New ColumnDefinition2(Me.Owner, StringTable.a(2500), 14, AccessorType.Nullable)
            Return _column2500
        End Get
    End Property

    Public ReadOnly Property Column2548 As ColumnDefinition2
        Get
            If _column2548 Is Nothing Then _column2548 = New ColumnDefinition2(Me.Owner, StringTable.a(2548), 15, AccessorType.Nullable)
            Return _column2548
        End Get
    End Property

    Public ReadOnly Property TimeEstimate As ColumnDefinition2
        Get
            ' TimeEstimate, TimeSpent and PercentDone take ordinals 16 to 18, all NotNull.
            If _timeEstimate Is Nothing Then _timeEstimate = New ColumnDefinition2(Me.Owner, StringTable.a(2532), 16, AccessorType.NotNull)
            Return _timeEstimate
        End Get
    End Property

    Public ReadOnly Property TimeSpent As ColumnDefinition2
        Get
            If _timeSpent Is Nothing Then _timeSpent = New ColumnDefinition2(Me.Owner, StringTable.a(2070), 17, AccessorType.NotNull)
            Return _timeSpent
        End Get
    End Property

    Public ReadOnly Property PercentDone As ColumnDefinition2
        Get
            If _percentDone Is Nothing Then _percentDone = New ColumnDefinition2(Me.Owner, StringTable.a(2061), 18, AccessorType.NotNull)
            Return _percentDone
        End Get
    End Property

    Public ReadOnly Property NoteComplete As ColumnDefinition2
        Get
            ' Of the five note columns, ordinals 19 to 23, only NoteDocx and NoteText are
            ' Nullable.
            If _noteComplete Is Nothing Then _noteComplete = New ColumnDefinition2(Me.Owner, StringTable.a(2110), 19, AccessorType.NotNull)
            Return _noteComplete
        End Get
    End Property

    Public ReadOnly Property NoteDocx As ColumnDefinition2
        Get
            If _noteDocx Is Nothing Then _noteDocx = New ColumnDefinition2(Me.Owner, StringTable.a(2089), 20, AccessorType.Nullable)
            Return _noteDocx
        End Get
    End Property

    Public ReadOnly Property NoteText As ColumnDefinition2
        Get
            If _noteText Is Nothing Then _noteText = New ColumnDefinition2(Me.Owner, StringTable.a(2084), 21, AccessorType.Nullable)
            Return _noteText
        End Get
    End Property

    Public ReadOnly Property NoteSelectionStart As ColumnDefinition2
        Get
            If _noteSelectionStart Is Nothing Then _noteSelectionStart = New ColumnDefinition2(Me.Owner, StringTable.a(2131), 22, AccessorType.NotNull)
            Return _noteSelectionStart
        End Get
    End Property

    Public ReadOnly Property NoteView As ColumnDefinition2
        Get
            If _noteView Is Nothing Then _noteView = New ColumnDefinition2(Me.Owner, StringTable.a(2117), 23, AccessorType.NotNull)
            Return _noteView
        End Get
    End Property

    Public ReadOnly Property CreationDate As ColumnDefinition2
        Get
            ' Ordinal 24 is NotNull, unlike the due, start and completion dates at 11 to 13.
            If _creationDate Is Nothing Then _creationDate = New ColumnDefinition2(Me.Owner, StringTable.a(1292), 24, AccessorType.NotNull)
            Return _creationDate
        End Get
    End Property

    Public ReadOnly Property ChangeDate As ColumnDefinition2
        Get
            If _changeDate Is Nothing Then _changeDate = New ColumnDefinition2(Me.Owner, StringTable.a(2160), 25, AccessorType.NotNull)
            Return _changeDate
        End Get
    End Property

    Public ReadOnly Property ArchivedPath As ColumnDefinition2
        Get
            ' Ordinal 26, NotNull, while the IsArchived column sits much later at ordinal 41.
            If _archivedPath Is Nothing Then _archivedPath = New ColumnDefinition2(Me.Owner, StringTable.a(2156), 26, AccessorType.NotNull)
            Return _archivedPath
        End Get
    End Property

    Public ReadOnly Property Column2195 As ColumnDefinition2
        Get
            ' Ordinals 27 to 29 are all Nullable and named by index 2195, 2189 and 2224, so their
            ' suffixes are out of ordinal order.
            If _column2195 Is Nothing Then _column2195 = New ColumnDefinition2(Me.Owner, StringTable.a(2195), 27, AccessorType.Nullable)
            Return _column2195
        End Get
    End Property

    Public ReadOnly Property Column2189 As ColumnDefinition2
        Get
            If _column2189 Is Nothing Then _column2189 = New ColumnDefinition2(Me.Owner, StringTable.a(2189), 28, AccessorType.Nullable)
            Return _column2189
        End Get
    End Property

    Public ReadOnly Property Column2224 As ColumnDefinition2
        Get
            If _column2224 Is Nothing Then _column2224 = New ColumnDefinition2(Me.Owner, StringTable.a(2224), 29, AccessorType.Nullable)
            Return _column2224
        End Get
    End Property

    Public ReadOnly Property Position As ColumnDefinition2
        Get
            ' Ordinal 30 here, while the status and type tables keep their Position column at
            ' ordinal 3. An ordinal only holds within its own column set.
            If _position Is Nothing Then _position = New ColumnDefinition2(Me.Owner, StringTable.a(1345), 30, AccessorType.NotNull)
            Return _position
        End Get
    End Property

    Public ReadOnly Property NextSiblingGuid As ColumnDefinition2
        Get
            ' NextSiblingGuid (31) is Nullable and Trashed (32) is NotNull. The status and type
            ' tables pair the same two kinds of column, only at ordinals 4 and 5.
            If _nextSiblingGuid Is Nothing Then _nextSiblingGuid = New ColumnDefinition2(Me.Owner, StringTable.a(1406), 31, AccessorType.Nullable)
            Return _nextSiblingGuid
        End Get
    End Property

    Public ReadOnly Property Trashed As ColumnDefinition2
        Get
            If _trashed Is Nothing Then _trashed = New ColumnDefinition2(Me.Owner, StringTable.a(591), 32, AccessorType.NotNull)
            Return _trashed
        End Get
    End Property

    Public ReadOnly Property EmailNotification As ColumnDefinition2
        Get
            ' EmailNotification and EmailNotificationToAssignee take ordinals 33 and 34, both
            ' NotNull.
            If _emailNotification Is Nothing Then _emailNotification = New ColumnDefinition2(Me.Owner, StringTable.a(2270), 33, AccessorType.NotNull)
            Return _emailNotification
        End Get
    End Property

    Public ReadOnly Property EmailNotificationToAssignee As ColumnDefinition2
        Get
            If _emailNotificationToAssignee Is Nothing Then _emailNotificationToAssignee = New ColumnDefinition2(Me.Owner, StringTable.a(2298), 34, AccessorType.NotNull)
            Return _emailNotificationToAssignee
        End Get
    End Property

    Public ReadOnly Property Column2834 As ColumnDefinition2
        Get
            ' Ordinals 35 to 39 are Nullable and read their names from indexes 2834, 2822, 2861,
            ' 2903 and 2937.
            If _column2834 Is Nothing Then _column2834 = New ColumnDefinition2(Me.Owner, StringTable.a(2834), 35, AccessorType.Nullable)
            Return _column2834
        End Get
    End Property

    Public ReadOnly Property Column2822 As ColumnDefinition2
        Get
            If _column2822 Is Nothing Then _column2822 = New ColumnDefinition2(Me.Owner, StringTable.a(2822), 36, AccessorType.Nullable)
            Return _column2822
        End Get
    End Property

    Public ReadOnly Property Column2861 As ColumnDefinition2
        Get
            If _column2861 Is Nothing Then _column2861 = New ColumnDefinition2(Me.Owner, StringTable.a(2861), 37, AccessorType.Nullable)
            Return _column2861
        End Get
    End Property

    Public ReadOnly Property Column2903 As ColumnDefinition2
        Get
            If _column2903 Is Nothing Then _column2903 = New ColumnDefinition2(Me.Owner, StringTable.a(2903), 38, AccessorType.Nullable)
            Return _column2903
        End Get
    End Property

    Public ReadOnly Property Column2937 As ColumnDefinition2
        Get
            If _column2937 Is Nothing Then _column2937 = New ColumnDefinition2(Me.Owner, StringTable.a(2937), 39, AccessorType.Nullable)
            Return _column2937
        End Get
    End Property

    Public ReadOnly Property Column2917 As ColumnDefinition2
        Get
            ' Ordinal 40 is NotNull between Nullable neighbours: ordinals 35 to 39 before it and
            ' 42 to 44 after IsArchived.
            If _column2917 Is Nothing Then _column2917 = New ColumnDefinition2(Me.Owner, StringTable.a(2917), 40, AccessorType.NotNull)
            Return _column2917
        End Get
    End Property

    Public ReadOnly Property IsArchived As ColumnDefinition2
        Get
            ' Ordinal 41, NotNull. Its name uses index 2998, which is not in the field name.
            If _isArchived Is Nothing Then _isArchived = New ColumnDefinition2(Me.Owner, StringTable.a(2998), 41, AccessorType.NotNull)
            Return _isArchived
        End Get
    End Property

    Public ReadOnly Property Column2981 As ColumnDefinition2
        Get
            If _column2981 Is Nothing Then _column2981 = New ColumnDefinition2(Me.Owner, StringTable.a(2981), 42, AccessorType.Nullable)
            Return _column2981
        End Get
    End Property

    Public ReadOnly Property Column3023 As ColumnDefinition2
        Get
            If _column3023 Is Nothing Then _column3023 = New ColumnDefinition2(Me.Owner, StringTable.a(3023), 43, AccessorType.Nullable)
            Return _column3023
        End Get
    End Property

    Public ReadOnly Property Column3057 As ColumnDefinition2
        Get
            If _column3057 Is Nothing Then _column3057 = New ColumnDefinition2(Me.Owner, StringTable.a(3057), 44, AccessorType.Nullable)
            Return _column3057
        End Get
    End Property

    Public ReadOnly Property Column2578 As ColumnDefinition2
        Get
            ' Column2578 at ordinal 45 is the last Nullable column. Every column from 46 to 51 is
            ' NotNull.
            If _column2578 Is Nothing Then _column2578 = New ColumnDefinition2(Me.Owner, StringTable.a(2578), 45, AccessorType.Nullable)
            Return _column2578
        End Get
    End Property

    Public ReadOnly Property Column2623 As ColumnDefinition2
        Get
            If _column2623 Is Nothing Then _column2623 = New ColumnDefinition2(Me.Owner, StringTable.a(2623), 46, AccessorType.NotNull)
            Return _column2623
        End Get
    End Property

    Public ReadOnly Property Column2593 As ColumnDefinition2
        Get
            If _column2593 Is Nothing Then _column2593 = New ColumnDefinition2(Me.Owner, StringTable.a(2593), 47, AccessorType.NotNull)
            Return _column2593
        End Get
    End Property

    Public ReadOnly Property Column2632 As ColumnDefinition2
        Get
            If _column2632 Is Nothing Then _column2632 = New ColumnDefinition2(Me.Owner, StringTable.a(2632), 48, AccessorType.NotNull)
            Return _column2632
        End Get
    End Property

    Public ReadOnly Property Column2673 As ColumnDefinition2
        Get
            If _column2673 Is Nothing Then _column2673 = New ColumnDefinition2(Me.Owner, StringTable.a(2673), 49, AccessorType.NotNull)
            Return _column2673
        End Get
    End Property

    Public ReadOnly Property Column2716 As ColumnDefinition2
        Get
            If _column2716 Is Nothing Then _column2716 = New ColumnDefinition2(Me.Owner, StringTable.a(2716), 50, AccessorType.NotNull)
            Return _column2716
        End Get
    End Property

    Public ReadOnly Property Column2692 As ColumnDefinition2
        Get
            ' Ordinal 51 is the highest, so the set holds 52 columns. A new column would take
            ' ordinal 52 and go at the end of the GetColumns array.
            If _column2692 Is Nothing Then _column2692 = New ColumnDefinition2(Me.Owner, StringTable.a(2692), 51, AccessorType.NotNull)
            Return _column2692
        End Get
    End Property

    Friend Sub New(ByVal table As TableDefinition3)
        ' The table goes to the base, and every property builds its column with Me.Owner from
        ' there.
        MyBase.New(table)
    End Sub

    ''' <summary>In ordinal order: the place of each column in the list is its ordinal.</summary>
    Protected Overrides Function GetColumns() As IList(Of ColumnDefinition2)
        ' Reading every property here builds all 52 columns at once, including any not read
        ' before. Each entry's place in the array must equal its ordinal: Guid at 0, Position at
        ' 30, Column2692 at 51. To insert a column in the middle, shift every later ordinal and
        ' this array together, or the places stop matching.
        Return New ColumnDefinition2() {Guid, TreeGuid, ParentGuid, Expanded, ManualSort, Name, Done, StatusGuid, PriorityGuid, _
            TypeGuid, ContextGuid, DueDate, StartDate, CompletionDate, Column2500, Column2548, _
            TimeEstimate, TimeSpent, PercentDone, NoteComplete, NoteDocx, NoteText, _
            NoteSelectionStart, NoteView, CreationDate, ChangeDate, ArchivedPath, Column2195, _
            Column2189, Column2224, Position, NextSiblingGuid, Trashed, EmailNotification, _
            EmailNotificationToAssignee, Column2834, Column2822, Column2861, Column2903, Column2937, _
            Column2917, IsArchived, Column2981, Column3023, Column3057, Column2578, Column2623, _
            Column2593, Column2632, Column2673, Column2716, Column2692}
    End Function
End Class
