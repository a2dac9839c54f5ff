''' <summary>
''' Defines the tasks table, passing its constructor arguments to the base and supplying a
''' TasksColumns set that the shadowed Columns property returns with that type.
''' </summary>
Friend Class TasksTable
    Inherits TableDefinition3

    Public Shadows ReadOnly Property Columns As TasksColumns
        Get
            Return DirectCast(MyBase.Columns, TasksColumns)
        End Get
    End Property

#Region "Construction"
    Friend Sub New(ByVal owner As TableCollection)
        MyBase.New(owner, StringTable.GetText(632), True)
    End Sub
#End Region

    Protected Overrides Function CreateColumns() As ColumnSet2
        Return New TasksColumns(Me)
    End Function
End Class
