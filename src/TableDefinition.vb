''' <summary>
''' Reads a schema's columns, name, query factory, row manipulator and database handle once at
''' construction and serves them from its own fields afterwards. AssertQueries and da are still
''' forwarded to the wrapped schema on each call. The constructor throws ArgumentException when any
''' of the five values is Nothing, so the fields always hold non-Nothing values.
''' </summary>
Friend Class TableDefinition(Of I As Structure, J)
    Inherits DecoratorBase(Of ITableSchema(Of I, J))
    Implements ITableSchema(Of I, J)

    ''' <summary>Original columns property.</summary>
    Private ReadOnly _columns As ColumnList

    ''' <summary>The name of the table.</summary>
    Private ReadOnly _name As String

    ''' <summary>Original query-factory property.</summary>
    Private ReadOnly _queryFactory As QueryFactory(Of J)

    ''' <summary>Original row-manipulator property.</summary>
    Private ReadOnly _rowManipulator As IRowAccessor(Of I, J)

    ''' <summary>
    ''' Read once in the constructor and checked for Nothing like the other fields.
    ''' </summary>
    Private ReadOnly _dbHandle As DatabaseHandle

    Public Overridable ReadOnly Property Columns As ColumnList Implements ITableSchema(Of I, J).Columns
        Get
            Return _columns
        End Get
    End Property

    Public Overridable ReadOnly Property Name As String Implements ITableSchema(Of I, J).Name
        Get
            Return _name
        End Get
    End Property

    Public Overridable ReadOnly Property QueryFactory As QueryFactory(Of J) Implements ITableSchema(Of I, J).QueryFactory
        Get
            Return _queryFactory
        End Get
    End Property

    Public Overridable ReadOnly Property RowManipulator As IRowAccessor(Of I, J) Implements ITableSchema(Of I, J).RowManipulator
        Get
            Return _rowManipulator
        End Get
    End Property

    Public Overridable ReadOnly Property DbHandle As DatabaseHandle Implements ITableSchema(Of I, J).DbHandle
        Get
            Return _dbHandle
        End Get
    End Property

    ''' <summary>
    ''' Not captured at construction: each read goes to the wrapped schema, so it reflects later
    ''' changes there.
    ''' </summary>
    Public ReadOnly Property AssertQueries() As IEnumerable(Of AssertQuery) Implements ITableSchema(Of I, J).AssertQueries
        Get
            Return _decorated.AssertQueries
        End Get
    End Property

    Public Sub New(ByVal schema As ITableSchema(Of I, J))
        MyBase.New(schema, True)
        ' Later changes on the wrapped schema are not seen by the properties backed by these
        ' fields.
        _columns = _decorated.Columns
        _name = _decorated.Name
        _queryFactory = _decorated.QueryFactory
        _rowManipulator = _decorated.RowManipulator
        _dbHandle = _decorated.DbHandle

        ' OrElse stops at the first Nothing, and the same two StringTable entries are used
        ' whichever of the five values is missing.
        If _columns Is Nothing OrElse
            _name Is Nothing OrElse
             _queryFactory Is Nothing OrElse
              _rowManipulator Is Nothing OrElse
               _dbHandle Is Nothing Then _
            Throw New ArgumentException(StringTable.a(297183), StringTable.a(7220))
    End Sub

    Public Overridable Function da(ByVal order As SortOrder) As IComparer(Of J) Implements ITableSchema(Of I, J).da
        ' Comparer creation is delegated on every call, so each order gets whatever the wrapped
        ' schema returns.
        Return _decorated.da(order)
    End Function

End Class
