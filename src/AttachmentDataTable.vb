''' <summary>
''' The schema description of the table of the attachments' stored data. Its Columns property is typed through
''' CreateColumns.
''' </summary>
Friend Class AttachmentDataTable
    Inherits TableDefinition3

    ''' <summary>The cast holds because CreateColumns returns a AttachmentDataColumns.</summary>
    Public Shadows ReadOnly Property Columns As AttachmentDataColumns
        Get
            ' Shadows hides the base Columns only for callers holding an AttachmentDataTable; code
            ' that holds the table as TableDefinition3 still reaches the base member, typed as
            ' ColumnSet2.
            Return DirectCast(MyBase.Columns, AttachmentDataColumns)
        End Get
    End Property

    Friend Sub New(ByVal owner As TableCollection)
        ' The table name comes from string entry 1011, the same entry EmbeddedFileTable in
        ' AttachmentService uses for its own name and for its columns, so both describe one stored
        ' table.
        MyBase.New(owner, StringTable.a(1011), True)
    End Sub

    Protected Overrides Function CreateColumns() As ColumnSet2
        Return New AttachmentDataColumns(Me)
    End Function
End Class

''' <summary>
''' The columns of the attachments' stored data, ordinals 0 to 8, each built on its first read.
''' </summary>
Friend Class AttachmentDataColumns
    Inherits ColumnSet2

    ''' <summary>
    ''' Each field stays Nothing until its property is first read, and is then kept for the life of
    ''' this column set.
    ''' </summary>
    Private _guid As ColumnDefinition2
    Private _column996 As ColumnDefinition2
    Private _column534 As ColumnDefinition2
    Private _column514 As ColumnDefinition2
    Private _data As ColumnDefinition2
    Private _column561 As ColumnDefinition2
    Private _column557 As ColumnDefinition2
    Private _column607 As ColumnDefinition2
    Private _trashed As ColumnDefinition2

    Public ReadOnly Property Guid As ColumnDefinition2
        Get
            ' Ordinal 0 with name entry 995 matches EmbeddedFileTable.Guid, and each column below
            ' keeps the ordinal and name entry of its counterpart there (534 is Size, 514 is
            ' FileName), so the two lists must change together.
            If _guid Is Nothing Then _guid = New ColumnDefinition2(Me.Owner, StringTable.a(995), 0, AccessorType.NotNull)
            Return _guid
        End Get
    End Property

    Public ReadOnly Property Column996 As ColumnDefinition2
        Get
            If _column996 Is Nothing Then _column996 = New ColumnDefinition2(Me.Owner, StringTable.a(996), 1, AccessorType.NotNull)
            Return _column996
        End Get
    End Property

    Public ReadOnly Property Column534 As ColumnDefinition2
        Get
            If _column534 Is Nothing Then _column534 = New ColumnDefinition2(Me.Owner, StringTable.a(534), 2, AccessorType.Nullable)
            Return _column534
        End Get
    End Property

    Public ReadOnly Property Column514 As ColumnDefinition2
        Get
            If _column514 Is Nothing Then _column514 = New ColumnDefinition2(Me.Owner, StringTable.a(514), 3, AccessorType.Nullable)
            Return _column514
        End Get
    End Property

    Public ReadOnly Property Data As ColumnDefinition2
        Get
            ' Name entry 572 at ordinal 4 is the column EmbeddedFileTable calls Content, which
            ' holds the file's bytes.
            If _data Is Nothing Then _data = New ColumnDefinition2(Me.Owner, StringTable.a(572), 4, AccessorType.Nullable)
            Return _data
        End Get
    End Property

    Public ReadOnly Property Column561 As ColumnDefinition2
        Get
            If _column561 Is Nothing Then _column561 = New ColumnDefinition2(Me.Owner, StringTable.a(561), 5, AccessorType.NotNull)
            Return _column561
        End Get
    End Property

    Public ReadOnly Property Column557 As ColumnDefinition2
        Get
            If _column557 Is Nothing Then _column557 = New ColumnDefinition2(Me.Owner, StringTable.a(557), 6, AccessorType.NotNull)
            Return _column557
        End Get
    End Property

    Public ReadOnly Property Column607 As ColumnDefinition2
        Get
            If _column607 Is Nothing Then _column607 = New ColumnDefinition2(Me.Owner, StringTable.a(607), 7, AccessorType.Nullable)
            Return _column607
        End Get
    End Property

    Public ReadOnly Property Trashed As ColumnDefinition2
        Get
            ' Entry 591 is also the name of the Trashed column of the attachments table.
            If _trashed Is Nothing Then _trashed = New ColumnDefinition2(Me.Owner, StringTable.a(591), 8, AccessorType.NotNull)
            Return _trashed
        End Get
    End Property

    Friend Sub New(ByVal table As TableDefinition3)
        MyBase.New(table)
    End Sub

    ''' <summary>In ordinal order: the place of each column in the list is its ordinal.</summary>
    Protected Overrides Function GetColumns() As IList(Of ColumnDefinition2)
        ' Naming each property here builds any column not yet read, and the array is new on every
        ' call; a new column takes ordinal 9 and goes last, or a column's place and its ordinal
        ' stop matching.
        Return New ColumnDefinition2() {Guid, Column996, Column534, Column514, Data, Column561, Column557, Column607, Trashed}
    End Function
End Class
