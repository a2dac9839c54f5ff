''' <summary>
''' The schema description of the table of the database's own metadata. Its Columns property is typed through
''' CreateColumns.
''' </summary>
Friend Class DatabaseMetadataTableModel
    Inherits TableDefinition3

    ''' <summary>The cast holds because CreateColumns returns a DatabaseMetadataModelColumns.</summary>
    Public Shadows ReadOnly Property Columns As DatabaseMetadataModelColumns
        Get
            Return DirectCast(MyBase.Columns, DatabaseMetadataModelColumns)
        End Get
    End Property

    Friend Sub New(ByVal owner As TableCollection)
        MyBase.New(owner, StringTable.a(1484), False)
    End Sub

    Protected Overrides Function CreateColumns() As ColumnSet2
        Return New DatabaseMetadataModelColumns(Me)
    End Function
End Class

''' <summary>
''' The columns of the database's own metadata, ordinals 0 to 3, each built on its first read.
''' </summary>
Friend Class DatabaseMetadataModelColumns
    Inherits ColumnSet2

    Private _guid As ColumnDefinition2
    Private _version As ColumnDefinition2
    Private _dbGuid As ColumnDefinition2
    Private _branch As ColumnDefinition2

    Public ReadOnly Property Guid As ColumnDefinition2
        Get
            If _guid Is Nothing Then _guid = New ColumnDefinition2(Me.Owner, StringTable.a(995), 0, AccessorType.NotNull)
            Return _guid
        End Get
    End Property

    Public ReadOnly Property Version As ColumnDefinition2
        Get
            If _version Is Nothing Then _version = New ColumnDefinition2(Me.Owner, StringTable.a(1522), 1, AccessorType.NotNull)
            Return _version
        End Get
    End Property

    Public ReadOnly Property DbGuid As ColumnDefinition2
        Get
            If _dbGuid Is Nothing Then _dbGuid = New ColumnDefinition2(Me.Owner, StringTable.a(1514), 2, AccessorType.NotNull)
            Return _dbGuid
        End Get
    End Property

    Public ReadOnly Property Branch As ColumnDefinition2
        Get
            If _branch Is Nothing Then _branch = New ColumnDefinition2(Me.Owner, StringTable.a(1506), 3, AccessorType.Nullable)
            Return _branch
        End Get
    End Property

    Friend Sub New(ByVal table As TableDefinition3)
        MyBase.New(table)
    End Sub

    ''' <summary>In ordinal order: the place of each column in the list is its ordinal.</summary>
    Protected Overrides Function GetColumns() As IList(Of ColumnDefinition2)
        Return New ColumnDefinition2() {Guid, Version, DbGuid, Branch}
    End Function
End Class
