''' <summary>
''' Defines a table named by StringTable key 1851, with an eight-column TombstoneColumns set that
''' CreateColumns builds bound to this table. The shadowing Columns property casts the base set back
''' to TombstoneColumns for typed access. Each column property lazily creates and caches a
''' ColumnDefinition2 from hc, a name key, an ordinal and an AccessorType, and GetColumns lists them
''' in ordinal order 0 to 7. The layout shares several name keys with ChangeLogColumns but adds
''' ReplacedWith and ChangeType and drops ColumnName, so shared columns sit at different ordinals.
''' </summary>
Friend Class TombstoneTable
    Inherits TableDefinition3

    Public Shadows ReadOnly Property Columns As TombstoneColumns
        Get
            ' Same cast pattern as SyncStateTable: valid only while CreateColumns returns a
            ' TombstoneColumns; otherwise it throws InvalidCastException.
            Return DirectCast(MyBase.Columns, TombstoneColumns)
        End Get
    End Property

    Friend Sub New(ByVal context As dk)
        MyBase.New(context, StringTable.a(1851), False)
    End Sub

    Protected Overrides Function CreateColumns() As ColumnSet2
        Return New TombstoneColumns(Me)
    End Function
End Class

Friend Class TombstoneColumns
    Inherits ColumnSet2

    Private _guidColumn As ColumnDefinition2
    Private _tableNameColumn As ColumnDefinition2
    Private _rowGuidColumn As ColumnDefinition2
    Private _transactionGuidColumn As ColumnDefinition2
    Private _replacedWithColumn As ColumnDefinition2
    Private _dateUTCColumn As ColumnDefinition2
    Private _usnColumn As ColumnDefinition2
    Private _changeTypeColumn As ColumnDefinition2

    Public ReadOnly Property Guid As ColumnDefinition2
        Get
            If _guidColumn Is Nothing Then _guidColumn = New ColumnDefinition2(hc, StringTable.a(995), 0, AccessorType.a)
            Return _guidColumn
        End Get
    End Property

    Public ReadOnly Property TableName As ColumnDefinition2
        Get
            If _tableNameColumn Is Nothing Then _tableNameColumn = New ColumnDefinition2(hc, StringTable.a(1206), 1, AccessorType.a)
            Return _tableNameColumn
        End Get
    End Property

    Public ReadOnly Property RowGuid As ColumnDefinition2
        Get
            ' Ordinal 2 here against 3 in ChangeLogColumns for the same name key, so code that
            ' indexes columns by ordinal cannot be shared between the two sets.
            If _rowGuidColumn Is Nothing Then _rowGuidColumn = New ColumnDefinition2(hc, StringTable.a(1241), 2, AccessorType.a)
            Return _rowGuidColumn
        End Get
    End Property

    Public ReadOnly Property TransactionGuid As ColumnDefinition2
        Get
            If _transactionGuidColumn Is Nothing Then _transactionGuidColumn = New ColumnDefinition2(hc, StringTable.a(1238), 3, AccessorType.a)
            Return _transactionGuidColumn
        End Get
    End Property

    Public ReadOnly Property ReplacedWith As ColumnDefinition2
        Get
            If _replacedWithColumn Is Nothing Then _replacedWithColumn = New ColumnDefinition2(hc, StringTable.a(1846), 4, AccessorType.a)
            Return _replacedWithColumn
        End Get
    End Property

    Public ReadOnly Property DateUtc As ColumnDefinition2
        Get
            If _dateUTCColumn Is Nothing Then _dateUTCColumn = New ColumnDefinition2(hc, StringTable.a(1089), 5, AccessorType.a)
            Return _dateUTCColumn
        End Get
    End Property

    Public ReadOnly Property Usn As ColumnDefinition2
        Get
            If _usnColumn Is Nothing Then _usnColumn = New ColumnDefinition2(hc, StringTable.a(1223), 6, AccessorType.a)
            Return _usnColumn
        End Get
    End Property

    Public ReadOnly Property ChangeType As ColumnDefinition2
        Get
            If _changeTypeColumn Is Nothing Then _changeTypeColumn = New ColumnDefinition2(hc, StringTable.a(1824), 7, AccessorType.a)
            Return _changeTypeColumn
        End Get
    End Property

    Friend Sub New(ByVal table As TableDefinition3)
        MyBase.New(table)
    End Sub

    Protected Overrides Function GetColumns() As IList(Of ColumnDefinition2)
        ' Order must track the ordinals 0 to 7: ReplacedWith at 4 pushes DateUtc and Usn to 5 and
        ' 6, and ChangeType comes last at 7.
        Return New ColumnDefinition2() {Guid, TableName, RowGuid, TransactionGuid, ReplacedWith, DateUtc, Usn, ChangeType}
    End Function
End Class
