''' <summary>
''' Describes how context records are stored for the positioned-table base class, and builds
''' ContextInfo items from that layout. Six column definitions are created lazily in the nested
''' ContextColumnDefs class. The shared constructor collects them in a fixed order, and the base
''' class reaches them through ColumnsInternal, PositionColumns, DefaultPositionColumn and
''' TrashedColumn. The nested ContextColumns set exposes the same columns by index as typed
''' properties and is created once per table, on first use of Columns. Creating, loading and copying
''' items are handed to static ContextInfo members, each of which is passed aaih.
''' </summary>
Friend Class ContextTable
    Inherits PositionedTable(Of ContextInfo)

    Public Sub New(connection As ConnectionContext, provider As ItemProvider)
        MyBase.New(connection, provider)
    End Sub

    Public Const ContextCodeOne As Integer = -4921626
    Public Const ContextCodeTwo As Integer = -6526
    Public Const ContextCodeThree As Integer = -3276926

    Public Const ContextCodeFour As Integer = -3308926
    Public Const ContextCodeFive As Integer = -126
    Public Const ContextCodeSix As Integer = -1381654

    Public Const ContextsTableName As String = "contexts"

    ''' <summary>
    ''' Built on the first read of PositionColumns and kept per instance, unlike the column list
    ''' below, which is shared by the whole type.
    ''' </summary>
    Private _positionColumns As IList(Of IColumn) = Nothing
    ''' <summary>
    ''' Shared by every ContextTable instance. It is filled once by the shared constructor and
    ''' wrapped read-only, so callers of ColumnsInternal cannot add or remove columns.
    ''' </summary>
    Private Shared ReadOnly _columns As IList(Of IColumn)

    ''' <summary>
    ''' Runs once, before the type is first used. Reading each ContextColumnDefs property here
    ''' creates and caches that definition, so the list holds the same instances those properties
    ''' return later. The add order must match each definition's ordinal, 0 to 5, and the
    ''' ContextColumnIndex members.
    ''' </summary>
    Shared Sub New()
        Dim columnList = New List(Of IColumn)
        columnList.Add(ContextColumnDefs.Guid)
        columnList.Add(ContextColumnDefs.Name)
        columnList.Add(ContextColumnDefs.Color)
        columnList.Add(ContextColumnDefs.Position)
        columnList.Add(ContextColumnDefs.NextSiblingGuid)
        columnList.Add(ContextColumnDefs.Trashed)
        _columns = columnList.AsReadOnly
    End Sub

    ''' <summary>
    ''' Members take the implicit values 0 to 5, the same ordinals the definitions carry. For
    ''' example, Position2 is 3, which matches the 3 given to the Position definition and the index
    ''' used by ContextColumns.Position.
    ''' </summary>
    Public Enum ContextColumnIndex
        Guid3
        Name
        Color3
        Position2
        NextSiblingGuid2
        Trashed3
    End Enum

    Public Overrides Function CreateItem() As ContextInfo
        Return ContextInfo.e(aaih)
    End Function

    ''' <summary>
    ''' StringTable.a(1495) is also the first argument of every definition in ContextColumnDefs, so
    ''' this name and the columns' owning string come from the same entry.
    ''' </summary>
    Protected Overrides ReadOnly Property NameCore() As String
        Get
            Return StringTable.a(1495)
        End Get
    End Property

    ''' <summary>
    ''' Always True for this table, whereas the metadata table returns False.
    ''' </summary>
    Public Overrides ReadOnly Property Synced() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Position and Trashed are the only two definitions whose last Boolean argument is True.
    ''' </summary>
    Public Overrides ReadOnly Property DefaultPositionColumn() As IColumn
        Get
            Return ContextColumnDefs.Position
        End Get
    End Property

    Public Overrides ReadOnly Property TrashedColumn() As IColumn
        Get
            Return ContextColumnDefs.Trashed
        End Get
    End Property

    ''' <summary>
    ''' Caches a read-only list holding only the Position definition, so repeated reads return the
    ''' same list object.
    ''' </summary>
    Public Overrides ReadOnly Property PositionColumns() As IList(Of IColumn)
        Get
            If Me._positionColumns Is Nothing Then
                Me._positionColumns = (
                    New List(Of IColumn) From
                    {
                        ContextColumnDefs.Position
                    }
                ).AsReadOnly()
            End If
            Return Me._positionColumns
        End Get
    End Property

    Protected Overrides ReadOnly Property ColumnsInternal() As IList(Of IColumn)
        Get
            Return _columns
        End Get
    End Property

    Public Overrides Function CreateItemFromRecord(data As DataRow) As ContextInfo
        Return ContextInfo.b(aaih, data)
    End Function

    ''' <summary>
    ''' When options is omitted, CopyOptions.a is passed to ContextInfo.d.
    ''' </summary>
    Public Overrides Function CloneItem(item As ContextInfo, Optional options As CopyOptions = CopyOptions.a) As ContextInfo
        Return ContextInfo.d(aaih, item, options)
    End Function

    ''' <summary>
    ''' The Object taken from the row is unboxed with CType, so a DBNull or non-Guid value throws
    ''' InvalidCastException instead of producing a Guid.
    ''' </summary>
    Public Overrides Function ReadGuid(data As DataRow) As System.Guid
        Return CType(data(ContextColumnDefs.Guid), System.Guid)
    End Function

    Private _columnSet As ContextColumns = Nothing

    ''' <summary>
    ''' Created on first read and bound to this table. GetColumns returns this same object, so
    ''' base-class callers and direct callers share one column set.
    ''' </summary>
    Public ReadOnly Property Columns() As ContextColumns
        Get
            If Me._columnSet Is Nothing Then
                Me._columnSet = New ContextColumns(Me)
            End If
            Return Me._columnSet
        End Get
    End Property

    Protected Overrides Function GetColumns() As IColumnSet(Of ContextInfo)
        Return Columns
    End Function

    ''' <summary>
    ''' Each property fetches its column once through Me.a at a fixed index and keeps it in a field,
    ''' so later reads skip the lookup. The indexes 0 to 5 follow the ordinals given in
    ''' ContextColumnDefs.
    ''' </summary>
    Public NotInheritable Class ContextColumns
        Inherits ColumnSetBase2(Of ContextInfo)

        Private _guid As GuidColumn(Of ContextInfo)
        Private _name As StringColumn(Of ContextInfo)
        Private _color As EnumColumn(Of ContextInfo)
        Private _position As EnumColumn(Of ContextInfo)
        Private _nextSiblingGuid As IParentFilter(Of ContextInfo)
        Private _trashed As BoolColumn(Of ContextInfo)

        Public Sub New(table As ContextTable)
            MyBase.New(table)
        End Sub

        Public Overrides ReadOnly Property Guid() As GuidColumn(Of ContextInfo)
            Get
                If _guid Is Nothing Then
                    _guid = Me.a(Of GuidColumn(Of ContextInfo))(0)
                End If
                Return _guid
            End Get
        End Property

        Public ReadOnly Property Name() As StringColumn(Of ContextInfo)
            Get
                If _name Is Nothing Then
                    _name = Me.a(Of StringColumn(Of ContextInfo))(1)
                End If
                Return _name
            End Get
        End Property

        Public ReadOnly Property Color() As EnumColumn(Of ContextInfo)
            Get
                If _color Is Nothing Then
                    _color = Me.a(Of EnumColumn(Of ContextInfo))(2)
                End If
                Return _color
            End Get
        End Property

        ''' <summary>
        ''' Exposed as an EnumColumn even though its definition stores Integer, the same wrapper
        ''' type used for Color.
        ''' </summary>
        Public Overrides ReadOnly Property Position() As EnumColumn(Of ContextInfo)
            Get
                If _position Is Nothing Then
                    _position = Me.a(Of EnumColumn(Of ContextInfo))(3)
                End If
                Return _position
            End Get
        End Property

        ''' <summary>
        ''' Held as IParentFilter rather than a column type. Its definition is declared as Guid?, so
        ''' the stored value may be Nothing.
        ''' </summary>
        Public ReadOnly Property NextSiblingGuid() As IParentFilter(Of ContextInfo)
            Get
                If _nextSiblingGuid Is Nothing Then
                    _nextSiblingGuid = Me.a(Of IParentFilter(Of ContextInfo))(4)
                End If
                Return _nextSiblingGuid
            End Get
        End Property

        Public Overrides ReadOnly Property Trashed() As BoolColumn(Of ContextInfo)
            Get
                If _trashed Is Nothing Then
                    _trashed = Me.a(Of BoolColumn(Of ContextInfo))(5)
                End If
                Return _trashed
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Holds one lazily built TableColumn per stored field. Being MustInherit with a protected
    ''' constructor, it cannot be instantiated directly and is used through its shared properties.
    ''' </summary>
    Public MustInherit Class ContextColumnDefs
        Private Shared _guid As TableColumn
        Private Shared _name As TableColumn
        Private Shared _color As TableColumn
        Private Shared _position As TableColumn
        Private Shared _nextSiblingGuid As TableColumn
        Private Shared _trashed As TableColumn
        Protected Sub New()
        End Sub

        Public Shared ReadOnly Property Guid() As TableColumn
            Get
                If _guid Is Nothing Then
                    ' Each definition passes the NameCore string, the .NET type, its ordinal, a
                    ' column-name string and further arguments. Among the six, the first Boolean
                    ' is True only for this Guid column.
                    _guid = New TableColumn(StringTable.a(1495), GetType(System.Guid), 0, StringTable.a(995), True, Nothing, True, False, New ColumnOptions(AccessorType.a))
                End If
                Return _guid
            End Get
        End Property

        Public Shared ReadOnly Property Name() As TableColumn
            Get
                If _name Is Nothing Then
                    ' Name, Color and NextSiblingGuid use AccessorType.b; the other three use
                    ' AccessorType.a.
                    _name = New TableColumn(StringTable.a(1495), GetType(String), 1, StringTable.a(730), False, Nothing, True, False, New ColumnOptions(AccessorType.b))
                End If
                Return _name
            End Get
        End Property

        Public Shared ReadOnly Property Color() As TableColumn
            Get
                If _color Is Nothing Then
                    _color = New TableColumn(StringTable.a(1495), GetType(Integer), 2, StringTable.a(1501), False, Nothing, True, False, New ColumnOptions(AccessorType.b))
                End If
                Return _color
            End Get
        End Property

        Public Shared ReadOnly Property Position() As TableColumn
            Get
                If _position Is Nothing Then
                    _position = New TableColumn(StringTable.a(1495), GetType(Integer), 3, StringTable.a(1345), False, Nothing, True, True, New ColumnOptions(AccessorType.a))
                End If
                Return _position
            End Get
        End Property

        Public Shared ReadOnly Property NextSiblingGuid() As TableColumn
            Get
                If _nextSiblingGuid Is Nothing Then
                    ' The only definition here with a nullable type, and the only one whose
                    ' second-to-last Boolean is False.
                    _nextSiblingGuid = New TableColumn(StringTable.a(1495), GetType(System.Guid?), 4, StringTable.a(1406), False, Nothing, False, False, New ColumnOptions(AccessorType.b))
                End If
                Return _nextSiblingGuid
            End Get
        End Property

        Public Shared ReadOnly Property Trashed() As TableColumn
            Get
                If _trashed Is Nothing Then
                    _trashed = New TableColumn(StringTable.a(1495), GetType(Boolean), 5, StringTable.a(591), False, Nothing, True, True, New ColumnOptions(AccessorType.a))
                End If
                Return _trashed
            End Get
        End Property
    End Class
End Class
