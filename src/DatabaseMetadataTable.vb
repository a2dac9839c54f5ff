''' <summary>
''' Describes how database metadata records are stored and builds DatabaseMetadataInfo items,
''' following the same layout pattern as the context table but on a keyed-collection base. Four
''' lazily created definitions in DatabaseMetadataColumnDefs are gathered in a fixed order by the
''' shared constructor and returned through ColumnsInternal. The nested DatabaseMetadataColumns set
''' exposes them as typed columns by index. Creating, loading and copying items go to static
''' DatabaseMetadataInfo members, each given aaih. The table reports no position columns and returns
''' False from Synced.
''' </summary>
Friend Class DatabaseMetadataTable
    Inherits KeyedCollection(Of DatabaseMetadataInfo)

    Public Sub New(connection As ConnectionContext, provider As ItemProvider)
        MyBase.New(connection, provider)
    End Sub

    Public Const DatabaseMetadataTableName As String = "database_metadata"

    ''' <summary>
    ''' Cached list that stays empty, so PositionColumns never contains a column for this table.
    ''' </summary>
    Private _positionColumns As IList(Of IColumn) = Nothing
    ''' <summary>
    ''' Shared across instances and read-only once the shared constructor has filled it.
    ''' </summary>
    Private Shared ReadOnly _columns As IList(Of IColumn)

    ''' <summary>
    ''' Runs once per type. The add order 0 to 3 must match each definition's ordinal and the
    ''' DatabaseMetadataColumnIndex members, because DatabaseMetadataColumns fetches by those same
    ''' indexes.
    ''' </summary>
    Shared Sub New()
        Dim columnList = New List(Of IColumn)
        columnList.Add(DatabaseMetadataColumnDefs.Guid)
        columnList.Add(DatabaseMetadataColumnDefs.Version)
        columnList.Add(DatabaseMetadataColumnDefs.DbGuid)
        columnList.Add(DatabaseMetadataColumnDefs.Branch)
        _columns = columnList.AsReadOnly
    End Sub

    ''' <summary>
    ''' Implicit values 0 to 3. For example, DbGuid2 is 2, which is the ordinal of the DbGuid
    ''' definition and the index DatabaseMetadataColumns.DbGuid fetches.
    ''' </summary>
    Public Enum DatabaseMetadataColumnIndex
        Guid4
        Version2
        DbGuid2
        Branch2
    End Enum

    Public Overrides Function CreateItem() As DatabaseMetadataInfo
        Return DatabaseMetadataInfo.d(aaih)
    End Function

    Protected Overrides ReadOnly Property NameCore() As String
        Get
            Return StringTable.a(1484)
        End Get
    End Property

    ''' <summary>
    ''' False here, whereas the context table returns True.
    ''' </summary>
    Public Overrides ReadOnly Property Synced() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Wraps an empty list read-only once and returns that wrapper on every later read, so callers
    ''' get an empty list rather than Nothing.
    ''' </summary>
    Public Overrides ReadOnly Property PositionColumns() As IList(Of IColumn)
        Get
            If Me._positionColumns Is Nothing Then
                Me._positionColumns = New List(Of IColumn)().AsReadOnly()
            End If
            Return Me._positionColumns
        End Get
    End Property

    Protected Overrides ReadOnly Property ColumnsInternal() As IList(Of IColumn)
        Get
            Return _columns
        End Get
    End Property

    Public Overrides Function CreateItemFromRecord(data As DataRow) As DatabaseMetadataInfo
        Return DatabaseMetadataInfo.a(aaih, data)
    End Function

    ''' <summary>
    ''' When options is omitted, CopyOptions.a is passed, as in the context table.
    ''' </summary>
    Public Overrides Function CloneItem(item As DatabaseMetadataInfo, Optional options As CopyOptions = CopyOptions.a) As DatabaseMetadataInfo
        Return DatabaseMetadataInfo.c(aaih, item, options)
    End Function

    ''' <summary>
    ''' Unboxes the row's Guid column value, so DBNull or another type throws InvalidCastException.
    ''' </summary>
    Public Overrides Function ReadGuid(data As DataRow) As System.Guid
        Return CType(data(DatabaseMetadataColumnDefs.Guid), System.Guid)
    End Function

    Private _columnSet As DatabaseMetadataColumns = Nothing

    ''' <summary>
    ''' Created on first read and bound to this table. GetColumns hands out the same instance.
    ''' </summary>
    Public ReadOnly Property Columns() As DatabaseMetadataColumns
        Get
            If Me._columnSet Is Nothing Then
                Me._columnSet = New DatabaseMetadataColumns(Me)
            End If
            Return Me._columnSet
        End Get
    End Property

    Protected Overrides Function GetColumns() As IColumnSet(Of DatabaseMetadataInfo)
        Return Columns
    End Function

    ''' <summary>
    ''' Fetches each column once through Me.a at a fixed index, 0 to 3, and caches it. Guid is the
    ''' only overridden member, and unlike the context column set there is no Position or Trashed
    ''' property.
    ''' </summary>
    Public NotInheritable Class DatabaseMetadataColumns
        Inherits IColumnSet(Of DatabaseMetadataInfo)

        Private _guid As GuidColumn(Of DatabaseMetadataInfo)
        Private _version As EnumColumn(Of DatabaseMetadataInfo)
        Private _dbGuid As GuidColumn(Of DatabaseMetadataInfo)
        Private _branch As StringColumn(Of DatabaseMetadataInfo)

        Public Sub New(table As DatabaseMetadataTable)
            MyBase.New(table)
        End Sub

        Public Overrides ReadOnly Property Guid() As GuidColumn(Of DatabaseMetadataInfo)
            Get
                If _guid Is Nothing Then
                    _guid = Me.a(Of GuidColumn(Of DatabaseMetadataInfo))(0)
                End If
                Return _guid
            End Get
        End Property

        ''' <summary>
        ''' Version is stored as Integer in its definition but is exposed here as an EnumColumn.
        ''' </summary>
        Public ReadOnly Property Version() As EnumColumn(Of DatabaseMetadataInfo)
            Get
                If _version Is Nothing Then
                    _version = Me.a(Of EnumColumn(Of DatabaseMetadataInfo))(1)
                End If
                Return _version
            End Get
        End Property

        Public ReadOnly Property DbGuid() As GuidColumn(Of DatabaseMetadataInfo)
            Get
                If _dbGuid Is Nothing Then
                    _dbGuid = Me.a(Of GuidColumn(Of DatabaseMetadataInfo))(2)
                End If
                Return _dbGuid
            End Get
        End Property

        Public ReadOnly Property Branch() As StringColumn(Of DatabaseMetadataInfo)
            Get
                If _branch Is Nothing Then
                    _branch = Me.a(Of StringColumn(Of DatabaseMetadataInfo))(3)
                End If
                Return _branch
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Definitions are created on first read and cached in shared fields, so every caller and the
    ''' shared column list see one instance per column.
    ''' </summary>
    Public MustInherit Class DatabaseMetadataColumnDefs
        Private Shared _guid As TableColumn
        Private Shared _version As TableColumn
        Private Shared _dbGuid As TableColumn
        Private Shared _branch As TableColumn
        Protected Sub New()
        End Sub

        Public Shared ReadOnly Property Guid() As TableColumn
            Get
                If _guid Is Nothing Then
                    ' All four definitions pass StringTable.a(1484), the NameCore string, as the
                    ' owning name and use AccessorType.a. Only this Guid definition has True as
                    ' its first Boolean.
                    _guid = New TableColumn(StringTable.a(1484), GetType(System.Guid), 0, StringTable.a(995), True, Nothing, True, False, New ColumnOptions(AccessorType.a))
                End If
                Return _guid
            End Get
        End Property

        Public Shared ReadOnly Property Version() As TableColumn
            Get
                If _version Is Nothing Then
                    _version = New TableColumn(StringTable.a(1484), GetType(Integer), 1, StringTable.a(1522), False, Nothing, True, False, New ColumnOptions(AccessorType.a))
                End If
                Return _version
            End Get
        End Property

        Public Shared ReadOnly Property DbGuid() As TableColumn
            Get
                If _dbGuid Is Nothing Then
                    ' DbGuid is a second Guid column beside the key; its first Boolean is False,
                    ' unlike Guid's.
                    _dbGuid = New TableColumn(StringTable.a(1484), GetType(System.Guid), 2, StringTable.a(1514), False, Nothing, True, False, New ColumnOptions(AccessorType.a))
                End If
                Return _dbGuid
            End Get
        End Property

        Public Shared ReadOnly Property Branch() As TableColumn
            Get
                If _branch Is Nothing Then
                    ' The only definition here whose second-to-last Boolean is False. The last
                    ' Boolean is False for all four.
                    _branch = New TableColumn(StringTable.a(1484), GetType(String), 3, StringTable.a(1506), False, Nothing, False, False, New ColumnOptions(AccessorType.a))
                End If
                Return _branch
            End Get
        End Property
    End Class
End Class
