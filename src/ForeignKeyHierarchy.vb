''' <summary>
''' Presents a table as a tree through a self-referencing foreign-key column, which the constructor
''' checks belongs to the same table and points back at it. Root nodes are the memoized rows whose
''' parent column is empty. Children come from _allRows, whose query compares the parent column with
''' _getParentKey, a delegate over the shared _parentKey field; its field initializer sets it before
''' the constructor body runs. The indexer returns root nodes for Nothing; otherwise it maps the
''' parent row to its ID and gives CollectionHelper.From a callback that stores that ID in
''' _parentKey. HasParent and ParentByChild treat a null or missing parent ID alike: False, or
''' InvalidOperationException.
''' </summary>
Friend Class ForeignKeyHierarchy(Of ChildID As Structure, RowID)
    Implements IChildrenSource(Of RowID)

    Protected ReadOnly _table As DataTable(Of ChildID, RowID)
    Protected ReadOnly _relation As IColumn

    Private ReadOnly Property Children(ByVal parent As RowID) As IEnumerable(Of RowID) Implements IChildrenSource(Of RowID).Item
        Get
            If parent Is Nothing Then
                Return Me.RootNodes
            Else
                Dim parentID = DirectCast(Me._table.RowManipulator, IRowKeyMapper(Of ChildID, RowID)).GetID(parent)

                Return CollectionHelper.From(Of RowID)(Me._allRows, Sub() Me._parentKey = parentID, Nothing, False, Nothing, False, Nothing, True)
            End If
        End Get
    End Property

    Public ReadOnly Property RootNodes As IEnumerable(Of RowID) Implements IChildrenSource(Of RowID).RootNodes
        Get
            Return Me._rootNodes
        End Get
    End Property

    Public ReadOnly Property HasParent(ByVal child As RowID) As Boolean
        Get
            ArgumentGuard.IsNotNull(child, "child")
            Dim ID = Me._table.RowManipulator.GetValue(child, Me._relation)

            If (ID Is Nothing) OrElse Not Me._table.Exists(CType(ID, ChildID)) Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    Public ReadOnly Property ParentByChild(ByVal child As RowID) As RowID
        Get
            ArgumentGuard.IsNotNull(child, "child")
            Dim ID = Me._table.RowManipulator.GetValue(child, Me._relation)

            If (ID Is Nothing) OrElse Not Me._table.Exists(CType(ID, ChildID)) Then
                Throw New InvalidOperationException("Specified node does not have a parent.")
            Else
                Return Me._table(CType(ID, ChildID))
            End If
        End Get
    End Property

    Public Sub New(ByVal table As DataTable(Of ChildID, RowID), ByVal hierarchyColumn As IColumn)
        ArgumentGuard.IsNotNull(table, "table")
        ArgumentGuard.IsNotNull(hierarchyColumn, "hierarchyColumn")
        Me._relation = hierarchyColumn
        Me._table = table

        If hierarchyColumn.TableName <> Me._table.Name Then
            Throw New ArgumentException("The hierarchy column does not belong to the table.")
        End If
        If hierarchyColumn.ForeignKeyInfo.ForeignKeyType <> ForeignKeyType.SelfReference Then
            Throw New ArgumentException("The hierarchy column is not a self-reference foreign key.")
        End If
        If hierarchyColumn.ForeignKeyInfo.ForeignTableName <> Me._table.Name Then
            Throw New ArgumentException("The hierarchy column does not refer to the table.")
        End If

        Dim selectByParentID = Me._table.QueryFactory.GetChildrenByForeignKey(hierarchyColumn)
        Me._allRows = Me._table.Lookup(selectByParentID = Me._getParentKey)
        Me._rootNodes = LogicalOperators.Memoize(Of RowID)(Me._table.Lookup(selectByParentID.IsEmpty), Nothing, Nothing, True)
    End Sub

#Region "Implementation"

    ' This method is used as a predicate in the query matching rows to its parent. 
    Protected Function GetParentKey() As ChildID
        Return Me._parentKey
    End Function

    ' This field holds an ID of a parent the query is matching to.
    Protected _parentKey As ChildID

    Protected ReadOnly _allRows As IEnumerable(Of RowID)
    Protected ReadOnly _rootNodes As IEnumerable(Of RowID)
    Protected ReadOnly _getParentKey As Func(Of ChildID) = AddressOf GetParentKey

#End Region

End Class
