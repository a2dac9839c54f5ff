' Describes how date-value filter records are laid out as columns and builds
' FilterDataDatetimeValue2 objects for that layout. A shared constructor fixes eight columns in
' order from ColumnDefinitions, whose lazily created TableColumn objects each carry a position
' from 0 to 7. ColumnAccessor fetches the same positions as typed columns, and ColumnId names
' them. Those positions must also agree with the record's PropertyGetters and PropertySetters
' arrays. Creating, loading and copying records is passed on to the record class's shared
' factories together with this table's Context.
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths

Friend Class FilterDataDatetimeValueTable

  Inherits PositionedTableBase(Of FilterDataDatetimeValue2)

#Region " Constants "

  Public Const FilterTableName As String = "filter_data_datetime_value"

#End Region

  Private m_PositionColumns As IList(Of IColumn)

  Private Shared ReadOnly m_Columns As IList(Of IColumn)

  Private m_CRUDE As ColumnAccessor

  ''' <summary>
  ''' Reads every ColumnDefinitions property, so all eight definitions exist once the class is first
  ''' used; the place of each column in this list must equal the index given to its TableColumn.
  ''' </summary>
  Shared Sub New()

    Dim Columns As New List(Of IColumn)
    With Columns
      .Add(ColumnDefinitions.Guid)
      .Add(ColumnDefinitions.LogicGuid)
      .Add(ColumnDefinitions.Column)
      .Add(ColumnDefinitions.DateValue)
      .Add(ColumnDefinitions.DateType)
      .Add(ColumnDefinitions.IncludeNull)
      .Add(ColumnDefinitions.IncludeExpired)
      .Add(ColumnDefinitions.Trashed)

    End With
    ' Wrapped as read-only and shared by every instance of the table.
    m_Columns = Columns.AsReadOnly
  End Sub

#Region " Constructor "

  ''' <summary>
  ''' Both the position list and the column accessor start as Nothing and are created on first
  ''' request by their properties.
  ''' </summary>
  Public Sub New(ByVal context As ConnectionContext, ByVal provider As ItemProvider)
    MyBase.New(context, provider)

    m_PositionColumns = Nothing
    m_CRUDE = Nothing

  End Sub

#End Region

  Public Overrides Function CreateRecord() As FilterDataDatetimeValue2
    Return FilterDataDatetimeValue2.Create(Context)
  End Function

  Protected Overrides ReadOnly Property NameCore As String
    Get
      ' NameCore and the first argument of every column definition below read the same StringTable
      ' entry.
      Return StringTable.GetString(1976)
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

  Public Overrides Function RecordFromRow(ByVal row As DataRow) As FilterDataDatetimeValue2
    ' Delegates to the record's shared RecordFromRow with this table's Context; CreateRecord and
    ' CopyRecord follow the same pattern.
    Return FilterDataDatetimeValue2.RecordFromRow(Context, row)
  End Function

  Public Overrides Function CopyRecord(ByVal original As FilterDataDatetimeValue2, Optional ByVal options As CopyOptions = CopyOptions.None) As FilterDataDatetimeValue2
    Return FilterDataDatetimeValue2.CopyFrom(Context, original, options)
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

  Protected Overrides Function GetColumnAccessor() As IColumnSet(Of FilterDataDatetimeValue2)
    Return Columns
  End Function

  ''' <summary>
  ''' Each property resolves its typed column by position through GetColumn on first access and
  ''' caches it; the number in each getter must match the index in the corresponding
  ''' ColumnDefinitions entry, for example DateValue asks for 3 as a DateColumn.
  ''' </summary>
  Public NotInheritable Class ColumnAccessor

    Inherits ColumnSetBase(Of FilterDataDatetimeValue2)

    Private m_Guid As GuidColumn(Of FilterDataDatetimeValue2)
    Private m_LogicGuid As GuidColumn(Of FilterDataDatetimeValue2)
    Private m_Column As StringColumn(Of FilterDataDatetimeValue2)
    Private m_DateValue As DateColumn(Of FilterDataDatetimeValue2)
    Private m_DateType As EnumColumn(Of FilterDataDatetimeValue2)
    Private m_IncludeNull As BoolColumn(Of FilterDataDatetimeValue2)
    Private m_IncludeExpired As BoolColumn(Of FilterDataDatetimeValue2)
    Private m_Trashed As BoolColumn(Of FilterDataDatetimeValue2)

    Public Overrides ReadOnly Property Guid As GuidColumn(Of FilterDataDatetimeValue2)
      Get
        If m_Guid Is Nothing Then
          m_Guid = GetColumn(Of GuidColumn(Of FilterDataDatetimeValue2))(0)
        End If
        Return m_Guid
      End Get
    End Property

    Public ReadOnly Property LogicGuid As GuidColumn(Of FilterDataDatetimeValue2)
      Get
        If m_LogicGuid Is Nothing Then
          m_LogicGuid = GetColumn(Of GuidColumn(Of FilterDataDatetimeValue2))(1)
        End If
        Return m_LogicGuid
      End Get
    End Property

    Public ReadOnly Property Column As StringColumn(Of FilterDataDatetimeValue2)
      Get
        If m_Column Is Nothing Then
          m_Column = GetColumn(Of StringColumn(Of FilterDataDatetimeValue2))(2)
        End If
        Return m_Column
      End Get
    End Property

    Public ReadOnly Property DateValue As DateColumn(Of FilterDataDatetimeValue2)
      Get
        If m_DateValue Is Nothing Then
          m_DateValue = GetColumn(Of DateColumn(Of FilterDataDatetimeValue2))(3)
        End If
        Return m_DateValue
      End Get
    End Property

    Public ReadOnly Property DateType As EnumColumn(Of FilterDataDatetimeValue2)
      Get
        If m_DateType Is Nothing Then
          m_DateType = GetColumn(Of EnumColumn(Of FilterDataDatetimeValue2))(4)
        End If
        Return m_DateType
      End Get
    End Property

    Public ReadOnly Property IncludeNull As BoolColumn(Of FilterDataDatetimeValue2)
      Get
        If m_IncludeNull Is Nothing Then
          m_IncludeNull = GetColumn(Of BoolColumn(Of FilterDataDatetimeValue2))(5)
        End If
        Return m_IncludeNull
      End Get
    End Property

    Public ReadOnly Property IncludeExpired As BoolColumn(Of FilterDataDatetimeValue2)
      Get
        If m_IncludeExpired Is Nothing Then
          m_IncludeExpired = GetColumn(Of BoolColumn(Of FilterDataDatetimeValue2))(6)
        End If
        Return m_IncludeExpired
      End Get
    End Property

    Public Overrides ReadOnly Property Trashed As BoolColumn(Of FilterDataDatetimeValue2)
      Get
        If m_Trashed Is Nothing Then
          m_Trashed = GetColumn(Of BoolColumn(Of FilterDataDatetimeValue2))(7)
        End If
        Return m_Trashed
      End Get
    End Property

    Public Sub New(ByVal table As FilterDataDatetimeValueTable)
      MyBase.New(table)
    End Sub

  End Class

  ''' <summary>
  ''' Has only shared members, and its constructor is protected. Each property builds its
  ''' TableColumn on first read and returns that same object afterwards. The record class passes
  ''' these objects to OnPropertyChange and indexes DataRow values with them.
  ''' </summary>
  Public MustInherit Class ColumnDefinitions

    Private Shared m_Guid As TableColumn
    Private Shared m_LogicGuid As TableColumn
    Private Shared m_Column As TableColumn
    Private Shared m_DateValue As TableColumn
    Private Shared m_DateType As TableColumn
    Private Shared m_IncludeNull As TableColumn
    Private Shared m_IncludeExpired As TableColumn
    Private Shared m_Trashed As TableColumn

    Protected Sub New()
    End Sub

    Public Shared ReadOnly Property Guid As TableColumn
      Get
        If m_Guid Is Nothing Then
          m_Guid = New TableColumn(StringTable.GetString(1976), GetType(System.Guid), 0, StringTable.GetString(995), True, Nothing, True, False, New ColumnOptions(AccessorType.Private))
        End If
        Return m_Guid
      End Get
    End Property

    Public Shared ReadOnly Property LogicGuid As TableColumn
      Get
        If m_LogicGuid Is Nothing Then
          ' LogicGuid is the only column here with a ColumnFormat, linking it to
          ' LinkedTable.LinkedColumns.Guid with ReferentialAction.Cascade.
          m_LogicGuid = New TableColumn(StringTable.GetString(1976), GetType(System.Guid), 1, StringTable.GetString(1861), False, New ColumnFormat(StringTable.GetString(1904), LinkedTable.LinkedColumns.Guid, Nothing, Nothing, ReferentialAction.Cascade, 0, IndexKind.Normal), True, True, New ColumnOptions(AccessorType.Public))
        End If
        Return m_LogicGuid
      End Get
    End Property

    Public Shared ReadOnly Property Column As TableColumn
      Get
        If m_Column Is Nothing Then
          m_Column = New TableColumn(StringTable.GetString(1976), GetType(String), 2, StringTable.GetString(1959), False, Nothing, True, False, New ColumnOptions(AccessorType.Public))
        End If
        Return m_Column
      End Get
    End Property

    Public Shared ReadOnly Property DateValue As TableColumn
      Get
        If m_DateValue Is Nothing Then
          ' The only column declared as Nullable(Of DateTime), which matches the record field that
          ' may hold no date.
          m_DateValue = New TableColumn(StringTable.GetString(1976), GetType(System.Nullable(Of System.DateTime)), 3, StringTable.GetString(2014), False, Nothing, False, False, New ColumnOptions(AccessorType.Public))
        End If
        Return m_DateValue
      End Get
    End Property

    Public Shared ReadOnly Property DateType As TableColumn
      Get
        If m_DateType Is Nothing Then
          ' Declared with the enum type, while the record's GetValueAt hands this column an
          ' Integer.
          m_DateType = New TableColumn(StringTable.GetString(1976), GetType(FilterDataDatetimeValue2.eDateType), 4, StringTable.GetString(2005), False, Nothing, True, False, New ColumnOptions(AccessorType.Public))
        End If
        Return m_DateType
      End Get
    End Property

    Public Shared ReadOnly Property IncludeNull As TableColumn
      Get
        If m_IncludeNull Is Nothing Then
          m_IncludeNull = New TableColumn(StringTable.GetString(1976), GetType(Boolean), 5, StringTable.GetString(1987), False, Nothing, True, False, New ColumnOptions(AccessorType.Public))
        End If
        Return m_IncludeNull
      End Get
    End Property

    Public Shared ReadOnly Property IncludeExpired As TableColumn
      Get
        If m_IncludeExpired Is Nothing Then
          m_IncludeExpired = New TableColumn(StringTable.GetString(1976), GetType(Boolean), 6, StringTable.GetString(2044), False, Nothing, True, False, New ColumnOptions(AccessorType.Public))
        End If
        Return m_IncludeExpired
      End Get
    End Property

    Public Shared ReadOnly Property Trashed As TableColumn
      Get
        If m_Trashed Is Nothing Then
          ' Position 7 is what TrashedColumn returns; only Guid and Trashed use
          ' AccessorType.Private in this table.
          m_Trashed = New TableColumn(StringTable.GetString(1976), GetType(Boolean), 7, StringTable.GetString(591), False, Nothing, True, True, New ColumnOptions(AccessorType.Private))
        End If
        Return m_Trashed
      End Get
    End Property

  End Class

  ''' <summary>
  ''' Values 0 to 7 mirror the positions given to the column definitions above.
  ''' </summary>
  Public Enum ColumnId As Integer
    Guid6 = 0
    LogicGuid3 = 1
    Column2 = 2
    DateValue2 = 3
    DateType2 = 4
    IncludeNull2 = 5
    IncludeExpired2 = 6
    Trashed5 = 7
  End Enum

End Class
