''' <summary>
''' The schema description of the table of the task list columns. Its Columns property is typed through
''' CreateColumns.
''' </summary>
Friend Class ColumnsTable
    Inherits TableDefinition3

    ''' <summary>The cast holds because CreateColumns returns a ColumnsTableColumns.</summary>
    Public Shadows ReadOnly Property Columns As ColumnsTableColumns
        Get
            ' A class deriving from this one that overrides CreateColumns with another ColumnSet2
            ' would make this DirectCast throw an InvalidCastException.
            Return DirectCast(MyBase.Columns, ColumnsTableColumns)
        End Get
    End Property

    Friend Sub New(ByVal owner As TableCollection)
        ' The table name is StringTable.a(1342), the same entry ColumnsModel.ReadColumns checks
        ' with TableExists and selects from, so both must keep using that one index.
        MyBase.New(owner, StringTable.a(1342), True)
    End Sub

    Protected Overrides Function CreateColumns() As ColumnSet2
        ' The set is built with this table, which it exposes as the Owner that each
        ' ColumnDefinition2 below is created with.
        Return New ColumnsTableColumns(Me)
    End Function
End Class

''' <summary>
''' The columns of the task list columns, ordinals 0 to 11, each built on its first read.
''' </summary>
Friend Class ColumnsTableColumns
    Inherits ColumnSet2

    ''' <summary>
    ''' Each field stays Nothing until its property is first read; the property then builds the
    ''' definition once and keeps it.
    ''' </summary>
    Private _guid As ColumnDefinition2
    Private _name As ColumnDefinition2
    Private _type As ColumnDefinition2
    Private _column1334 As ColumnDefinition2
    Private _includeInExport As ColumnDefinition2
    Private _column1367 As ColumnDefinition2
    Private _column1359 As ColumnDefinition2
    Private _position As ColumnDefinition2
    Private _nextSiblingGuid As ColumnDefinition2
    Private _column1388 As ColumnDefinition2
    Private _column1427 As ColumnDefinition2
    Private _trashed As ColumnDefinition2

    Public ReadOnly Property Guid As ColumnDefinition2
        Get
            If _guid Is Nothing Then _guid = New ColumnDefinition2(Me.Owner, StringTable.a(995), 0, AccessorType.NotNull)
            Return _guid
        End Get
    End Property

    Public ReadOnly Property Name As ColumnDefinition2
        Get
            If _name Is Nothing Then _name = New ColumnDefinition2(Me.Owner, StringTable.a(730), 1, AccessorType.NotNull)
            Return _name
        End Get
    End Property

    Public ReadOnly Property Type As ColumnDefinition2
        Get
            If _type Is Nothing Then _type = New ColumnDefinition2(Me.Owner, StringTable.a(673), 2, AccessorType.NotNull)
            Return _type
        End Get
    End Property

    Public ReadOnly Property Column1334 As ColumnDefinition2
        Get
            ' ColumnsModel.ReadColumns reads this value as a flag, taking a missing value as
            ' False, and passes its negation to TaskColumns.
            If _column1334 Is Nothing Then _column1334 = New ColumnDefinition2(Me.Owner, StringTable.a(1334), 3, AccessorType.NotNull)
            Return _column1334
        End Get
    End Property

    Public ReadOnly Property IncludeInExport As ColumnDefinition2
        Get
            If _includeInExport Is Nothing Then _includeInExport = New ColumnDefinition2(Me.Owner, StringTable.a(1313), 4, AccessorType.NotNull)
            Return _includeInExport
        End Get
    End Property

    Public ReadOnly Property Column1367 As ColumnDefinition2
        Get
            ' ColumnsModel.ReadColumns reads this the same way as Column1334: a flag that is False
            ' when missing, passed negated to TaskColumns.
            If _column1367 Is Nothing Then _column1367 = New ColumnDefinition2(Me.Owner, StringTable.a(1367), 5, AccessorType.NotNull)
            Return _column1367
        End Get
    End Property

    Public ReadOnly Property Column1359 As ColumnDefinition2
        Get
            ' ColumnsModel.ReadColumns reads this as an integer and takes a missing value as 0.
            If _column1359 Is Nothing Then _column1359 = New ColumnDefinition2(Me.Owner, StringTable.a(1359), 6, AccessorType.NotNull)
            Return _column1359
        End Get
    End Property

    Public ReadOnly Property Position As ColumnDefinition2
        Get
            ' ColumnsModel.ReadColumns orders the columns by this value, ascending, and then by
            ' type; a column type with no row sorts last. For example, positions 2 and 0 plus one
            ' type without a row give the order 0, 2, then the missing type.
            If _position Is Nothing Then _position = New ColumnDefinition2(Me.Owner, StringTable.a(1345), 7, AccessorType.NotNull)
            Return _position
        End Get
    End Property

    Public ReadOnly Property NextSiblingGuid As ColumnDefinition2
        Get
            ' This is one of only two Nullable columns here, the other being Column1427; the
            ' remaining ten are NotNull.
            If _nextSiblingGuid Is Nothing Then _nextSiblingGuid = New ColumnDefinition2(Me.Owner, StringTable.a(1406), 8, AccessorType.Nullable)
            Return _nextSiblingGuid
        End Get
    End Property

    Public ReadOnly Property Column1388 As ColumnDefinition2
        Get
            If _column1388 Is Nothing Then _column1388 = New ColumnDefinition2(Me.Owner, StringTable.a(1388), 9, AccessorType.NotNull)
            Return _column1388
        End Get
    End Property

    Public ReadOnly Property Column1427 As ColumnDefinition2
        Get
            If _column1427 Is Nothing Then _column1427 = New ColumnDefinition2(Me.Owner, StringTable.a(1427), 10, AccessorType.Nullable)
            Return _column1427
        End Get
    End Property

    Public ReadOnly Property Trashed As ColumnDefinition2
        Get
            ' ColumnsModel.ReadColumns skips rows where this value is True, so a trashed row
            ' leaves its column type at the default.
            If _trashed Is Nothing Then _trashed = New ColumnDefinition2(Me.Owner, StringTable.a(591), 11, AccessorType.NotNull)
            Return _trashed
        End Get
    End Property

    Friend Sub New(ByVal table As TableDefinition3)
        MyBase.New(table)
    End Sub

    ''' <summary>In ordinal order: the place of each column in the list is its ordinal.</summary>
    Protected Overrides Function GetColumns() As IList(Of ColumnDefinition2)
        ' Reading each property here builds any definition not yet made, so after this call all
        ' twelve are cached.
        Return New ColumnDefinition2() {Guid, Name, Type, Column1334, IncludeInExport, Column1367, Column1359, Position, _
            NextSiblingGuid, Column1388, Column1427, Trashed}
    End Function
End Class
