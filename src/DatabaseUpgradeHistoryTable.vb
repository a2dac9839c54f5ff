''' <summary>
''' The schema description of the table of the database's upgrade history. Its Columns property is typed through
''' CreateColumns.
''' </summary>
Friend Class DatabaseUpgradeHistoryTable
    Inherits TableDefinition3

    ''' <summary>The cast holds because CreateColumns returns a DatabaseUpgradeHistoryColumns.</summary>
    Public Shadows ReadOnly Property Columns As DatabaseUpgradeHistoryColumns
        Get
            ' MyBase.Columns holds the object CreateColumns returned, so this property hands back
            ' that same instance, typed for the named column properties below.
            Return DirectCast(MyBase.Columns, DatabaseUpgradeHistoryColumns)
        End Get
    End Property

    Friend Sub New(ByVal owner As TableCollection)
        MyBase.New(owner, StringTable.a(1150), False)
    End Sub

    Protected Overrides Function CreateColumns() As ColumnSet2
        ' Passing Me makes this table the Owner that every column property below hands to its
        ' ColumnDefinition2.
        Return New DatabaseUpgradeHistoryColumns(Me)
    End Function
End Class

''' <summary>
''' The columns of the database's upgrade history, ordinals 0 to 7, each built on its first read.
''' </summary>
Friend Class DatabaseUpgradeHistoryColumns
    Inherits ColumnSet2

    ''' <summary>
    ''' Each field stays Nothing until its property is first read; after that the property returns
    ''' the same instance on every read.
    ''' </summary>
    Private _guid As ColumnDefinition2
    Private _column1035 As ColumnDefinition2
    Private _column1080 As ColumnDefinition2
    Private _column1068 As ColumnDefinition2
    Private _column1127 As ColumnDefinition2
    Private _dateUtc As ColumnDefinition2
    Private _column1180 As ColumnDefinition2
    Private _column1161 As ColumnDefinition2

    Public ReadOnly Property Guid As ColumnDefinition2
        Get
            ' Name string 995 at ordinal 0 is also the Guid column of the metadata and open-log
            ' tables.
            If _guid Is Nothing Then _guid = New ColumnDefinition2(Me.Owner, StringTable.a(995), 0, AccessorType.NotNull)
            Return _guid
        End Get
    End Property

    Public ReadOnly Property Column1035 As ColumnDefinition2
        Get
            ' Ordinals 1 to 3 and 5 use the same name strings (1035, 1080, 1068, 1089) and
            ' ordinals as DatabaseOpenLogColumns.
            If _column1035 Is Nothing Then _column1035 = New ColumnDefinition2(Me.Owner, StringTable.a(1035), 1, AccessorType.NotNull)
            Return _column1035
        End Get
    End Property

    Public ReadOnly Property Column1080 As ColumnDefinition2
        Get
            If _column1080 Is Nothing Then _column1080 = New ColumnDefinition2(Me.Owner, StringTable.a(1080), 2, AccessorType.NotNull)
            Return _column1080
        End Get
    End Property

    Public ReadOnly Property Column1068 As ColumnDefinition2
        Get
            If _column1068 Is Nothing Then _column1068 = New ColumnDefinition2(Me.Owner, StringTable.a(1068), 3, AccessorType.NotNull)
            Return _column1068
        End Get
    End Property

    Public ReadOnly Property Column1127 As ColumnDefinition2
        Get
            ' Ordinal 4 is where this table differs from the open log, which uses string 1104
            ' there.
            If _column1127 Is Nothing Then _column1127 = New ColumnDefinition2(Me.Owner, StringTable.a(1127), 4, AccessorType.NotNull)
            Return _column1127
        End Get
    End Property

    Public ReadOnly Property DateUtc As ColumnDefinition2
        Get
            If _dateUtc Is Nothing Then _dateUtc = New ColumnDefinition2(Me.Owner, StringTable.a(1089), 5, AccessorType.NotNull)
            Return _dateUtc
        End Get
    End Property

    Public ReadOnly Property Column1180 As ColumnDefinition2
        Get
            ' All eight columns here are NotNull, unlike the metadata table, whose Branch is
            ' Nullable.
            If _column1180 Is Nothing Then _column1180 = New ColumnDefinition2(Me.Owner, StringTable.a(1180), 6, AccessorType.NotNull)
            Return _column1180
        End Get
    End Property

    Public ReadOnly Property Column1161 As ColumnDefinition2
        Get
            If _column1161 Is Nothing Then _column1161 = New ColumnDefinition2(Me.Owner, StringTable.a(1161), 7, AccessorType.NotNull)
            Return _column1161
        End Get
    End Property

    Friend Sub New(ByVal table As TableDefinition3)
        MyBase.New(table)
    End Sub

    ''' <summary>In ordinal order: the place of each column in the list is its ordinal.</summary>
    Protected Overrides Function GetColumns() As IList(Of ColumnDefinition2)
        ' Reading each property builds any column not yet made, so after this call all eight
        ' fields are set. The array order must match the ordinal each property passes, or a column
        ' would be listed at the wrong place.
        Return New ColumnDefinition2() {Guid, Column1035, Column1080, Column1068, Column1127, DateUtc, Column1180, Column1161}
    End Function
End Class
