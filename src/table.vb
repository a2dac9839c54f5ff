''' <summary>
''' This is the definition of the tree table. Its name is read from the string table rather than
''' written inline.
''' </summary>
Friend Class TreeTableModel
    Inherits TableDefinition3

    ''' <summary>
    ''' The cast only holds because CreateColumns returns a TreeColumns. Returning any other
    ''' ColumnSet2 there would make this throw InvalidCastException.
    ''' </summary>
    Public Shadows ReadOnly Property Columns As TreeColumns
        Get
            ' The property is declared Shadows rather than Overrides, so which one runs depends on
            ' the reference type. Code holding a TableDefinition3, such as an entry of
            ' TableCollection.Tables, reaches the base Columns and gets a plain ColumnSet2. Only a
            ' TreeTableModel reference gets this typed view.
            Return DirectCast(MyBase.Columns, TreeColumns)
        End Get
    End Property

#Region "Construction"
    ''' <summary>
    ''' Friend limits construction to this assembly. TableCollection.Tree calls it once per
    ''' collection, passing the collection itself as owner.
    ''' </summary>
    Friend Sub New(ByVal owner As TableCollection)
        ' The base constructor call must be the first statement in a VB constructor, so the table
        ' name is fetched from StringTable while the argument list is evaluated, before any code
        ' of this class runs.
        MyBase.New(owner, StringTable.GetText(583), True)
    End Sub
#End Region

    ''' <summary>
    ''' Passing Me hands the new column set this table. The column getters then pass Me.Owner, read
    ''' from the ColumnSet2 base, to every ColumnDefinition2 they build.
    ''' </summary>
    Protected Overrides Function CreateColumns() As ColumnSet2
        Return New TreeColumns(Me)
    End Function
End Class

''' <summary>
''' The column definitions of the tree table. Each one is created lazily with a fixed ordinal from 0
''' to 20. BuildColumnList must place every column at the index equal to its ordinal, so the two
''' have to change together.
''' </summary>
Friend Class TreeColumns
    Inherits ColumnSet2

#Region "Column Definitions"
    Public ReadOnly Property Guid() As ColumnDefinition2
        Get
            ' The third argument is the ordinal, and it matches this column's place in
            ' BuildColumnList. The fourth argument is the accessor kind. Only MemoDocx and
            ' SpreadsheetXlsx use AccessorType.Binary.
            If m_Guid Is Nothing Then m_Guid = New ColumnDefinition2(Me.Owner, StringTable.GetText(995), 0, AccessorType.Direct)
            Return m_Guid
        End Get
    End Property
    ''' <summary>
    ''' Each m_ field is set only by its own getter and is never cleared, so a column keeps the same
    ''' object for the life of the column set.
    ''' </summary>
    Private m_Guid As ColumnDefinition2

    Public ReadOnly Property ParentGuid() As ColumnDefinition2
        Get
            ' ParentGuid uses Converted while Guid at ordinal 0 uses Direct, so the two identifier
            ' columns go through different accessor kinds.
            If m_ParentGuid Is Nothing Then m_ParentGuid = New ColumnDefinition2(Me.Owner, StringTable.GetText(696), 1, AccessorType.Converted)
            Return m_ParentGuid
        End Get
    End Property
    Private m_ParentGuid As ColumnDefinition2

    ''' <summary>
    ''' Ordinals 1 to 9, ParentGuid through ShowNumbers, all use Converted. Across all 21 columns,
    ''' 12 are Converted, 7 Direct and 2 Binary.
    ''' </summary>
    Public ReadOnly Property Name() As ColumnDefinition2
        Get
            If m_Name Is Nothing Then m_Name = New ColumnDefinition2(Me.Owner, StringTable.GetText(730), 2, AccessorType.Converted)
            Return m_Name
        End Get
    End Property
    Private m_Name As ColumnDefinition2

    Public ReadOnly Property IconId() As ColumnDefinition2
        Get
            If m_IconId Is Nothing Then m_IconId = New ColumnDefinition2(Me.Owner, StringTable.GetText(1703), 3, AccessorType.Converted)
            Return m_IconId
        End Get
    End Property
    Private m_IconId As ColumnDefinition2

    Public ReadOnly Property Type() As ColumnDefinition2
        Get
            If m_Type Is Nothing Then m_Type = New ColumnDefinition2(Me.Owner, StringTable.GetText(673), 4, AccessorType.Converted)
            Return m_Type
        End Get
    End Property
    Private m_Type As ColumnDefinition2

    Public ReadOnly Property Expanded() As ColumnDefinition2
        Get
            If m_Expanded Is Nothing Then m_Expanded = New ColumnDefinition2(Me.Owner, StringTable.GetText(1759), 5, AccessorType.Converted)
            Return m_Expanded
        End Get
    End Property
    Private m_Expanded As ColumnDefinition2

    Public ReadOnly Property IncludeInExport() As ColumnDefinition2
        Get
            If m_IncludeInExport Is Nothing Then m_IncludeInExport = New ColumnDefinition2(Me.Owner, StringTable.GetText(1313), 6, AccessorType.Converted)
            Return m_IncludeInExport
        End Get
    End Property
    Private m_IncludeInExport As ColumnDefinition2

    Public ReadOnly Property ManualSort() As ColumnDefinition2
        Get
            If m_ManualSort Is Nothing Then m_ManualSort = New ColumnDefinition2(Me.Owner, StringTable.GetText(1748), 7, AccessorType.Converted)
            Return m_ManualSort
        End Get
    End Property
    Private m_ManualSort As ColumnDefinition2

    ''' <summary>
    ''' ShowCheckboxes and ShowNumbers at 8 and 9 end the Converted run, and MemoComplete at 10
    ''' switches to Direct.
    ''' </summary>
    Public ReadOnly Property ShowCheckboxes() As ColumnDefinition2
        Get
            If m_ShowCheckboxes Is Nothing Then m_ShowCheckboxes = New ColumnDefinition2(Me.Owner, StringTable.GetText(1728), 8, AccessorType.Converted)
            Return m_ShowCheckboxes
        End Get
    End Property
    Private m_ShowCheckboxes As ColumnDefinition2

    Public ReadOnly Property ShowNumbers() As ColumnDefinition2
        Get
            If m_ShowNumbers Is Nothing Then m_ShowNumbers = New ColumnDefinition2(Me.Owner, StringTable.GetText(1776), 9, AccessorType.Converted)
            Return m_ShowNumbers
        End Get
    End Property
    Private m_ShowNumbers As ColumnDefinition2

    Public ReadOnly Property MemoComplete() As ColumnDefinition2
        Get
            ' Ordinals 10 to 14 form the memo group. MemoComplete and MemoText are Direct,
            ' MemoDocx is Binary, and MemoSelectionStart and MemoView are Converted.
            If m_MemoComplete Is Nothing Then m_MemoComplete = New ColumnDefinition2(Me.Owner, StringTable.GetText(1773), 10, AccessorType.Direct)
            Return m_MemoComplete
        End Get
    End Property
    Private m_MemoComplete As ColumnDefinition2

    Public ReadOnly Property MemoDocx() As ColumnDefinition2
        Get
            ' This is one of the two Binary columns, alongside SpreadsheetXlsx at ordinal 16.
            If m_MemoDocx Is Nothing Then m_MemoDocx = New ColumnDefinition2(Me.Owner, StringTable.GetText(2335), 11, AccessorType.Binary)
            Return m_MemoDocx
        End Get
    End Property
    Private m_MemoDocx As ColumnDefinition2

    Public ReadOnly Property MemoText() As ColumnDefinition2
        Get
            If m_MemoText Is Nothing Then m_MemoText = New ColumnDefinition2(Me.Owner, StringTable.GetText(2325), 12, AccessorType.Direct)
            Return m_MemoText
        End Get
    End Property
    Private m_MemoText As ColumnDefinition2

    Public ReadOnly Property MemoSelectionStart() As ColumnDefinition2
        Get
            If m_MemoSelectionStart Is Nothing Then m_MemoSelectionStart = New ColumnDefinition2(Me.Owner, StringTable.GetText(2307), 13, AccessorType.Converted)
            Return m_MemoSelectionStart
        End Get
    End Property
    Private m_MemoSelectionStart As ColumnDefinition2

    Public ReadOnly Property MemoView() As ColumnDefinition2
        Get
            If m_MemoView Is Nothing Then m_MemoView = New ColumnDefinition2(Me.Owner, StringTable.GetText(2356), 14, AccessorType.Converted)
            Return m_MemoView
        End Get
    End Property
    Private m_MemoView As ColumnDefinition2

    Public ReadOnly Property SpreadsheetComplete() As ColumnDefinition2
        Get
            ' Ordinals 15 to 17 repeat the memo pattern of complete flag, binary document and
            ' text, with the same Direct, Binary, Direct kinds. This group has no selection or
            ' view columns.
            If m_SpreadsheetComplete Is Nothing Then m_SpreadsheetComplete = New ColumnDefinition2(Me.Owner, StringTable.GetText(2338), 15, AccessorType.Direct)
            Return m_SpreadsheetComplete
        End Get
    End Property
    Private m_SpreadsheetComplete As ColumnDefinition2

    Public ReadOnly Property SpreadsheetXlsx() As ColumnDefinition2
        Get
            If m_SpreadsheetXlsx Is Nothing Then m_SpreadsheetXlsx = New ColumnDefinition2(Me.Owner, StringTable.GetText(2391), 16, AccessorType.Binary)
            Return m_SpreadsheetXlsx
        End Get
    End Property
    Private m_SpreadsheetXlsx As ColumnDefinition2

    Public ReadOnly Property SpreadsheetText() As ColumnDefinition2
        Get
            If m_SpreadsheetText Is Nothing Then m_SpreadsheetText = New ColumnDefinition2(Me.Owner, StringTable.GetText(2372), 17, AccessorType.Direct)
            Return m_SpreadsheetText
        End Get
    End Property
    Private m_SpreadsheetText As ColumnDefinition2

    ''' <summary>
    ''' Position, NextSiblingGuid and Trashed take the last three ordinals, 18 to 20. The filter
    ''' record keeps values under the same three names.
    ''' </summary>
    Public ReadOnly Property Position() As ColumnDefinition2
        Get
            If m_Position Is Nothing Then m_Position = New ColumnDefinition2(Me.Owner, StringTable.GetText(1345), 18, AccessorType.Direct)
            Return m_Position
        End Get
    End Property
    Private m_Position As ColumnDefinition2

    Public ReadOnly Property NextSiblingGuid() As ColumnDefinition2
        Get
            ' NextSiblingGuid is Converted like ParentGuid, while Position and Trashed on either
            ' side of it are Direct.
            If m_NextSiblingGuid Is Nothing Then m_NextSiblingGuid = New ColumnDefinition2(Me.Owner, StringTable.GetText(1406), 19, AccessorType.Converted)
            Return m_NextSiblingGuid
        End Get
    End Property
    Private m_NextSiblingGuid As ColumnDefinition2

    Public ReadOnly Property Trashed() As ColumnDefinition2
        Get
            If m_Trashed Is Nothing Then m_Trashed = New ColumnDefinition2(Me.Owner, StringTable.GetText(591), 20, AccessorType.Direct)
            Return m_Trashed
        End Get
    End Property
    Private m_Trashed As ColumnDefinition2
#End Region

#Region "Construction"
    ''' <summary>
    ''' The table argument goes straight to the ColumnSet2 base. TreeTableModel.CreateColumns passes
    ''' itself here.
    ''' </summary>
    Friend Sub New(ByVal table As TableDefinition3)
        MyBase.New(table)
    End Sub
#End Region

    ''' <summary>
    ''' Twenty-one columns appear in ordinal order, from Guid at 0 to Trashed at 20. A new column
    ''' needs the next ordinal, 21, and must be appended at the end of this list.
    ''' </summary>
    Protected Overrides Function BuildColumnList() As IList(Of ColumnDefinition2)
        ' Reading each property while the array is built creates any column not yet made. A new
        ' array is built on each call, but it holds the same cached ColumnDefinition2 objects. For
        ' example, index 11 of the result is MemoDocx with ordinal 11, and index 16 is
        ' SpreadsheetXlsx with ordinal 16. Dropping or reordering an entry shifts every later
        ' column, so index and ordinal would no longer agree.
        Return New ColumnDefinition2() {Guid,
                                        ParentGuid,
                                        Name,
                                        IconId,
                                        Type,
                                        Expanded,
                                        IncludeInExport,
                                        ManualSort,
                                        ShowCheckboxes,
                                        ShowNumbers,
                                        MemoComplete,
                                        MemoDocx,
                                        MemoText,
                                        MemoSelectionStart,
                                        MemoView,
                                        SpreadsheetComplete,
                                        SpreadsheetXlsx,
                                        SpreadsheetText,
                                        Position,
                                        NextSiblingGuid,
                                        Trashed}
    End Function
End Class
