''' <summary>
''' The schema description of the table of the reminders. Its Columns property is typed through
''' CreateColumns.
''' </summary>
Friend Class RemindersTable
    Inherits TableDefinition3

    ''' <summary>The cast holds because CreateColumns returns a RemindersColumns.</summary>
    Public Shadows ReadOnly Property Columns As RemindersColumns
        Get
            ' DirectCast throws InvalidCastException rather than returning Nothing. A subclass
            ' whose CreateColumns returned another ColumnSet2 would make this property fail on
            ' read.
            Return DirectCast(MyBase.Columns, RemindersColumns)
        End Get
    End Property

    Friend Sub New(ByVal owner As TableCollection)
        ' The table's name comes from StringTable.a(4396). The third argument is True here, while
        ' RemoteAttributeReadinessTable and RemoteAttributeTransfersTable pass False.
        MyBase.New(owner, StringTable.a(4396), True)
    End Sub

    Protected Overrides Function CreateColumns() As ColumnSet2
        Return New RemindersColumns(Me)
    End Function
End Class

''' <summary>
''' The columns of the reminders, ordinals 0 to 7, each built on its first read.
''' </summary>
Friend Class RemindersColumns
    Inherits ColumnSet2

    ''' <summary>
    ''' Each field stays Nothing until its property is first read. It then holds that one definition
    ''' for every later read.
    ''' </summary>
    Private _guid As ColumnDefinition2
    Private _taskGuid As ColumnDefinition2
    Private _type As ColumnDefinition2
    Private _column4433 As ColumnDefinition2
    Private _column4431 As ColumnDefinition2
    Private _column4475 As ColumnDefinition2
    Private _creationDate As ColumnDefinition2
    Private _trashed As ColumnDefinition2

    Public ReadOnly Property Guid As ColumnDefinition2
        Get
            ' The name StringTable.a(995) and ordinal 0 match the Guid column of the other column
            ' sets and the key column of SchemaEditor.
            If _guid Is Nothing Then _guid = New ColumnDefinition2(Me.Owner, StringTable.a(995), 0, AccessorType.NotNull)
            Return _guid
        End Get
    End Property

    Public ReadOnly Property TaskGuid As ColumnDefinition2
        Get
            If _taskGuid Is Nothing Then _taskGuid = New ColumnDefinition2(Me.Owner, StringTable.a(4442), 1, AccessorType.NotNull)
            Return _taskGuid
        End Get
    End Property

    Public ReadOnly Property Type As ColumnDefinition2
        Get
            If _type Is Nothing Then _type = New ColumnDefinition2(Me.Owner, StringTable.a(673), 2, AccessorType.NotNull)
            Return _type
        End Get
    End Property

    Public ReadOnly Property Column4433 As ColumnDefinition2
        Get
            ' Column4433 is the only one of the eight reminder columns built with
            ' AccessorType.Nullable. Every other property passes NotNull.
            If _column4433 Is Nothing Then _column4433 = New ColumnDefinition2(Me.Owner, StringTable.a(4433), 3, AccessorType.Nullable)
            Return _column4433
        End Get
    End Property

    Public ReadOnly Property Column4431 As ColumnDefinition2
        Get
            If _column4431 Is Nothing Then _column4431 = New ColumnDefinition2(Me.Owner, StringTable.a(4431), 4, AccessorType.NotNull)
            Return _column4431
        End Get
    End Property

    Public ReadOnly Property Column4475 As ColumnDefinition2
        Get
            If _column4475 Is Nothing Then _column4475 = New ColumnDefinition2(Me.Owner, StringTable.a(4475), 5, AccessorType.NotNull)
            Return _column4475
        End Get
    End Property

    Public ReadOnly Property CreationDate As ColumnDefinition2
        Get
            If _creationDate Is Nothing Then _creationDate = New ColumnDefinition2(Me.Owner, StringTable.a(1292), 6, AccessorType.NotNull)
            Return _creationDate
        End Get
    End Property

    Public ReadOnly Property Trashed As ColumnDefinition2
        Get
            ' Trashed takes the last ordinal, 7, as it also does in the other column sets.
            If _trashed Is Nothing Then _trashed = New ColumnDefinition2(Me.Owner, StringTable.a(591), 7, AccessorType.NotNull)
            Return _trashed
        End Get
    End Property

    Friend Sub New(ByVal table As TableDefinition3)
        MyBase.New(table)
    End Sub

    ''' <summary>In ordinal order: the place of each column in the list is its ordinal.</summary>
    Protected Overrides Function GetColumns() As IList(Of ColumnDefinition2)
        ' Reading every property here builds any definition not yet made. To add a column, give it
        ' a field and a property with the next ordinal, 8, and put it at the end of this array so
        ' that position and ordinal still agree.
        Return New ColumnDefinition2() {Guid, TaskGuid, Type, Column4433, Column4431, Column4475, CreationDate, Trashed}
    End Function
End Class
