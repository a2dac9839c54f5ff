''' <summary>
''' Describes a contacts table with seven columns (Guid, Name, Email, Telephone, Note, Color,
''' Trashed) on top of PositionedTable. The shared constructor fills the column list from
''' ColumnDefinitions. Each definition's index argument, its list position, its ColumnIndex value
''' and the index its ColumnSet accessor passes all run 0 to 6 in the same order, so a change to one
''' must be made to all four. Column definitions, the typed ColumnSet and the position-column list
''' are each built on first read and cached. Entities are built only through ContactInfo factory
''' calls.
''' </summary>
Friend Class ContactsTable
    Inherits PositionedTable(Of ContactInfo)

    ''' <summary>
    ''' Shared name that every ColumnDefinitions entry passes as its owning table. It is also
    ''' returned as this table's name through NameCore.
    ''' </summary>
    Public Shared ReadOnly TableName As String = StringTable.a(1461)

    ''' <summary>
    ''' Stays Nothing until PositionColumns is first read, then holds the same empty read-only list
    ''' for the life of this instance.
    ''' </summary>
    Private positionColumnsField As IList(Of IColumn) = Nothing
    ''' <summary>
    ''' Set once by the shared constructor and shared by every instance. Its order is the column
    ''' index order, 0 to 6.
    ''' </summary>
    Private Shared ReadOnly ColumnsField As IList(Of IColumn)
    ''' <summary>
    ''' One ColumnSet per table instance, created on first access to Columns.
    ''' </summary>
    Private m_columns As ColumnSet = Nothing

    ''' <summary>
    ''' Name is the default position column, even though PositionColumns returns no columns.
    ''' </summary>
    Public Overrides ReadOnly Property DefaultPositionColumn As IColumn
        Get
            Return ColumnDefinitions.Name
        End Get
    End Property

    ''' <summary>
    ''' The add order must match each definition's index argument. For example, Email is added
    ''' third, so it sits at position 2, matching its index 2 and ColumnIndex.Email2.
    ''' </summary>
    Shared Sub New()
        Dim l As New List(Of IColumn)
        l.Add(ColumnDefinitions.Guid)
        l.Add(ColumnDefinitions.Name)
        l.Add(ColumnDefinitions.Email)
        l.Add(ColumnDefinitions.Telephone)
        l.Add(ColumnDefinitions.Note)
        l.Add(ColumnDefinitions.Color)
        l.Add(ColumnDefinitions.Trashed)

        ' Wrapping the list read-only means callers of ColumnsInternal cannot add or remove
        ' columns from the shared list.
        ColumnsField = l.AsReadOnly
    End Sub

    ''' <summary>
    ''' Passes both arguments to the base constructor unchanged; this class keeps no extra
    ''' construction state.
    ''' </summary>
    Public Sub New(owner As ConnectionContext, groupId As ItemProvider)
        MyBase.New(owner, groupId)
    End Sub

    Public Overrides Function CreateEntity() As ContactInfo
        Return ContactInfo.e(aaih)
    End Function

    Protected Overrides ReadOnly Property NameCore As String
        Get
            Return TableName
        End Get
    End Property

    ''' <summary>
    ''' A constant True, so every ContactsTable reports itself as synced.
    ''' </summary>
    Public Overrides ReadOnly Property Synced As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Points at the same cached definition the shared constructor places at position 6.
    ''' </summary>
    Public Overrides ReadOnly Property TrashedColumn As IColumn
        Get
            Return ColumnDefinitions.Trashed
        End Get
    End Property

    Public Overrides ReadOnly Property PositionColumns As System.Collections.Generic.IList(Of IColumn)
        Get
            ' The first read creates an empty list and later reads reuse it, so callers always see
            ' zero position columns from the same instance.
            If positionColumnsField Is Nothing Then
                positionColumnsField = (New List(Of IColumn)).AsReadOnly
            End If
            Return positionColumnsField
        End Get
    End Property

    Protected Overrides ReadOnly Property ColumnsInternal As IList(Of IColumn)
        Get
            Return ColumnsField
        End Get
    End Property

    Public Overrides Function CreateFromRow(id As DataRow) As ContactInfo
        Return ContactInfo.b(aaih, id)
    End Function

    Public Overrides Function CreateOrdered(record As ContactInfo, Optional onlyIfOlderThan As CopyOptions = CopyOptions.a) As ContactInfo
        Return ContactInfo.d(aaih, record, onlyIfOlderThan)
    End Function

    ''' <summary>
    ''' The row value is cast straight to Guid. A null or DBNull cell throws instead of returning
    ''' Guid.Empty.
    ''' </summary>
    Public Overrides Function GetId(rowValues As DataRow) As System.Guid
        Return DirectCast(rowValues(ColumnDefinitions.Guid), System.Guid)
    End Function

    Public ReadOnly Property Columns As ColumnSet
        Get
            ' Lazy creation ties the ColumnSet to Me, so each table instance has its own.
            If m_columns Is Nothing Then
                m_columns = New ColumnSet(Me)
            End If
            Return m_columns
        End Get
    End Property

    ''' <summary>
    ''' Gives the base class the same cached instance that Columns exposes, so both paths share one
    ''' set of accessor fields.
    ''' </summary>
    Protected Overrides Function GetColumnSet() As IColumnSet(Of ContactInfo)
        Return Columns
    End Function

    ''' <summary>
    ''' Typed accessors over the table's columns. Each one fetches its column by the fixed index 0
    ''' to 6 on first read and caches it. Guid and Trashed override base members; the others are
    ''' added here.
    ''' </summary>
    Public NotInheritable Class ColumnSet
        Inherits ColumnSetBase2(Of ContactInfo)

        ''' <summary>
        ''' All seven fields stay Nothing until their property is first read.
        ''' </summary>
        Private m_guid As GuidColumn(Of ContactInfo)
        Private m_name As StringColumn(Of ContactInfo)
        Private m_email As StringColumn(Of ContactInfo)
        Private m_telephone As StringColumn(Of ContactInfo)
        Private m_note As StringColumn(Of ContactInfo)
        Private m_color As EnumColumn(Of ContactInfo)
        Private m_trashed As BoolColumn(Of ContactInfo)

        Public Overrides ReadOnly Property Guid As GuidColumn(Of ContactInfo)
            Get
                If m_guid Is Nothing Then
                    ' Index 0 must stay in step with ColumnDefinitions.Guid and ColumnIndex.Guid2.
                    m_guid = Me.a(Of GuidColumn(Of ContactInfo))(0)
                End If
                Return m_guid
            End Get
        End Property

        Public ReadOnly Property Name As StringColumn(Of ContactInfo)
            Get
                If m_name Is Nothing Then
                    ' Index 1 corresponds to the Name definition, which is also the default
                    ' position column.
                    m_name = Me.a(Of StringColumn(Of ContactInfo))(1)
                End If
                Return m_name
            End Get
        End Property

        Public ReadOnly Property Email As StringColumn(Of ContactInfo)
            Get
                If m_email Is Nothing Then
                    ' Index 2 corresponds to the Email definition.
                    m_email = Me.a(Of StringColumn(Of ContactInfo))(2)
                End If
                Return m_email
            End Get
        End Property

        Public ReadOnly Property Telephone As StringColumn(Of ContactInfo)
            Get
                If m_telephone Is Nothing Then
                    ' Index 3 corresponds to the Telephone definition.
                    m_telephone = Me.a(Of StringColumn(Of ContactInfo))(3)
                End If
                Return m_telephone
            End Get
        End Property

        Public ReadOnly Property Note As StringColumn(Of ContactInfo)
            Get
                If m_note Is Nothing Then
                    ' Index 4 corresponds to the Note definition.
                    m_note = Me.a(Of StringColumn(Of ContactInfo))(4)
                End If
                Return m_note
            End Get
        End Property

        Public ReadOnly Property Color As EnumColumn(Of ContactInfo)
            Get
                If m_color Is Nothing Then
                    ' Index 5 is the colour column (stored as Int32). Its accessor is an
                    ' EnumColumn, while the definition declares Int32.
                    m_color = Me.a(Of EnumColumn(Of ContactInfo))(5)
                End If
                Return m_color
            End Get
        End Property

        Public Overrides ReadOnly Property Trashed As BoolColumn(Of ContactInfo)
            Get
                If m_trashed Is Nothing Then
                    ' Index 6 is the trashed column.
                    m_trashed = Me.a(Of BoolColumn(Of ContactInfo))(6)
                End If
                Return m_trashed
            End Get
        End Property

        ''' <summary>
        ''' The owner is passed to the base class; the accessors read their columns through it.
        ''' </summary>
        Public Sub New(owner As ContactsTable)
            MyBase.New(owner)
        End Sub
    End Class

    ''' <summary>
    ''' MustInherit with only a protected constructor, so it cannot be created directly. Its shared
    ''' properties are the single source of the column definitions.
    ''' </summary>
    Public MustInherit Class ColumnDefinitions
        Private Shared _guid As TableColumn
        Private Shared _name As TableColumn
        Private Shared _email As TableColumn
        Private Shared _telephone As TableColumn
        Private Shared _note As TableColumn
        Private Shared _color As TableColumn
        Private Shared _trashed As TableColumn

        Protected Sub New()
        End Sub

        Public Shared ReadOnly Property Guid As TableColumn
            Get
                If _guid Is Nothing Then
                    ' Guid is index 0, and its first Boolean argument is True where every other
                    ' definition has False.
                    _guid = New TableColumn(ContactsTable.TableName, GetType(System.Guid), 0, StringTable.a(995), True, Nothing, True, False, New ColumnOptions(AccessorType.a))
                End If

                Return _guid
            End Get
        End Property

        Public Shared ReadOnly Property Name As TableColumn
            Get
                If _name Is Nothing Then
                    ' Name, index 1, string type. It shares its last two flag values (True, True)
                    ' with Trashed.
                    _name = New TableColumn(ContactsTable.TableName, GetType(System.String), 1, StringTable.a(730), False, Nothing, True, True, New ColumnOptions(AccessorType.b))
                End If

                Return _name
            End Get
        End Property

        Public Shared ReadOnly Property Email As TableColumn
            Get
                If _email Is Nothing Then
                    _email = New TableColumn(ContactsTable.TableName, GetType(System.String), 2, StringTable.a(19288), False, Nothing, True, False, New ColumnOptions(AccessorType.b))
                End If

                Return _email
            End Get
        End Property

        Public Shared ReadOnly Property Telephone As TableColumn
            Get
                If _telephone Is Nothing Then
                    ' Telephone and Note pass False for both of the last two flags, unlike the
                    ' other string columns.
                    _telephone = New TableColumn(ContactsTable.TableName, GetType(System.String), 3, StringTable.a(1442), False, Nothing, False, False, New ColumnOptions(AccessorType.b))
                End If

                Return _telephone
            End Get
        End Property

        Public Shared ReadOnly Property Note As TableColumn
            Get
                If _note Is Nothing Then
                    _note = New TableColumn(ContactsTable.TableName, GetType(System.String), 4, StringTable.a(1496), False, Nothing, False, False, New ColumnOptions(AccessorType.b))
                End If

                Return _note
            End Get
        End Property

        Public Shared ReadOnly Property Color As TableColumn
            Get
                If _color Is Nothing Then
                    ' The stored column name is the schema's colour column name (string 1501).
                    _color = New TableColumn(ContactsTable.TableName, GetType(System.Int32), 5, StringTable.a(1501), False, Nothing, True, False, New ColumnOptions(AccessorType.b))
                End If

                Return _color
            End Get
        End Property

        Public Shared ReadOnly Property Trashed As TableColumn
            Get
                If _trashed Is Nothing Then
                    ' The stored column name is the schema's trashed column name (string 591).
                    _trashed = New TableColumn(ContactsTable.TableName, GetType(System.Boolean), 6, StringTable.a(591), False, Nothing, True, True, New ColumnOptions(AccessorType.a))
                End If

                Return _trashed
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The values mirror the definition indices. Only Name has no "2" suffix.
    ''' </summary>
    Public Enum ColumnIndex
        Guid2 = 0
        Name = 1
        Email2 = 2
        Telephone2 = 3
        Note2 = 4
        Color2 = 5
        Trashed2 = 6
    End Enum

End Class
