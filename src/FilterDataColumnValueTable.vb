' Defines the storage layout for FilterDataColumnValueRow and builds, reads and clones those rows.
' Eight column definitions, each created on first access, fix the CLR type and ordinal of every
' cell. The shared constructor collects them into a read-only list in ordinal order, and
' FilterColumnSet hands out typed column objects by the same numbers. Creating, reading and
' cloning rows are passed on to the row class's shared factories along with the table's Database.
' The ordinals here, the row's getter and setter arrays and the FilterColumn enum must all stay in
' the same order.
Option Strict On
Option Explicit On
Option Infer Off

Friend Class FilterDataColumnValueTable
    Inherits PositionedTableBase(Of FilterDataColumnValueRow)

    Public Const TableName As String = "filter_data_column_value"

    Private m_PositionColumns As IList(Of IColumn) = Nothing
    ''' <summary>
    ''' Shared by every table instance, built once by the shared constructor and wrapped read-only
    ''' so callers cannot add, remove or reorder columns.
    ''' </summary>
    Private Shared ReadOnly m_Columns As IList(Of IColumn)
    Private m_ColumnSet As FilterColumnSet = Nothing

    ''' <summary>
    ''' The order of adding is ordinal order, from Guid at 0 to Trashed at 7, matching the third
    ''' argument each TableColumn receives.
    ''' </summary>
    Shared Sub New()
        Dim list As New System.Collections.Generic.List(Of IColumn)

        list.Add(FilterColumnDefinitions.Guid)
        list.Add(FilterColumnDefinitions.LogicGuid)
        list.Add(FilterColumnDefinitions.Condition)
        list.Add(FilterColumnDefinitions.Column1)
        list.Add(FilterColumnDefinitions.ColumnOperation)
        list.Add(FilterColumnDefinitions.Column2)
        list.Add(FilterColumnDefinitions.Value)
        list.Add(FilterColumnDefinitions.Trashed)

        m_Columns = list.AsReadOnly()
    End Sub

    Public Sub New(ByVal database As ConnectionContext, ByVal tasklist As ItemProvider)
        MyBase.New(database, tasklist)
    End Sub

    ''' <summary>
    ''' Goes through CreateNew, so a row made here has had OnNewRecord run on it, unlike rows from
    ''' ReadRow or CloneRow.
    ''' </summary>
    Public Overrides Function CreateRow() As FilterDataColumnValueRow
        Return FilterDataColumnValueRow.CreateNew(Me.Database)
    End Function

    ''' <summary>
    ''' Uses string-table entry 1884, the same entry every column definition below passes as its
    ''' first argument.
    ''' </summary>
    Protected Overrides ReadOnly Property NameCore As String
        Get
            Return StringTable.GetString(1884)
        End Get
    End Property

    ''' <summary>
    ''' Always True; no member of this class changes it.
    ''' </summary>
    Public Overrides ReadOnly Property Synced As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Points the base at the Trashed definition, ordinal 7, which the row keeps in m_Trashed.
    ''' </summary>
    Public Overrides ReadOnly Property TrashedColumn As IColumn
        Get
            Return FilterColumnDefinitions.Trashed
        End Get
    End Property

    ''' <summary>
    ''' Created on first read and cached per table. The list is always empty, so this positioned
    ''' table declares no position columns.
    ''' </summary>
    Public Overrides ReadOnly Property PositionColumns As System.Collections.Generic.IList(Of IColumn)
        Get
            If m_PositionColumns Is Nothing Then
                m_PositionColumns = New System.Collections.Generic.List(Of IColumn)().AsReadOnly()
            End If
            Return m_PositionColumns
        End Get
    End Property

    ''' <summary>
    ''' Returns the same shared list for every instance.
    ''' </summary>
    Protected Overrides ReadOnly Property ColumnsInternal As System.Collections.Generic.IList(Of IColumn)
        Get
            Return FilterDataColumnValueTable.m_Columns
        End Get
    End Property

    ''' <summary>
    ''' Hands the DataRow to FromRecord, so a row read this way skips OnNewRecord.
    ''' </summary>
    Public Overrides Function ReadRow(ByVal mlr As DataRow) As FilterDataColumnValueRow
        Return FilterDataColumnValueRow.FromRecord(Me.Database, mlr)
    End Function

    Public Overrides Function CloneRow(ByVal source As FilterDataColumnValueRow, Optional ByVal snapshotOptions As CopyOptions = CopyOptions.None) As FilterDataColumnValueRow
        Return FilterDataColumnValueRow.Duplicate(Me.Database, source, snapshotOptions)
    End Function

    ''' <summary>
    ''' Reads only the key cell without building a row; DirectCast throws InvalidCastException if
    ''' the cell does not hold a boxed Guid.
    ''' </summary>
    Public Overrides Function ReadGuid(ByVal mlr As DataRow) As System.Guid
        Return DirectCast(mlr(FilterColumnDefinitions.Guid), System.Guid)
    End Function

    ''' <summary>
    ''' Each table gets one FilterColumnSet, created on first read and reused after that.
    ''' </summary>
    Public ReadOnly Property Columns As FilterColumnSet
        Get
            If m_ColumnSet Is Nothing Then
                m_ColumnSet = New FilterColumnSet(Me)
            End If

            Return m_ColumnSet
        End Get
    End Property

    Protected Overrides Function GetColumns() As IColumnSet(Of FilterDataColumnValueRow)
        Return Me.Columns
    End Function

    ''' <summary>
    ''' Each property resolves its column once through GetCNDColumn, passing the column's ordinal
    ''' and the matching column class, and then caches it in a field. The type argument must agree
    ''' with the definition; for example, ordinals 2 and 4 hold enum types and are requested as
    ''' EnumColumn.
    ''' </summary>
    Public NotInheritable Class FilterColumnSet
        Inherits ColumnSetBase(Of FilterDataColumnValueRow)

        Private m_Guid As GuidColumn(Of FilterDataColumnValueRow)
        Private m_LogicGuid As GuidColumn(Of FilterDataColumnValueRow)
        Private m_Condition As EnumColumn(Of FilterDataColumnValueRow)
        Private m_Column1 As StringColumn(Of FilterDataColumnValueRow)
        Private m_ColumnOperation As EnumColumn(Of FilterDataColumnValueRow)
        Private m_Column2 As StringColumn(Of FilterDataColumnValueRow)
        Private m_Value As StringColumn(Of FilterDataColumnValueRow)
        Private m_Trashed As BoolColumn(Of FilterDataColumnValueRow)

        Public Sub New(ByVal table As FilterDataColumnValueTable)
            MyBase.New(table)
        End Sub

        ''' <summary>
        ''' Guid and Trashed are Overrides because the base column set declares them; the other six
        ''' properties exist only in this class.
        ''' </summary>
        Public Overrides ReadOnly Property Guid() As GuidColumn(Of FilterDataColumnValueRow)
            Get
                If m_Guid Is Nothing Then
                    m_Guid = MyBase.GetCNDColumn(Of GuidColumn(Of FilterDataColumnValueRow))(0)
                End If
                Return m_Guid
            End Get
        End Property

        Public ReadOnly Property LogicGuid() As GuidColumn(Of FilterDataColumnValueRow)
            Get
                If m_LogicGuid Is Nothing Then
                    m_LogicGuid = MyBase.GetCNDColumn(Of GuidColumn(Of FilterDataColumnValueRow))(1)
                End If
                Return m_LogicGuid
            End Get
        End Property

        Public ReadOnly Property Condition() As EnumColumn(Of FilterDataColumnValueRow)
            Get
                If m_Condition Is Nothing Then
                    m_Condition = MyBase.GetCNDColumn(Of EnumColumn(Of FilterDataColumnValueRow))(2)
                End If
                Return m_Condition
            End Get
        End Property

        Public ReadOnly Property Column1() As StringColumn(Of FilterDataColumnValueRow)
            Get
                If m_Column1 Is Nothing Then
                    m_Column1 = MyBase.GetCNDColumn(Of StringColumn(Of FilterDataColumnValueRow))(3)
                End If
                Return m_Column1
            End Get
        End Property

        Public ReadOnly Property ColumnOperation() As EnumColumn(Of FilterDataColumnValueRow)
            Get
                If m_ColumnOperation Is Nothing Then
                    m_ColumnOperation = MyBase.GetCNDColumn(Of EnumColumn(Of FilterDataColumnValueRow))(4)
                End If
                Return m_ColumnOperation
            End Get
        End Property

        Public ReadOnly Property Column2() As StringColumn(Of FilterDataColumnValueRow)
            Get
                If m_Column2 Is Nothing Then
                    m_Column2 = MyBase.GetCNDColumn(Of StringColumn(Of FilterDataColumnValueRow))(5)
                End If
                Return m_Column2
            End Get
        End Property

        Public ReadOnly Property Value() As StringColumn(Of FilterDataColumnValueRow)
            Get
                If m_Value Is Nothing Then
                    m_Value = MyBase.GetCNDColumn(Of StringColumn(Of FilterDataColumnValueRow))(6)
                End If
                Return m_Value
            End Get
        End Property

        Public Overrides ReadOnly Property Trashed() As BoolColumn(Of FilterDataColumnValueRow)
            Get
                If m_Trashed Is Nothing Then
                    m_Trashed = MyBase.GetCNDColumn(Of BoolColumn(Of FilterDataColumnValueRow))(7)
                End If
                Return m_Trashed
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The protected constructor and MustInherit mean only the shared properties are used. Each
    ''' definition is built on first access and kept in a shared field. The arguments are
    ''' string-table entry 1884, the CLR type, the ordinal and a string-table name entry, followed
    ''' by flags and options.
    ''' </summary>
    Public MustInherit Class FilterColumnDefinitions

        Protected Sub New()
        End Sub

        Private Shared m_Guid As TableColumn
        Public Shared ReadOnly Property Guid As TableColumn
            Get
                If m_Guid Is Nothing Then
                    ' Guid is the only definition whose fifth argument is True. Like Trashed, it
                    ' uses AccessorType.Managed, and neither has a public setter on the row, while
                    ' the six Settable columns do.
                    m_Guid = New TableColumn(StringTable.GetString(1884), GetType(Global.System.Guid), 0, StringTable.GetString(995), True, Nothing, True, False, New ColumnOptions(AccessorType.Managed))
                End If
                Return m_Guid
            End Get
        End Property

        Private Shared m_LogicGuid As TableColumn
        Public Shared ReadOnly Property LogicGuid As TableColumn
            Get
                If m_LogicGuid Is Nothing Then
                    ' LogicGuid is the only definition with a ColumnFormat. It refers to
                    ' LinkedTable.LinkedColumns.Guid with ReferentialAction.Cascade and a standard
                    ' index.
                    m_LogicGuid = New TableColumn(StringTable.GetString(1884), GetType(Global.System.Guid), 1, StringTable.GetString(1861), False, New ColumnFormat(StringTable.GetString(1904), LinkedTable.LinkedColumns.Guid, Nothing, Nothing, ReferentialAction.Cascade, 0, IndexKind.Standard), True, True, New ColumnOptions(AccessorType.Settable))
                End If
                Return m_LogicGuid
            End Get
        End Property

        Private Shared m_Condition As TableColumn
        Public Shared ReadOnly Property Condition As TableColumn
            Get
                If m_Condition Is Nothing Then
                    ' The declared type is the enum, while the row converts the value to and from
                    ' Integer with CInt.
                    m_Condition = New TableColumn(StringTable.GetString(1884), GetType(Global.FilterConditions.eFilterCondition), 2, StringTable.GetString(1901), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
                End If
                Return m_Condition
            End Get
        End Property

        Private Shared m_Column1 As TableColumn
        Public Shared ReadOnly Property Column1 As TableColumn
            Get
                If m_Column1 Is Nothing Then
                    m_Column1 = New TableColumn(StringTable.GetString(1884), GetType(Global.System.String), 3, StringTable.GetString(1947), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
                End If
                Return m_Column1
            End Get
        End Property

        Private Shared m_ColumnOperation As TableColumn
        Public Shared ReadOnly Property ColumnOperation As TableColumn
            Get
                If m_ColumnOperation Is Nothing Then
                    m_ColumnOperation = New TableColumn(StringTable.GetString(1884), GetType(Global.FilterDataColumnValueRow.eColumnOperation), 4, StringTable.GetString(1939), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
                End If
                Return m_ColumnOperation
            End Get
        End Property

        Private Shared m_Column2 As TableColumn
        Public Shared ReadOnly Property Column2 As TableColumn
            Get
                If m_Column2 Is Nothing Then
                    ' Column2 and Value pass False as the seventh argument where the other six
                    ' pass True. These are also the two row fields that start as Nothing.
                    m_Column2 = New TableColumn(StringTable.GetString(1884), GetType(Global.System.String), 5, StringTable.GetString(1920), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
                End If
                Return m_Column2
            End Get
        End Property

        Private Shared m_Value As TableColumn
        Public Shared ReadOnly Property Value As TableColumn
            Get
                If m_Value Is Nothing Then
                    m_Value = New TableColumn(StringTable.GetString(1884), GetType(Global.System.String), 6, StringTable.GetString(19392), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
                End If
                Return m_Value
            End Get
        End Property

        Private Shared m_Trashed As TableColumn
        Public Shared ReadOnly Property Trashed As TableColumn
            Get
                If m_Trashed Is Nothing Then
                    ' Trashed and LogicGuid are the only definitions whose eighth argument is
                    ' True.
                    m_Trashed = New TableColumn(StringTable.GetString(1884), GetType(Global.System.Boolean), 7, StringTable.GetString(591), False, Nothing, True, True, New ColumnOptions(AccessorType.Managed))
                End If
                Return m_Trashed
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Values 0 to 7 repeat the ordinals of the definitions and of the row's accessor arrays, so
    ''' ordinal 6 can be written as FilterColumn.Value.
    ''' </summary>
    Public Enum FilterColumn
        Guid5 = 0
        LogicGuid2 = 1
        Condition2 = 2
        Column12 = 3
        ColumnOperation2 = 4
        Column22 = 5
        Value = 6
        Trashed4 = 7
    End Enum

End Class
