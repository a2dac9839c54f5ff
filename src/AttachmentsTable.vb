''' <summary>
''' The schema description of the table of the attachments. Its Columns property is typed through
''' CreateColumns.
''' </summary>
Friend Class AttachmentsTable
    Inherits TableDefinition3

    ''' <summary>The cast holds because CreateColumns returns a AttachmentsColumns.</summary>
    Public Shadows ReadOnly Property Columns As AttachmentsColumns
        Get
            ' Shadows hides the base property only when the table is held as AttachmentsTable;
            ' code holding it as TableDefinition3 gets the base Columns, typed as ColumnSet2.
            Return DirectCast(MyBase.Columns, AttachmentsColumns)
        End Get
    End Property

    ''' <summary>
    ''' The table's name is StringTable entry 19300; owner and the True flag go unchanged to
    ''' TableDefinition3.
    ''' </summary>
    Friend Sub New(ByVal owner As TableCollection)
        MyBase.New(owner, StringTable.a(19300), True)
    End Sub

    ''' <summary>
    ''' Returning AttachmentsColumns built over this table is what lets the DirectCast in Columns
    ''' hold; an override here that returned any other ColumnSet2 would make Columns throw
    ''' InvalidCastException.
    ''' </summary>
    Protected Overrides Function CreateColumns() As ColumnSet2
        Return New AttachmentsColumns(Me)
    End Function
End Class

''' <summary>
''' The columns of the attachments, ordinals 0 to 13, each built on its first read.
''' </summary>
Friend Class AttachmentsColumns
    Inherits ColumnSet2

    ''' <summary>
    ''' Each of these fourteen fields stays Nothing until its property is first read, then keeps
    ''' that one ColumnDefinition2; nothing resets them, so every later read, and GetColumns, gets
    ''' the same instance.
    ''' </summary>
    Private _guid As ColumnDefinition2
    Private _parentGuid As ColumnDefinition2
    Private _column692 As ColumnDefinition2
    Private _type As ColumnDefinition2
    Private _name As ColumnDefinition2
    Private _column19282 As ColumnDefinition2
    Private _email As ColumnDefinition2
    Private _column735 As ColumnDefinition2
    Private _column725 As ColumnDefinition2
    Private _column705 As ColumnDefinition2
    Private _column756 As ColumnDefinition2
    Private _column1305 As ColumnDefinition2
    Private _creationDate As ColumnDefinition2
    Private _trashed As ColumnDefinition2

    Public ReadOnly Property Guid As ColumnDefinition2
        Get
            ' Each property passes the owning table, a name from StringTable, its ordinal and its
            ' AccessorType; the ordinal must match the property's place in GetColumns, here 0 for
            ' Guid.
            If _guid Is Nothing Then _guid = New ColumnDefinition2(Me.Owner, StringTable.a(995), 0, AccessorType.NotNull)
            Return _guid
        End Get
    End Property

    Public ReadOnly Property ParentGuid As ColumnDefinition2
        Get
            If _parentGuid Is Nothing Then _parentGuid = New ColumnDefinition2(Me.Owner, StringTable.a(696), 1, AccessorType.NotNull)
            Return _parentGuid
        End Get
    End Property

    Public ReadOnly Property Column692 As ColumnDefinition2
        Get
            If _column692 Is Nothing Then _column692 = New ColumnDefinition2(Me.Owner, StringTable.a(692), 2, AccessorType.NotNull)
            Return _column692
        End Get
    End Property

    Public ReadOnly Property Type As ColumnDefinition2
        Get
            If _type Is Nothing Then _type = New ColumnDefinition2(Me.Owner, StringTable.a(673), 3, AccessorType.NotNull)
            Return _type
        End Get
    End Property

    Public ReadOnly Property Name As ColumnDefinition2
        Get
            ' Name is the first Nullable column: ordinals 4 to 11 are Nullable, while 0 to 3 and
            ' 12 to 13 are NotNull.
            If _name Is Nothing Then _name = New ColumnDefinition2(Me.Owner, StringTable.a(730), 4, AccessorType.Nullable)
            Return _name
        End Get
    End Property

    Public ReadOnly Property Column19282 As ColumnDefinition2
        Get
            If _column19282 Is Nothing Then _column19282 = New ColumnDefinition2(Me.Owner, StringTable.a(19282), 5, AccessorType.Nullable)
            Return _column19282
        End Get
    End Property

    Public ReadOnly Property Email As ColumnDefinition2
        Get
            If _email Is Nothing Then _email = New ColumnDefinition2(Me.Owner, StringTable.a(19288), 6, AccessorType.Nullable)
            Return _email
        End Get
    End Property

    Public ReadOnly Property Column735 As ColumnDefinition2
        Get
            If _column735 Is Nothing Then _column735 = New ColumnDefinition2(Me.Owner, StringTable.a(735), 7, AccessorType.Nullable)
            Return _column735
        End Get
    End Property

    Public ReadOnly Property Column725 As ColumnDefinition2
        Get
            If _column725 Is Nothing Then _column725 = New ColumnDefinition2(Me.Owner, StringTable.a(725), 8, AccessorType.Nullable)
            Return _column725
        End Get
    End Property

    Public ReadOnly Property Column705 As ColumnDefinition2
        Get
            If _column705 Is Nothing Then _column705 = New ColumnDefinition2(Me.Owner, StringTable.a(705), 9, AccessorType.Nullable)
            Return _column705
        End Get
    End Property

    Public ReadOnly Property Column756 As ColumnDefinition2
        Get
            If _column756 Is Nothing Then _column756 = New ColumnDefinition2(Me.Owner, StringTable.a(756), 10, AccessorType.Nullable)
            Return _column756
        End Get
    End Property

    Public ReadOnly Property Column1305 As ColumnDefinition2
        Get
            If _column1305 Is Nothing Then _column1305 = New ColumnDefinition2(Me.Owner, StringTable.a(1305), 11, AccessorType.Nullable)
            Return _column1305
        End Get
    End Property

    Public ReadOnly Property CreationDate As ColumnDefinition2
        Get
            If _creationDate Is Nothing Then _creationDate = New ColumnDefinition2(Me.Owner, StringTable.a(1292), 12, AccessorType.NotNull)
            Return _creationDate
        End Get
    End Property

    Public ReadOnly Property Trashed As ColumnDefinition2
        Get
            If _trashed Is Nothing Then _trashed = New ColumnDefinition2(Me.Owner, StringTable.a(591), 13, AccessorType.NotNull)
            Return _trashed
        End Get
    End Property

    ''' <summary>
    ''' Me.Owner, which every property passes to ColumnDefinition2, belongs to ColumnSet2; this
    ''' constructor only hands the table to that base.
    ''' </summary>
    Friend Sub New(ByVal table As TableDefinition3)
        MyBase.New(table)
    End Sub

    ''' <summary>In ordinal order: the place of each column in the list is its ordinal.</summary>
    Protected Overrides Function GetColumns() As IList(Of ColumnDefinition2)
        ' Reading each property here builds any column not yet built, so the list holds all
        ' fourteen cached instances; the array is new on every call, but its elements are shared.
        ' A new column needs a field, a property with ordinal 14 and a place at the end here, or
        ' list places and ordinals no longer match.
        Return New ColumnDefinition2() {Guid, ParentGuid, Column692, Type, Name, Column19282, Email, Column735, Column725, _
            Column705, Column756, Column1305, CreationDate, Trashed}
    End Function
End Class
