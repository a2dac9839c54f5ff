''' <summary>
''' Describes the seven columns of a table as ColumnDefinition2 objects, each created on first read
''' from hc, a StringTable name key, an ordinal and an AccessorType, then cached in a private field.
''' The ordinals run 0 to 6, and GetColumns returns the properties in that same order, so array
''' position equals ordinal. The set is bound to one TableDefinition3 through the base constructor.
''' </summary>
Friend Class ChangeLogColumns
    Inherits ColumnSet2

    Private _guidColumn As ColumnDefinition2
    Private _tableNameColumn As ColumnDefinition2
    Private _columnNameColumn As ColumnDefinition2
    Private _rowGuidColumn As ColumnDefinition2
    Private _transactionGuidColumn As ColumnDefinition2
    Private _dateUTCColumn As ColumnDefinition2
    Private _usnColumn As ColumnDefinition2

    Public ReadOnly Property Guid As ColumnDefinition2
        Get
            ' Each getter builds its column only once per instance; every later read returns the
            ' cached object.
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

    Public ReadOnly Property ColumnName As ColumnDefinition2
        Get
            If _columnNameColumn Is Nothing Then _columnNameColumn = New ColumnDefinition2(hc, StringTable.a(1197), 2, AccessorType.a)
            Return _columnNameColumn
        End Get
    End Property

    Public ReadOnly Property RowGuid As ColumnDefinition2
        Get
            ' RowGuid shares name key 1241 with TombstoneColumns but is ordinal 3 here and 2
            ' there, because that set has no ColumnName.
            If _rowGuidColumn Is Nothing Then _rowGuidColumn = New ColumnDefinition2(hc, StringTable.a(1241), 3, AccessorType.a)
            Return _rowGuidColumn
        End Get
    End Property

    Public ReadOnly Property TransactionGuid As ColumnDefinition2
        Get
            If _transactionGuidColumn Is Nothing Then _transactionGuidColumn = New ColumnDefinition2(hc, StringTable.a(1238), 4, AccessorType.a)
            Return _transactionGuidColumn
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

    Friend Sub New(ByVal table As TableDefinition3)
        MyBase.New(table)
    End Sub

    Protected Overrides Function GetColumns() As IList(Of ColumnDefinition2)
        ' Reading every property forces all seven columns into existence; inserting a column means
        ' renumbering each later ordinal and this array together.
        Return New ColumnDefinition2() {Guid, TableName, ColumnName, RowGuid, TransactionGuid, DateUtc, Usn}
    End Function
End Class
