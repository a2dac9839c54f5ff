''' <summary>
''' Defines a positioned table of TreeItem rows whose twenty-one columns live as shared, lazily
''' created TableColumn objects in the nested TreeColumns class. A shared constructor gathers those
''' columns in ordinal order into a read-only list served by ColumnsInternal, and groups the memo
''' and spreadsheet columns into MemoSettings and SpreadsheetSettings. Per instance, the table
''' lazily builds one TreeColumnMap, which CreateMapping hands to the base and whose typed
''' properties ask for columns by the same ordinals. Position is the only position column, and
''' ListScope narrows the base scope to rows sharing an item's parent, so positions are compared
''' among siblings. TreeColumnIndex mirrors the ordinals 0 to 20.
''' </summary>
Friend Class TreeTable
    Inherits PositionedTable(Of TreeItem)

    Public Const TreeKey As String = "tree"
    ''' <summary>
    ''' Stays Nothing until PositionColumns is first read, then is reused by that instance.
    ''' </summary>
    Private _positionColumns As IList(Of IColumn) = Nothing
    ''' <summary>
    ''' Shared by every TreeTable instance and filled once by the shared constructor, in the same
    ''' order as the TreeColumns ordinals.
    ''' </summary>
    Private Shared ReadOnly _columns As IList(Of IColumn)
    ''' <summary>
    ''' One map per table instance, created on the first read of ColumnMap.
    ''' </summary>
    Private _columnMap As TreeColumnMap = Nothing
    ''' <summary>
    ''' Assigned once in the shared constructor and shared by all instances; it groups the five memo
    ''' columns.
    ''' </summary>
    Public Shared ReadOnly MemoSettings As qh
    ''' <summary>
    ''' Assigned once in the shared constructor; it groups three spreadsheet columns and, unlike
    ''' MemoSettings, has no selection-start or view-mode column.
    ''' </summary>
    Public Shared ReadOnly SpreadsheetSettings As py

    Public Sub New(ByVal context As ConnectionContext, ByVal provider As ItemProvider)
        MyBase.New(context, provider)
    End Sub

    Public Overrides Function CreateItem() As TreeItem
        ' Item construction is left to TreeItem, with the same aaih value that CreateFromRecord
        ' and CreateChild pass.
        Return TreeItem.d(aaih)
    End Function

    Protected Overrides ReadOnly Property NameCore As String
        Get
            ' Key 583 is also the table-name key that every TreeColumns entry and the ParentGuid
            ' column format pass, so the name reported here matches the table those columns belong
            ' to.
            Return StringTable.a(583)
        End Get
    End Property

    Public Overrides ReadOnly Property Synced As Boolean
        Get
            ' Constant True for every TreeTable, whatever context or provider it was built with.
            Return True
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultPositionColumn As IColumn
        Get
            ' The shared Position column, which is also the sole entry of PositionColumns.
            Return TreeColumns.Position
        End Get
    End Property

    Public Overrides ReadOnly Property TrashedColumn As IColumn
        Get
            Return TreeColumns.Trashed
        End Get
    End Property

    Public Overrides ReadOnly Property PositionColumns As IList(Of IColumn)
        Get
            If _positionColumns Is Nothing Then
                ' A one-element read-only list, so callers cannot add more position columns
                ' through it; it is built on the first read and cached per instance.
                _positionColumns = (New List(Of IColumn) From {TreeColumns.Position}).AsReadOnly()
            End If
            Return _positionColumns
        End Get
    End Property

    Protected Overrides ReadOnly Property ColumnsInternal As IList(Of IColumn)
        Get
            ' Returns the shared list, so every instance reports the same twenty-one columns in
            ' ordinal order.
            Return _columns
        End Get
    End Property

    Public Overrides Function CreateFromRecord(ByVal record As DataRow) As TreeItem
        ' Conversion from a row to an item is left to TreeItem, with the same aaih value used by
        ' CreateItem.
        Return TreeItem.a(aaih, record)
    End Function

    Public Overrides Function CreateChild(ByVal item As TreeItem, Optional ByVal options As CopyOptions = CopyOptions.a) As TreeItem
        ' When options is omitted it defaults to CopyOptions.a; building the child is left
        ' entirely to TreeItem.
        Return TreeItem.c(aaih, item, options)
    End Function

    Public Overrides Function GetGuid(ByVal record As DataRow) As Guid
        ' Unboxes the Guid cell with DirectCast, so a DBNull or any non-Guid value in that cell
        ' throws InvalidCastException instead of yielding Guid.Empty.
        Return DirectCast(record(TreeColumns.Guid), Guid)
    End Function

    Public ReadOnly Property ColumnMap As TreeColumnMap
        Get
            ' Created once and cached, so CreateMapping and direct callers share one map together
            ' with the accessors it has already cached.
            If _columnMap Is Nothing Then _columnMap = New TreeColumnMap(Me)
            Return _columnMap
        End Get
    End Property

    Protected Overrides Function CreateMapping() As IColumnSet(Of TreeItem)
        ' Returns the cached ColumnMap, not a new instance per call.
        Return ColumnMap
    End Function

    Shared Sub New()
        ' Reading each TreeColumns property here creates its shared TableColumn if it does not
        ' exist yet. The order runs from Guid at 0 to Trashed at 20, matching the ordinal each
        ' column declares and the TreeColumnIndex values.
        Dim list As New List(Of IColumn) From {
            TreeColumns.Guid,
            TreeColumns.ParentGuid,
            TreeColumns.Name,
            TreeColumns.IconId,
            TreeColumns.Type,
            TreeColumns.Expanded,
            TreeColumns.IncludeInExport,
            TreeColumns.ManualSort,
            TreeColumns.ShowCheckboxes,
            TreeColumns.ShowNumbers,
            TreeColumns.MemoComplete,
            TreeColumns.MemoDocx,
            TreeColumns.MemoText,
            TreeColumns.MemoSelectionStart,
            TreeColumns.MemoView,
            TreeColumns.SpreadsheetComplete,
            TreeColumns.SpreadsheetXlsx,
            TreeColumns.SpreadsheetText,
            TreeColumns.Position,
            TreeColumns.NextSiblingGuid,
            TreeColumns.Trashed
        }
        ' Wrapped read-only, so an attempt to add or remove through ColumnsInternal throws
        ' NotSupportedException instead of changing the list every instance shares.
        _columns = list.AsReadOnly()
        ' MemoDocx, the Byte() column, is the data column and MemoText the text column; the
        ' selection-start and view-mode columns are included here as well.
        MemoSettings = New qh With {.IsCompleteColumn = TreeColumns.MemoComplete, .DataColumn = TreeColumns.MemoDocx, .TextColumn = TreeColumns.MemoText, .SelectionStartColumn = TreeColumns.MemoSelectionStart, .ViewModeColumn = TreeColumns.MemoView}
        ' Mirrors MemoSettings with the spreadsheet completion flag, Byte() data column and text
        ' column only.
        SpreadsheetSettings = New py With {.IsCompleteColumn = TreeColumns.SpreadsheetComplete, .DataColumn = TreeColumns.SpreadsheetXlsx, .TextColumn = TreeColumns.SpreadsheetText}
    End Sub

    ''' <summary>
    ''' Holds only shared members; being MustInherit with a Protected constructor, it cannot be
    ''' instantiated directly. Each property creates its TableColumn on first read and keeps it in a
    ''' shared field, so one object per column serves every TreeTable.
    ''' </summary>
    Public MustInherit Class TreeColumns

        Protected Sub New()
        End Sub

        Public Shared ReadOnly Property Guid() As TableColumn
            Get
                ' Every column passes table-name key 583, its CLR type, its ordinal, its own name
                ' key, then flags, an optional ColumnFormat and ColumnOptions. Guid is the only
                ' column whose fifth argument is True.
                If _guidField Is Nothing Then _guidField = New TableColumn(StringTable.a(583), GetType(System.Guid), 0, StringTable.a(995), True, Nothing, True, False, New ColumnOptions(AccessorType.a))
                Return _guidField
            End Get
        End Property
        Public Shared ReadOnly Property ParentGuid() As TableColumn
            Get
                ' Nullable, and ListScope treats a null value as its own sibling group. Its
                ' ColumnFormat names key 583 and the Guid column, pointing back into the same
                ' table; reading Guid here creates that column first if needed.
                If _parentGuidField Is Nothing Then _parentGuidField = New TableColumn(StringTable.a(583), GetType(Nullable(Of System.Guid)), 1, StringTable.a(696), False, New ColumnFormat(StringTable.a(583), Guid, Nothing, Nothing, ReferentialAction.b, 0, IndexKind.c), False, True, New ColumnOptions(AccessorType.b))
                Return _parentGuidField
            End Get
        End Property
        Public Shared ReadOnly Property Name() As TableColumn
            Get
                If _nameField Is Nothing Then _nameField = New TableColumn(StringTable.a(583), GetType(String), 2, StringTable.a(730), False, Nothing, True, False, New ColumnOptions(AccessorType.b))
                Return _nameField
            End Get
        End Property
        Public Shared ReadOnly Property IconId() As TableColumn
            Get
                If _iconIdField Is Nothing Then _iconIdField = New TableColumn(StringTable.a(583), GetType(Integer), 3, StringTable.a(1703), False, Nothing, True, False, New ColumnOptions(AccessorType.b))
                Return _iconIdField
            End Get
        End Property
        Public Shared ReadOnly Property Type() As TableColumn
            Get
                ' Stored with the TreeItem.eType enum as its CLR type.
                If _typeField Is Nothing Then _typeField = New TableColumn(StringTable.a(583), GetType(TreeItem.eType), 4, StringTable.a(673), False, Nothing, True, False, New ColumnOptions(AccessorType.b))
                Return _typeField
            End Get
        End Property
        Public Shared ReadOnly Property Expanded() As TableColumn
            Get
                If _expandedField Is Nothing Then _expandedField = New TableColumn(StringTable.a(583), GetType(Boolean), 5, StringTable.a(1759), False, Nothing, True, False, New ColumnOptions(AccessorType.b))
                Return _expandedField
            End Get
        End Property
        Public Shared ReadOnly Property IncludeInExport() As TableColumn
            Get
                If _includeInExportField Is Nothing Then _includeInExportField = New TableColumn(StringTable.a(583), GetType(Boolean), 6, StringTable.a(1313), False, Nothing, True, False, New ColumnOptions(AccessorType.b))
                Return _includeInExportField
            End Get
        End Property
        Public Shared ReadOnly Property ManualSort() As TableColumn
            Get
                If _manualSortField Is Nothing Then _manualSortField = New TableColumn(StringTable.a(583), GetType(Boolean), 7, StringTable.a(1748), False, Nothing, True, False, New ColumnOptions(AccessorType.b))
                Return _manualSortField
            End Get
        End Property
        Public Shared ReadOnly Property ShowCheckboxes() As TableColumn
            Get
                If _showCheckboxesField Is Nothing Then _showCheckboxesField = New TableColumn(StringTable.a(583), GetType(Boolean), 8, StringTable.a(1728), False, Nothing, True, False, New ColumnOptions(AccessorType.b))
                Return _showCheckboxesField
            End Get
        End Property
        Public Shared ReadOnly Property ShowNumbers() As TableColumn
            Get
                If _showNumbersField Is Nothing Then _showNumbersField = New TableColumn(StringTable.a(583), GetType(Boolean), 9, StringTable.a(1776), False, Nothing, True, False, New ColumnOptions(AccessorType.b))
                Return _showNumbersField
            End Get
        End Property
        Public Shared ReadOnly Property MemoComplete() As TableColumn
            Get
                If _memoCompleteField Is Nothing Then _memoCompleteField = New TableColumn(StringTable.a(583), GetType(Boolean), 10, StringTable.a(1773), False, Nothing, True, False, New ColumnOptions(AccessorType.a))
                Return _memoCompleteField
            End Get
        End Property
        Public Shared ReadOnly Property MemoDocx() As TableColumn
            Get
                ' MemoDocx and SpreadsheetXlsx are the only Byte() columns and the only ones built
                ' with AccessorType.c.
                If _memoDocxField Is Nothing Then _memoDocxField = New TableColumn(StringTable.a(583), GetType(Byte()), 11, StringTable.a(2335), False, Nothing, False, False, New ColumnOptions(AccessorType.c))
                Return _memoDocxField
            End Get
        End Property
        Public Shared ReadOnly Property MemoText() As TableColumn
            Get
                If _memoTextField Is Nothing Then _memoTextField = New TableColumn(StringTable.a(583), GetType(String), 12, StringTable.a(2325), False, Nothing, False, False, New ColumnOptions(AccessorType.a))
                Return _memoTextField
            End Get
        End Property
        Public Shared ReadOnly Property MemoSelectionStart() As TableColumn
            Get
                If _memoSelectionStartField Is Nothing Then _memoSelectionStartField = New TableColumn(StringTable.a(583), GetType(Integer), 13, StringTable.a(2307), False, Nothing, True, False, New ColumnOptions(AccessorType.b))
                Return _memoSelectionStartField
            End Get
        End Property
        Public Shared ReadOnly Property MemoView() As TableColumn
            Get
                ' Typed with the NoteViewMode enum instead of a plain Integer.
                If _memoViewField Is Nothing Then _memoViewField = New TableColumn(StringTable.a(583), GetType(Tellenia.Stdlw.Documents.NoteViewMode), 14, StringTable.a(2356), False, Nothing, True, False, New ColumnOptions(AccessorType.b))
                Return _memoViewField
            End Get
        End Property
        Public Shared ReadOnly Property SpreadsheetComplete() As TableColumn
            Get
                If _spreadsheetCompleteField Is Nothing Then _spreadsheetCompleteField = New TableColumn(StringTable.a(583), GetType(Boolean), 15, StringTable.a(2338), False, Nothing, True, False, New ColumnOptions(AccessorType.a))
                Return _spreadsheetCompleteField
            End Get
        End Property
        Public Shared ReadOnly Property SpreadsheetXlsx() As TableColumn
            Get
                If _spreadsheetXlsxField Is Nothing Then _spreadsheetXlsxField = New TableColumn(StringTable.a(583), GetType(Byte()), 16, StringTable.a(2391), False, Nothing, False, False, New ColumnOptions(AccessorType.c))
                Return _spreadsheetXlsxField
            End Get
        End Property
        Public Shared ReadOnly Property SpreadsheetText() As TableColumn
            Get
                If _spreadsheetTextField Is Nothing Then _spreadsheetTextField = New TableColumn(StringTable.a(583), GetType(String), 17, StringTable.a(2372), False, Nothing, False, False, New ColumnOptions(AccessorType.a))
                Return _spreadsheetTextField
            End Get
        End Property
        Public Shared ReadOnly Property Position() As TableColumn
            Get
                ' Position and Trashed are the only columns whose last two Boolean arguments are
                ' both True; TreeTable returns them as DefaultPositionColumn and TrashedColumn.
                If _positionField Is Nothing Then _positionField = New TableColumn(StringTable.a(583), GetType(Integer), 18, StringTable.a(1345), False, Nothing, True, True, New ColumnOptions(AccessorType.a))
                Return _positionField
            End Get
        End Property
        Public Shared ReadOnly Property NextSiblingGuid() As TableColumn
            Get
                ' Nullable like ParentGuid but with no ColumnFormat, so no reference to the Guid
                ' column is declared for it.
                If _nextSiblingGuidField Is Nothing Then _nextSiblingGuidField = New TableColumn(StringTable.a(583), GetType(Nullable(Of System.Guid)), 19, StringTable.a(1406), False, Nothing, False, False, New ColumnOptions(AccessorType.b))
                Return _nextSiblingGuidField
            End Get
        End Property
        Public Shared ReadOnly Property Trashed() As TableColumn
            Get
                If _trashedField Is Nothing Then _trashedField = New TableColumn(StringTable.a(583), GetType(Boolean), 20, StringTable.a(591), False, Nothing, True, True, New ColumnOptions(AccessorType.a))
                Return _trashedField
            End Get
        End Property

        ''' <summary>
        ''' Each backing field stays Nothing until its property is first read; being Shared, they
        ''' are never reset when a new TreeTable is created.
        ''' </summary>
        Private Shared _guidField As TableColumn
        Private Shared _parentGuidField As TableColumn
        Private Shared _nameField As TableColumn
        Private Shared _iconIdField As TableColumn
        Private Shared _typeField As TableColumn
        Private Shared _expandedField As TableColumn
        Private Shared _includeInExportField As TableColumn
        Private Shared _manualSortField As TableColumn
        Private Shared _showCheckboxesField As TableColumn
        Private Shared _showNumbersField As TableColumn
        Private Shared _memoCompleteField As TableColumn
        Private Shared _memoDocxField As TableColumn
        Private Shared _memoTextField As TableColumn
        Private Shared _memoSelectionStartField As TableColumn
        Private Shared _memoViewField As TableColumn
        Private Shared _spreadsheetCompleteField As TableColumn
        Private Shared _spreadsheetXlsxField As TableColumn
        Private Shared _spreadsheetTextField As TableColumn
        Private Shared _positionField As TableColumn
        Private Shared _nextSiblingGuidField As TableColumn
        Private Shared _trashedField As TableColumn
    End Class

    ''' <summary>
    ''' Gives one TreeTable typed column accessors over TreeItem. Each property passes the expected
    ''' accessor type and the TreeColumns ordinal of the same-named column to Me.a, then caches the
    ''' result in a per-map field, so ordinals here and in TreeColumns must change together.
    ''' </summary>
    Public NotInheritable Class TreeColumnMap
        Inherits ColumnSetBase2(Of TreeItem)

        Private _guidField As GuidColumn(Of TreeItem)
        Private _parentGuidField As IParentFilter(Of TreeItem)
        Private _nameField As StringColumn(Of TreeItem)
        ''' <summary>
        ''' IconId, MemoSelectionStart and Position are Integer columns in TreeColumns but are typed
        ''' as EnumColumn in this map.
        ''' </summary>
        Private _iconIdField As EnumColumn(Of TreeItem)
        Private _typeField As EnumColumn(Of TreeItem)
        Private _expandedField As BoolColumn(Of TreeItem)
        Private _includeInExportField As BoolColumn(Of TreeItem)
        Private _manualSortField As BoolColumn(Of TreeItem)
        Private _showCheckboxesField As BoolColumn(Of TreeItem)
        Private _showNumbersField As BoolColumn(Of TreeItem)
        Private _memoCompleteField As BoolColumn(Of TreeItem)
        Private _memoDocxField As bms(Of TreeItem)
        Private _memoTextField As StringColumn(Of TreeItem)
        Private _memoSelectionStartField As EnumColumn(Of TreeItem)
        Private _memoViewField As EnumColumn(Of TreeItem)
        Private _spreadsheetCompleteField As BoolColumn(Of TreeItem)
        Private _spreadsheetXlsxField As bms(Of TreeItem)
        Private _spreadsheetTextField As StringColumn(Of TreeItem)
        Private _positionField As EnumColumn(Of TreeItem)
        Private _nextSiblingGuidField As IParentFilter(Of TreeItem)
        Private _trashedField As BoolColumn(Of TreeItem)

        Public Overrides ReadOnly Property Guid As GuidColumn(Of TreeItem)
            Get
                ' Guid, Position and Trashed override base members, so code holding only a
                ' ColumnSetBase2 reference still gets these typed accessors.
                If _guidField Is Nothing Then _guidField = Me.a(Of GuidColumn(Of TreeItem))(0)
                Return _guidField
            End Get
        End Property
        Public ReadOnly Property ParentGuid As IParentFilter(Of TreeItem)
            Get
                ' Typed IParentFilter, which ListScope compares against DbItem.ParentGuid.
                If _parentGuidField Is Nothing Then _parentGuidField = Me.a(Of IParentFilter(Of TreeItem))(1)
                Return _parentGuidField
            End Get
        End Property
        Public ReadOnly Property Name As StringColumn(Of TreeItem)
            Get
                If _nameField Is Nothing Then _nameField = Me.a(Of StringColumn(Of TreeItem))(2)
                Return _nameField
            End Get
        End Property
        Public ReadOnly Property IconId As EnumColumn(Of TreeItem)
            Get
                If _iconIdField Is Nothing Then _iconIdField = Me.a(Of EnumColumn(Of TreeItem))(3)
                Return _iconIdField
            End Get
        End Property
        Public ReadOnly Property Type As EnumColumn(Of TreeItem)
            Get
                If _typeField Is Nothing Then _typeField = Me.a(Of EnumColumn(Of TreeItem))(4)
                Return _typeField
            End Get
        End Property
        Public ReadOnly Property Expanded As BoolColumn(Of TreeItem)
            Get
                If _expandedField Is Nothing Then _expandedField = Me.a(Of BoolColumn(Of TreeItem))(5)
                Return _expandedField
            End Get
        End Property
        Public ReadOnly Property IncludeInExport As BoolColumn(Of TreeItem)
            Get
                If _includeInExportField Is Nothing Then _includeInExportField = Me.a(Of BoolColumn(Of TreeItem))(6)
                Return _includeInExportField
            End Get
        End Property
        Public ReadOnly Property ManualSort As BoolColumn(Of TreeItem)
            Get
                If _manualSortField Is Nothing Then _manualSortField = Me.a(Of BoolColumn(Of TreeItem))(7)
                Return _manualSortField
            End Get
        End Property
        Public ReadOnly Property ShowCheckboxes As BoolColumn(Of TreeItem)
            Get
                If _showCheckboxesField Is Nothing Then _showCheckboxesField = Me.a(Of BoolColumn(Of TreeItem))(8)
                Return _showCheckboxesField
            End Get
        End Property
        Public ReadOnly Property ShowNumbers As BoolColumn(Of TreeItem)
            Get
                If _showNumbersField Is Nothing Then _showNumbersField = Me.a(Of BoolColumn(Of TreeItem))(9)
                Return _showNumbersField
            End Get
        End Property
        Public ReadOnly Property MemoComplete As BoolColumn(Of TreeItem)
            Get
                If _memoCompleteField Is Nothing Then _memoCompleteField = Me.a(Of BoolColumn(Of TreeItem))(10)
                Return _memoCompleteField
            End Get
        End Property
        Public ReadOnly Property MemoDocx As bms(Of TreeItem)
            Get
                ' Ordinal 11 is a literal copy of MemoDocx's ordinal in TreeColumns; renumbering
                ' one side alone makes the two disagree.
                If _memoDocxField Is Nothing Then _memoDocxField = Me.a(Of bms(Of TreeItem))(11)
                Return _memoDocxField
            End Get
        End Property
        Public ReadOnly Property MemoText As StringColumn(Of TreeItem)
            Get
                If _memoTextField Is Nothing Then _memoTextField = Me.a(Of StringColumn(Of TreeItem))(12)
                Return _memoTextField
            End Get
        End Property
        Public ReadOnly Property MemoSelectionStart As EnumColumn(Of TreeItem)
            Get
                If _memoSelectionStartField Is Nothing Then _memoSelectionStartField = Me.a(Of EnumColumn(Of TreeItem))(13)
                Return _memoSelectionStartField
            End Get
        End Property
        Public ReadOnly Property MemoView As EnumColumn(Of TreeItem)
            Get
                If _memoViewField Is Nothing Then _memoViewField = Me.a(Of EnumColumn(Of TreeItem))(14)
                Return _memoViewField
            End Get
        End Property
        Public ReadOnly Property SpreadsheetComplete As BoolColumn(Of TreeItem)
            Get
                If _spreadsheetCompleteField Is Nothing Then _spreadsheetCompleteField = Me.a(Of BoolColumn(Of TreeItem))(15)
                Return _spreadsheetCompleteField
            End Get
        End Property
        Public ReadOnly Property SpreadsheetXlsx As bms(Of TreeItem)
            Get
                If _spreadsheetXlsxField Is Nothing Then _spreadsheetXlsxField = Me.a(Of bms(Of TreeItem))(16)
                Return _spreadsheetXlsxField
            End Get
        End Property
        Public ReadOnly Property SpreadsheetText As StringColumn(Of TreeItem)
            Get
                If _spreadsheetTextField Is Nothing Then _spreadsheetTextField = Me.a(Of StringColumn(Of TreeItem))(17)
                Return _spreadsheetTextField
            End Get
        End Property
        Public Overrides ReadOnly Property Position As EnumColumn(Of TreeItem)
            Get
                If _positionField Is Nothing Then _positionField = Me.a(Of EnumColumn(Of TreeItem))(18)
                Return _positionField
            End Get
        End Property
        Public ReadOnly Property NextSiblingGuid As IParentFilter(Of TreeItem)
            Get
                ' Uses IParentFilter like ParentGuid, at ordinal 19.
                If _nextSiblingGuidField Is Nothing Then _nextSiblingGuidField = Me.a(Of IParentFilter(Of TreeItem))(19)
                Return _nextSiblingGuidField
            End Get
        End Property
        Public Overrides ReadOnly Property Trashed As BoolColumn(Of TreeItem)
            Get
                If _trashedField Is Nothing Then _trashedField = Me.a(Of BoolColumn(Of TreeItem))(20)
                Return _trashedField
            End Get
        End Property

        Public Sub New(ByVal table As TreeTable)
            MyBase.New(table)
        End Sub

        Default Public Overrides ReadOnly Property ListScope(ByVal PositionColumn As Integer, ByVal DbItem As TreeItem) As IFilter(Of TreeItem)
            Get
                ' Takes the base scope for PositionColumn and DbItem and combines it, through the
                ' And operator of boa, with a parent condition. With DbItem.ParentGuid = G the
                ' result is base scope And ParentGuid = G; with no parent it is base scope And
                ' ParentGuid IsNull, so every top-level item falls in one group. DbItem must not
                ' be Nothing, because its ParentGuid is read.
                Return CType(MyBase.ListScope(PositionColumn, DbItem), boa(Of TreeItem, IFilter(Of TreeItem), Boolean?, IFilter(Of TreeItem), Boolean?)) And
                    CType(If(DbItem.ParentGuid.HasValue,
                        CType(ParentGuid, EqualityComparer2(Of TreeItem, IParentFilter(Of TreeItem), System.Guid?, IFilter(Of TreeItem), Boolean?)) = DbItem.ParentGuid,
                        ParentGuid.IsNull.a()), boa(Of TreeItem, IFilter(Of TreeItem), Boolean?, IFilter(Of TreeItem), Boolean?))
            End Get
        End Property
    End Class

    Public Enum TreeColumnIndex As Integer
        ''' <summary>
        ''' Implicit values start at 0 and rise by one, so Guid8 is 0 and Trashed7 is 20, matching
        ''' the TreeColumns ordinals and the shared column list; inserting a member shifts every
        ''' later value.
        ''' </summary>
        Guid8
        ParentGuid
        Name
        IconId2
        Type2
        Expanded2
        IncludeInExport2
        ManualSort2
        ShowCheckboxes2
        ShowNumbers2
        MemoComplete2
        MemoDocx2
        MemoText2
        MemoSelectionStart2
        MemoView2
        SpreadsheetComplete2
        SpreadsheetXlsx2
        SpreadsheetText2
        ''' <summary>
        ''' Position2 is 18, the ordinal of TreeColumns.Position and of the TreeColumnMap Position
        ''' accessor.
        ''' </summary>
        Position2
        NextSiblingGuid3
        Trashed7
    End Enum
End Class
