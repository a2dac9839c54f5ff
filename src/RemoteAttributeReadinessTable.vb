''' <summary>
''' The schema description of the table of the remote attribute readiness marks. Its Columns property is typed through
''' CreateColumns.
''' </summary>
Friend Class RemoteAttributeReadinessTable
    Inherits TableDefinition3

    ''' <summary>The cast holds because CreateColumns returns a RemoteAttributeReadinessColumns.</summary>
    Public Shadows ReadOnly Property Columns As RemoteAttributeReadinessColumns
        Get
            Return DirectCast(MyBase.Columns, RemoteAttributeReadinessColumns)
        End Get
    End Property

    Friend Sub New(ByVal owner As TableCollection)
        MyBase.New(owner, StringTable.a(3339), False)
    End Sub

    Protected Overrides Function CreateColumns() As ColumnSet2
        Return New RemoteAttributeReadinessColumns(Me)
    End Function
End Class

''' <summary>
''' The columns of the remote attribute readiness marks, ordinals 0 to 2, each built on its first read.
''' </summary>
Friend Class RemoteAttributeReadinessColumns
    Inherits ColumnSet2

    Private _guid As ColumnDefinition2
    Private _column2766 As ColumnDefinition2
    Private _trashed As ColumnDefinition2

    Public ReadOnly Property Guid As ColumnDefinition2
        Get
            If _guid Is Nothing Then _guid = New ColumnDefinition2(Me.Owner, StringTable.a(995), 0, AccessorType.NotNull)
            Return _guid
        End Get
    End Property

    Public ReadOnly Property Column2766 As ColumnDefinition2
        Get
            If _column2766 Is Nothing Then _column2766 = New ColumnDefinition2(Me.Owner, StringTable.a(2766), 1, AccessorType.NotNull)
            Return _column2766
        End Get
    End Property

    Public ReadOnly Property Trashed As ColumnDefinition2
        Get
            If _trashed Is Nothing Then _trashed = New ColumnDefinition2(Me.Owner, StringTable.a(591), 2, AccessorType.NotNull)
            Return _trashed
        End Get
    End Property

    Friend Sub New(ByVal table As TableDefinition3)
        MyBase.New(table)
    End Sub

    ''' <summary>In ordinal order: the place of each column in the list is its ordinal.</summary>
    Protected Overrides Function GetColumns() As IList(Of ColumnDefinition2)
        Return New ColumnDefinition2() {Guid, Column2766, Trashed}
    End Function
End Class
