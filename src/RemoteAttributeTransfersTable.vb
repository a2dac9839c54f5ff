''' <summary>
''' The schema description of the table of the remote attribute transfers. Its Columns property is typed through
''' CreateColumns.
''' </summary>
Friend Class RemoteAttributeTransfersTable
    Inherits TableDefinition3

    ''' <summary>The cast holds because CreateColumns returns a RemoteAttributeTransfersColumns.</summary>
    Public Shadows ReadOnly Property Columns As RemoteAttributeTransfersColumns
        Get
            ' As in RemindersTable, the cast depends on CreateColumns below. DirectCast throws
            ' InvalidCastException if Columns holds any other ColumnSet2.
            Return DirectCast(MyBase.Columns, RemoteAttributeTransfersColumns)
        End Get
    End Property

    Friend Sub New(ByVal owner As TableCollection)
        ' The name comes from StringTable.a(2741), and False is passed as the third argument, as
        ' RemoteAttributeReadinessTable also does.
        MyBase.New(owner, StringTable.a(2741), False)
    End Sub

    Protected Overrides Function CreateColumns() As ColumnSet2
        Return New RemoteAttributeTransfersColumns(Me)
    End Function
End Class

''' <summary>
''' The columns of the remote attribute transfers, ordinals 0 to 10, each built on its first read.
''' </summary>
Friend Class RemoteAttributeTransfersColumns
    Inherits ColumnSet2

    ''' <summary>
    ''' The eleven fields cache the definitions. Each stays Nothing until its property is first
    ''' read.
    ''' </summary>
    Private _guid As ColumnDefinition2
    Private _rowGuid As ColumnDefinition2
    Private _tableName As ColumnDefinition2
    Private _columnName As ColumnDefinition2
    Private _type As ColumnDefinition2
    Private _column2766 As ColumnDefinition2
    Private _column2755 As ColumnDefinition2
    Private _column2801 As ColumnDefinition2
    Private _column2796 As ColumnDefinition2
    Private _column2789 As ColumnDefinition2
    Private _trashed As ColumnDefinition2

    Public ReadOnly Property Guid As ColumnDefinition2
        Get
            ' Ordinal 0 uses the name StringTable.a(995), the same as the Guid key column that
            ' SchemaEditor uses for the tables of the newer steps.
            If _guid Is Nothing Then _guid = New ColumnDefinition2(Me.Owner, StringTable.a(995), 0, AccessorType.NotNull)
            Return _guid
        End Get
    End Property

    Public ReadOnly Property RowGuid As ColumnDefinition2
        Get
            If _rowGuid Is Nothing Then _rowGuid = New ColumnDefinition2(Me.Owner, StringTable.a(2768), 1, AccessorType.NotNull)
            Return _rowGuid
        End Get
    End Property

    Public ReadOnly Property TableName As ColumnDefinition2
        Get
            If _tableName Is Nothing Then _tableName = New ColumnDefinition2(Me.Owner, StringTable.a(1206), 2, AccessorType.NotNull)
            Return _tableName
        End Get
    End Property

    Public ReadOnly Property ColumnName As ColumnDefinition2
        Get
            If _columnName Is Nothing Then _columnName = New ColumnDefinition2(Me.Owner, StringTable.a(1197), 3, AccessorType.NotNull)
            Return _columnName
        End Get
    End Property

    Public ReadOnly Property Type As ColumnDefinition2
        Get
            If _type Is Nothing Then _type = New ColumnDefinition2(Me.Owner, StringTable.a(673), 4, AccessorType.NotNull)
            Return _type
        End Get
    End Property

    Public ReadOnly Property Column2766 As ColumnDefinition2
        Get
            ' Column2766 uses the same name, StringTable.a(2766), as ordinal 1 of
            ' RemoteAttributeReadinessColumns, but here it sits at ordinal 5.
            If _column2766 Is Nothing Then _column2766 = New ColumnDefinition2(Me.Owner, StringTable.a(2766), 5, AccessorType.NotNull)
            Return _column2766
        End Get
    End Property

    Public ReadOnly Property Column2755 As ColumnDefinition2
        Get
            If _column2755 Is Nothing Then _column2755 = New ColumnDefinition2(Me.Owner, StringTable.a(2755), 6, AccessorType.NotNull)
            Return _column2755
        End Get
    End Property

    Public ReadOnly Property Column2801 As ColumnDefinition2
        Get
            ' Column2801, at ordinal 7, is the only one of the eleven columns built with
            ' AccessorType.Nullable. Every other property passes NotNull.
            If _column2801 Is Nothing Then _column2801 = New ColumnDefinition2(Me.Owner, StringTable.a(2801), 7, AccessorType.Nullable)
            Return _column2801
        End Get
    End Property

    Public ReadOnly Property Column2796 As ColumnDefinition2
        Get
            If _column2796 Is Nothing Then _column2796 = New ColumnDefinition2(Me.Owner, StringTable.a(2796), 8, AccessorType.NotNull)
            Return _column2796
        End Get
    End Property

    Public ReadOnly Property Column2789 As ColumnDefinition2
        Get
            If _column2789 Is Nothing Then _column2789 = New ColumnDefinition2(Me.Owner, StringTable.a(2789), 9, AccessorType.NotNull)
            Return _column2789
        End Get
    End Property

    Public ReadOnly Property Trashed As ColumnDefinition2
        Get
            ' Trashed again takes the last ordinal, here 10, under the name StringTable.a(591)
            ' that the reminders and readiness columns share.
            If _trashed Is Nothing Then _trashed = New ColumnDefinition2(Me.Owner, StringTable.a(591), 10, AccessorType.NotNull)
            Return _trashed
        End Get
    End Property

    ''' <summary>
    ''' The table is passed to the ColumnSet2 constructor. The properties read Me.Owner from the
    ''' base rather than keeping the table themselves.
    ''' </summary>
    Friend Sub New(ByVal table As TableDefinition3)
        MyBase.New(table)
    End Sub

    ''' <summary>In ordinal order: the place of each column in the list is its ordinal.</summary>
    Protected Overrides Function GetColumns() As IList(Of ColumnDefinition2)
        ' The array's eleven entries run from Guid at 0 to Trashed at 10, and reading them builds
        ' any definition not yet made. For example, Column2801 sits at index 7, matching the
        ' ordinal its property passes, so inserting a column in the middle would mean renumbering
        ' every later property.
        Return New ColumnDefinition2() {Guid, RowGuid, TableName, ColumnName, Type, Column2766, Column2755, Column2801, _
            Column2796, Column2789, Trashed}
    End Function
End Class
