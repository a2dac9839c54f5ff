' Describes how foreign-key filter records are laid out as nine columns, Guid through Trashed, and
' creates, loads and copies FilterRow records through that type's shared factories using the
' table's Context. The shared constructor lists the columns in order from ColumnDefinitions, whose
' lazily built TableColumn objects carry positions 0 to 8. ColumnAccessor resolves the same
' positions as typed columns and ColumnId names them, so all three must change together. The
' ForeignGuid definition takes the ForeignTableName definition as an argument, which ties those
' two columns together.
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths

Friend Class FilterForeignKeyTable

  Inherits PositionedTableBase(Of FilterRow)

#Region " Constants "

  Public Const FilterTableName As String = "filter_data_foreign_key"

#End Region

  Private m_PositionColumns As IList(Of IColumn)

  Private Shared ReadOnly m_Columns As IList(Of IColumn)

  Private m_CRUDE As ColumnAccessor

  ''' <summary>
  ''' Reads the definitions in position order; because ForeignGuid's getter reads ForeignTableName,
  ''' that definition would be built before ForeignGuid in any case.
  ''' </summary>
  Shared Sub New()

    Dim Columns As New List(Of IColumn)
    With Columns
      .Add(ColumnDefinitions.Guid)
      .Add(ColumnDefinitions.LogicGuid)
      .Add(ColumnDefinitions.Condition)
      .Add(ColumnDefinitions.Column)
      .Add(ColumnDefinitions.ForeignTableName)
      .Add(ColumnDefinitions.ForeignGuid)
      .Add(ColumnDefinitions.Value)
      .Add(ColumnDefinitions.ForeignColumn)
      .Add(ColumnDefinitions.Trashed)

    End With
    ' Wrapped as read-only and shared by every instance of the table.
    m_Columns = Columns.AsReadOnly
  End Sub

#Region " Constructor "

  ''' <summary>
  ''' The position list and column accessor are left as Nothing until their properties first build
  ''' them.
  ''' </summary>
  Public Sub New(ByVal context As ConnectionContext, ByVal provider As ItemProvider)
    MyBase.New(context, provider)

    m_PositionColumns = Nothing
    m_CRUDE = Nothing

  End Sub

#End Region

  Public Overrides Function CreateRecord() As FilterRow
    ' Delegates to FilterRow.Create with this table's Context.
    Return FilterRow.Create(Context)
  End Function

  Protected Overrides ReadOnly Property NameCore As String
    Get
      ' NameCore and every column definition below read the same StringTable entry, so they carry
      ' the same table name.
      Return StringTable.GetString(2028)
    End Get
  End Property

  Public Overrides ReadOnly Property Synced As Boolean
    Get
      ' Returns True unconditionally for this table.
      Return True
    End Get
  End Property

  Public Overrides ReadOnly Property TrashedColumn As IColumn
    Get
      Return ColumnDefinitions.Trashed
    End Get
  End Property

  ''' <summary>Returns the columns which are used to position records.</summary>
  Public Overrides ReadOnly Property PositionColumns As System.Collections.Generic.IList(Of IColumn)
    Get
      ' Built once per table instance as an empty read-only list, so no column is used to position
      ' these records.
      If m_PositionColumns Is Nothing Then
        m_PositionColumns = (New List(Of IColumn)).AsReadOnly()
      End If
      Return m_PositionColumns
    End Get
  End Property

  Protected Overrides ReadOnly Property ColumnsInternal As System.Collections.Generic.IList(Of IColumn)
    Get
      Return m_Columns
    End Get
  End Property

  Public Overrides Function RecordFromRow(ByVal row As DataRow) As FilterRow
    Return FilterRow.RecordFromRow(Context, row)
  End Function

  Public Overrides Function CopyRecord(ByVal original As FilterRow, Optional ByVal options As CopyOptions = CopyOptions.None) As FilterRow
    ' Passes the copy options through unchanged to FilterRow.CopyFrom.
    Return FilterRow.CopyFrom(Context, original, options)
  End Function

  ''' <summary>Returns the ID of the row</summary>
  ''' <param name="row"></param>
  Public Overrides Function ReadGuid(ByVal row As DataRow) As System.Guid
    ' Reads only the Guid column, cast straight to System.Guid, without building a record.
    Return CType(row(ColumnDefinitions.Guid), System.Guid)
  End Function

  Public ReadOnly Property Columns As ColumnAccessor
    Get
      ' One ColumnAccessor is created per table instance and then reused, and GetColumnAccessor
      ' returns that same object.
      If m_CRUDE Is Nothing Then
        m_CRUDE = New ColumnAccessor(Me)
      End If
      Return m_CRUDE
    End Get
  End Property

  Protected Overrides Function GetColumnAccessor() As IColumnSet(Of FilterRow)
    Return Columns
  End Function

  ''' <summary>
  ''' Uses the same lazy, position-based lookup as the date-value accessor, but position 5 is
  ''' requested as IParentFilter(Of FilterRow) rather than as a Guid column type.
  ''' </summary>
  Public NotInheritable Class ColumnAccessor

    Inherits ColumnSetBase(Of FilterRow)

    Private m_Guid As GuidColumn(Of FilterRow)
    Private m_LogicGuid As GuidColumn(Of FilterRow)
    Private m_Condition As EnumColumn(Of FilterRow)
    Private m_Column As StringColumn(Of FilterRow)
    Private m_ForeignTableName As StringColumn(Of FilterRow)
    Private m_ForeignGuid As IParentFilter(Of FilterRow)
    Private m_Value As StringColumn(Of FilterRow)
    Private m_ForeignColumn As StringColumn(Of FilterRow)
    Private m_Trashed As BoolColumn(Of FilterRow)

    Public Overrides ReadOnly Property Guid As GuidColumn(Of FilterRow)
      Get
        If m_Guid Is Nothing Then
          m_Guid = GetColumn(Of GuidColumn(Of FilterRow))(0)
        End If
        Return m_Guid
      End Get
    End Property

    Public ReadOnly Property LogicGuid As GuidColumn(Of FilterRow)
      Get
        If m_LogicGuid Is Nothing Then
          m_LogicGuid = GetColumn(Of GuidColumn(Of FilterRow))(1)
        End If
        Return m_LogicGuid
      End Get
    End Property

    Public ReadOnly Property Condition As EnumColumn(Of FilterRow)
      Get
        If m_Condition Is Nothing Then
          ' Position 2 holds the condition, whose definition is typed as
          ' FilterConditions.eFilterCondition; this extra column shifts every later position up by
          ' one compared with the date-value table.
          m_Condition = GetColumn(Of EnumColumn(Of FilterRow))(2)
        End If
        Return m_Condition
      End Get
    End Property

    Public ReadOnly Property Column As StringColumn(Of FilterRow)
      Get
        If m_Column Is Nothing Then
          m_Column = GetColumn(Of StringColumn(Of FilterRow))(3)
        End If
        Return m_Column
      End Get
    End Property

    Public ReadOnly Property ForeignTableName As StringColumn(Of FilterRow)
      Get
        If m_ForeignTableName Is Nothing Then
          m_ForeignTableName = GetColumn(Of StringColumn(Of FilterRow))(4)
        End If
        Return m_ForeignTableName
      End Get
    End Property

    Public ReadOnly Property ForeignGuid As IParentFilter(Of FilterRow)
      Get
        If m_ForeignGuid Is Nothing Then
          ' The cached value and the property are typed as IParentFilter(Of FilterRow), so callers
          ' get the parent-filter interface for this column and not a GuidColumn.
          m_ForeignGuid = GetColumn(Of IParentFilter(Of FilterRow))(5)
        End If
        Return m_ForeignGuid
      End Get
    End Property

    Public ReadOnly Property Value As StringColumn(Of FilterRow)
      Get
        If m_Value Is Nothing Then
          m_Value = GetColumn(Of StringColumn(Of FilterRow))(6)
        End If
        Return m_Value
      End Get
    End Property

    Public ReadOnly Property ForeignColumn As StringColumn(Of FilterRow)
      Get
        If m_ForeignColumn Is Nothing Then
          m_ForeignColumn = GetColumn(Of StringColumn(Of FilterRow))(7)
        End If
        Return m_ForeignColumn
      End Get
    End Property

    Public Overrides ReadOnly Property Trashed As BoolColumn(Of FilterRow)
      Get
        If m_Trashed Is Nothing Then
          ' Trashed is at position 8 here, one later than in the date-value table, because
          ' Condition takes position 2.
          m_Trashed = GetColumn(Of BoolColumn(Of FilterRow))(8)
        End If
        Return m_Trashed
      End Get
    End Property

    Public Sub New(ByVal table As FilterForeignKeyTable)
      MyBase.New(table)
    End Sub

  End Class

  ''' <summary>
  ''' Has only shared members, and its constructor is protected. Each property builds its
  ''' TableColumn on first read and returns that same object afterwards.
  ''' </summary>
  Public MustInherit Class ColumnDefinitions

    Private Shared m_Guid As TableColumn
    Private Shared m_LogicGuid As TableColumn
    Private Shared m_Condition As TableColumn
    Private Shared m_Column As TableColumn
    Private Shared m_ForeignTableName As TableColumn
    Private Shared m_ForeignGuid As TableColumn
    Private Shared m_Value As TableColumn
    Private Shared m_ForeignColumn As TableColumn
    Private Shared m_Trashed As TableColumn

    Protected Sub New()
    End Sub

    Public Shared ReadOnly Property Guid As TableColumn
      Get
        If m_Guid Is Nothing Then
          m_Guid = New TableColumn(StringTable.GetString(2028), GetType(System.Guid), 0, StringTable.GetString(995), True, Nothing, True, False, New ColumnOptions(AccessorType.Private))
        End If
        Return m_Guid
      End Get
    End Property

    Public Shared ReadOnly Property LogicGuid As TableColumn
      Get
        If m_LogicGuid Is Nothing Then
          ' LogicGuid uses the same ColumnFormat as in the date-value table: a link to
          ' LinkedTable.LinkedColumns.Guid with ReferentialAction.Cascade.
          m_LogicGuid = New TableColumn(StringTable.GetString(2028), GetType(System.Guid), 1, StringTable.GetString(1861), False, New ColumnFormat(StringTable.GetString(1904), LinkedTable.LinkedColumns.Guid, Nothing, Nothing, ReferentialAction.Cascade, 0, IndexKind.Normal), True, True, New ColumnOptions(AccessorType.Public))
        End If
        Return m_LogicGuid
      End Get
    End Property

    Public Shared ReadOnly Property Condition As TableColumn
      Get
        If m_Condition Is Nothing Then
          ' Declared with the FilterConditions.eFilterCondition enum type at position 2.
          m_Condition = New TableColumn(StringTable.GetString(2028), GetType(FilterConditions.eFilterCondition), 2, StringTable.GetString(1901), False, Nothing, True, False, New ColumnOptions(AccessorType.Public))
        End If
        Return m_Condition
      End Get
    End Property

    Public Shared ReadOnly Property Column As TableColumn
      Get
        If m_Column Is Nothing Then
          m_Column = New TableColumn(StringTable.GetString(2028), GetType(String), 3, StringTable.GetString(1959), False, Nothing, True, False, New ColumnOptions(AccessorType.Public))
        End If
        Return m_Column
      End Get
    End Property

    Public Shared ReadOnly Property ForeignTableName As TableColumn
      Get
        If m_ForeignTableName Is Nothing Then
          ' Read by the ForeignGuid getter, so it is built whenever ForeignGuid is first
          ' requested.
          m_ForeignTableName = New TableColumn(StringTable.GetString(2028), GetType(String), 4, StringTable.GetString(1556), False, Nothing, False, True, New ColumnOptions(AccessorType.Public))
        End If
        Return m_ForeignTableName
      End Get
    End Property

    Public Shared ReadOnly Property ForeignGuid As TableColumn
      Get
        If m_ForeignGuid Is Nothing Then
          ' Typed Nullable(Of Guid), so a row may hold no foreign Guid. Its ColumnFormat names
          ' another definition of this same table, ForeignTableName, along with six StringTable
          ' entries, and uses ReferentialAction.None rather than the Cascade used for LogicGuid.
          m_ForeignGuid = New TableColumn(StringTable.GetString(2028), GetType(System.Nullable(Of System.Guid)), 5, StringTable.GetString(1595), False,
                                          New ColumnFormat(Nothing, Nothing, ForeignTableName,
                                                           New String() {
                                                             StringTable.GetString(1588),
                                                             StringTable.GetString(583),
                                                             StringTable.GetString(1571),
                                                             StringTable.GetString(1624),
                                                             StringTable.GetString(1495),
                                                             StringTable.GetString(1461)
                                                           },
                                                           ReferentialAction.None, 0, IndexKind.Normal),
                                          False, True, New ColumnOptions(AccessorType.Public))
        End If
        Return m_ForeignGuid
      End Get
    End Property

    Public Shared ReadOnly Property Value As TableColumn
      Get
        If m_Value Is Nothing Then
          m_Value = New TableColumn(StringTable.GetString(2028), GetType(String), 6, StringTable.GetString(19392), False, Nothing, False, False, New ColumnOptions(AccessorType.Public))
        End If
        Return m_Value
      End Get
    End Property

    Public Shared ReadOnly Property ForeignColumn As TableColumn
      Get
        If m_ForeignColumn Is Nothing Then
          m_ForeignColumn = New TableColumn(StringTable.GetString(2028), GetType(String), 7, StringTable.GetString(1618), False, Nothing, False, False, New ColumnOptions(AccessorType.Public))
        End If
        Return m_ForeignColumn
      End Get
    End Property

    Public Shared ReadOnly Property Trashed As TableColumn
      Get
        If m_Trashed Is Nothing Then
          ' Position 8 is what TrashedColumn returns; only Guid and Trashed use
          ' AccessorType.Private in this table.
          m_Trashed = New TableColumn(StringTable.GetString(2028), GetType(Boolean), 8, StringTable.GetString(591), False, Nothing, True, True, New ColumnOptions(AccessorType.Private))
        End If
        Return m_Trashed
      End Get
    End Property

  End Class

  ''' <summary>
  ''' Values 0 to 8 mirror the definitions' positions; Value is the only member without a numeric
  ''' suffix.
  ''' </summary>
  Public Enum ColumnId As Integer
    Guid7 = 0
    LogicGuid4 = 1
    Condition2 = 2
    Column3 = 3
    ForeignTableName2 = 4
    ForeignGuid2 = 5
    Value = 6
    ForeignColumn2 = 7
    Trashed6 = 8
  End Enum

End Class
