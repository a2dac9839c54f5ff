''' <summary>
''' The schema description of the table of the contacts. Its Columns property is typed through
''' CreateColumns.
''' </summary>
Friend Class ContactsTableModel
    Inherits TableDefinition3

    ''' <summary>The cast holds because CreateColumns returns a ContactColumns.</summary>
    Public Shadows ReadOnly Property Columns As ContactColumns
        Get
            Return DirectCast(MyBase.Columns, ContactColumns)
        End Get
    End Property

    Friend Sub New(ByVal owner As TableCollection)
        MyBase.New(owner, StringTable.a(1461), True)
    End Sub

    Protected Overrides Function CreateColumns() As ColumnSet2
        Return New ContactColumns(Me)
    End Function
End Class
