''' <summary>
''' The schema description of the table of the task contexts. Its Columns property is typed through
''' CreateColumns.
''' </summary>
Friend Class ContextsTable
    Inherits TableDefinition3

    ''' <summary>The cast holds because CreateColumns returns a ContextsColumns.</summary>
    Public Shadows ReadOnly Property Columns As ContextsColumns
        Get
            Return DirectCast(MyBase.Columns, ContextsColumns)
        End Get
    End Property

    Friend Sub New(ByVal owner As TableCollection)
        MyBase.New(owner, StringTable.a(1495), True)
    End Sub

    Protected Overrides Function CreateColumns() As ColumnSet2
        Return New ContextsColumns(Me)
    End Function
End Class

''' <summary>
''' The columns of the task contexts, ordinals 0 to 5, each built on its first read.
''' </summary>
Friend Class ContextsColumns
    Inherits ColumnSet2

    Private _guid As ColumnDefinition2
    Private _name As ColumnDefinition2
    Private _color As ColumnDefinition2
    Private _position As ColumnDefinition2
    Private _nextSiblingGuid As ColumnDefinition2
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

    Public ReadOnly Property Color As ColumnDefinition2
        Get
            If _color Is Nothing Then _color = New ColumnDefinition2(Me.Owner, StringTable.a(1501), 2, AccessorType.NotNull)
            Return _color
        End Get
    End Property

    Public ReadOnly Property Position As ColumnDefinition2
        Get
            If _position Is Nothing Then _position = New ColumnDefinition2(Me.Owner, StringTable.a(1345), 3, AccessorType.NotNull)
            Return _position
        End Get
    End Property

    Public ReadOnly Property NextSiblingGuid As ColumnDefinition2
        Get
            If _nextSiblingGuid Is Nothing Then _nextSiblingGuid = New ColumnDefinition2(Me.Owner, StringTable.a(1406), 4, AccessorType.Nullable)
            Return _nextSiblingGuid
        End Get
    End Property

    Public ReadOnly Property Trashed As ColumnDefinition2
        Get
            If _trashed Is Nothing Then _trashed = New ColumnDefinition2(Me.Owner, StringTable.a(591), 5, AccessorType.NotNull)
            Return _trashed
        End Get
    End Property

    Friend Sub New(ByVal table As TableDefinition3)
        MyBase.New(table)
    End Sub

    ''' <summary>In ordinal order: the place of each column in the list is its ordinal.</summary>
    Protected Overrides Function GetColumns() As IList(Of ColumnDefinition2)
        Return New ColumnDefinition2() {Guid, Name, Color, Position, NextSiblingGuid, Trashed}
    End Function
End Class
