''' <summary>
''' The schema description of the table of the changed columns waiting for sync. Its Columns
''' property is typed through CreateColumns.
''' </summary>
Friend Class DirtyColumnsTableModel
    Inherits TableDefinition3

    ''' <summary>The cast holds because CreateColumns returns a ChangeLogColumns.</summary>
    Public Shadows ReadOnly Property Columns As ChangeLogColumns
        Get
            Return DirectCast(MyBase.Columns, ChangeLogColumns)
        End Get
    End Property

    Friend Sub New(ByVal owner As TableCollection)
        MyBase.New(owner, StringTable.a(1156), False)
    End Sub

    Protected Overrides Function CreateColumns() As ColumnSet2
        Return New ChangeLogColumns(Me)
    End Function
End Class
