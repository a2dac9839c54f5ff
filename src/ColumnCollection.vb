#Region "ColumnCollection"

''' <summary>
''' The columns of a table with exactly one primary key column.
''' </summary>
Friend Class ColumnCollection
    Inherits ForwardingList(Of IColumn)
    Implements ColumnList

#Region "Fields"

    ''' <summary>
    ''' The single column whose IsPrimaryKey is set; it is found in the constructor.
    ''' </summary>
    Private ReadOnly _primaryKey As IColumn
    Private _indexedColumns As ColumnSet(Of IColumn)
    Private _columnsByName As IDictionary(Of String, IColumn)

#End Region

#Region "Properties"

    Default Public Overloads ReadOnly Property Item(ByVal columnName As String) As IColumn Implements ColumnList.Item
        Get
            Return ColumnsByName(columnName)
        End Get
    End Property

    Public ReadOnly Property PrimaryKey() As IColumn Implements ColumnList.PrimaryKey
        Get
            Return _primaryKey
        End Get
    End Property

    Public Overridable ReadOnly Property IndexedColumns() As ColumnSet(Of IColumn) Implements ColumnList.IndexedColumns
        Get
            If _indexedColumns Is Nothing Then
                ' Built on first access from the columns with SearchIndex set, ordered by
                ' TableColumn.IndexComparer. From then on the cached set is returned.
                _indexedColumns = CollectionHelper.ToPriorityHeap(Of IColumn)(Me.Where(Function(column As IColumn) column.SearchIndex), True, TableColumn.IndexComparer)
            End If
            Return _indexedColumns
        End Get
    End Property

    Private ReadOnly Property ColumnsByName() As IDictionary(Of String, IColumn)
        Get
            If _columnsByName Is Nothing Then
                ' Built lazily on the first name lookup. ToDictionary throws if two columns share
                ' a name, and the default string comparer makes lookups case-sensitive. Item then
                ' throws for an unknown name, whereas ContainsColumn returns False.
                _columnsByName = Me.ToDictionary(Function(column As IColumn) column.Name)
            End If
            Return _columnsByName
        End Get
    End Property

#End Region

#Region "Constructor"

    Public Sub New(ByVal columns As IEnumerable(Of IColumn))
        MyBase.New(CollectionHelper.s(Of IColumn)(columns))
        Dim found As Boolean = False
        ' Scans every column. A second primary key column throws at once, and a list with none
        ' throws after the loop, so a constructed collection always has exactly one primary key.
        For Each column As IColumn In Me
            If column.IsPrimaryKey Then
                If found Then
                    Throw New ArgumentException(StringTable.a(296465), StringTable.a(1342))
                End If
                found = True
                _primaryKey = column
            End If
        Next
        If Not found Then
            Throw New ArgumentException(StringTable.a(296503), StringTable.a(1342))
        End If
    End Sub

#End Region

    Public Function ContainsColumn(ByVal columnName As String) As Boolean Implements ColumnList.ContainsColumn
        Return ColumnsByName.ContainsKey(columnName)
    End Function

End Class

#End Region
