' Holds one stored filter condition in memory: a LogicGuid, a condition code, a first column name,
' an optional plus or minus operation with a second column name, a Value string and a trashed
' flag. The constructor is private, so rows come only from the shared factories. FromRecord fills
' the fields from a DataRow, Duplicate copies another row and then calls the base CopyFrom, and
' CreateNew runs OnNewRecord on an empty row. Public setters report the changed column to the base
' through SetPropertyValue before storing the value, and the base reaches fields generically by
' column ordinal through GetFieldValue and SetFieldValue.
Option Strict On
Option Explicit On
Option Infer On 

Friend Class FilterDataColumnValueRow
    Inherits FilterConditions

    ''' <summary>
    ''' There is no public setter for the key; only FromRecord, Duplicate and SetFieldValue with
    ''' ordinal 0 write it.
    ''' </summary>
    Private m_guid As System.Guid = System.Guid.Empty ' primary key

    Private m_LogicGuid As System.Guid = System.Guid.Empty
    Private m_Condition As FilterConditions.eFilterCondition = FilterConditions.eFilterCondition.Invalid
    Private m_Column1 As String = ""
    Private m_ColumnOperation As eColumnOperation = eColumnOperation.None
    ''' <summary>
    ''' Column2 and Value start as Nothing, while Column1 starts as an empty string, so code reading
    ''' a fresh row must handle Nothing for these two.
    ''' </summary>
    Private m_Column2 As String = Nothing
    Private m_Value As String = Nothing

    Private m_Trashed As Boolean = False

    ''' <summary>
    ''' Array position is the column ordinal, and 0 to 7 follow the table's shared column list and
    ''' the ordinal passed to each TableColumn. Enum fields come out as boxed Integer, so ordinal 2
    ''' on a row whose Condition holds 3 returns the Integer 3, not an eFilterCondition.
    ''' </summary>
    Private Shared ReadOnly m_FieldGetters As System.Func(Of FilterDataColumnValueRow, Object)() = New System.Func(Of FilterDataColumnValueRow, Object)() {
        Function(item As FilterDataColumnValueRow) item.m_guid,
        Function(item As FilterDataColumnValueRow) item.m_LogicGuid,
        Function(item As FilterDataColumnValueRow) CInt(item.m_Condition),
        Function(item As FilterDataColumnValueRow) item.m_Column1,
        Function(item As FilterDataColumnValueRow) CInt(item.m_ColumnOperation),
        Function(item As FilterDataColumnValueRow) item.m_Column2,
        Function(item As FilterDataColumnValueRow) item.m_Value,
        Function(item As FilterDataColumnValueRow) item.m_Trashed
    }

    ''' <summary>
    ''' Uses the same ordinal order as the getters. Enum values pass through CInt before CType, so
    ''' any numeric box is accepted, and CType does not check that the number is a defined member.
    ''' The ordinal 7 entry calls SetTrashed rather than writing m_Trashed like the others.
    ''' </summary>
    Private Shared ReadOnly m_FieldSetters As System.Action(Of FilterDataColumnValueRow, Object)() = New System.Action(Of FilterDataColumnValueRow, Object)() {
        Sub(item As FilterDataColumnValueRow, value As Object) item.m_guid = DirectCast(value, System.Guid),
        Sub(item As FilterDataColumnValueRow, value As Object) item.m_LogicGuid = DirectCast(value, System.Guid),
        Sub(item As FilterDataColumnValueRow, value As Object) item.m_Condition = CType(CInt(value), FilterConditions.eFilterCondition),
        Sub(item As FilterDataColumnValueRow, value As Object) item.m_Column1 = CStr(value),
        Sub(item As FilterDataColumnValueRow, value As Object) item.m_ColumnOperation = CType(CInt(value), eColumnOperation),
        Sub(item As FilterDataColumnValueRow, value As Object) item.m_Column2 = CStr(value),
        Sub(item As FilterDataColumnValueRow, value As Object) item.m_Value = CStr(value),
        Sub(item As FilterDataColumnValueRow, value As Object) item.SetTrashed(CBool(value))
    }

    Public Enum eColumnOperation
        None = 0
        Minus = 1
        Plus = 2
    End Enum

    ''' <summary>
    ''' Gives the base class the shared table without naming this concrete row type; Table below
    ''' returns the typed one.
    ''' </summary>
    Protected Overrides ReadOnly Property TableInternal As TableBase2(Of FilterRecord)
        Get
            Return Repository.FilterDataColumnValue.AbstractTable
        End Get
    End Property

    Public ReadOnly Property Table As FilterDataColumnValueTable
        Get
            Return Repository.FilterDataColumnValue
        End Get
    End Property

    Private Sub New(ByVal database As ConnectionContext)
        MyBase.New(database)
    End Sub

    Public Overrides ReadOnly Property Guid As System.Guid
        Get
            Return m_guid
        End Get
    End Property

    Public Overloads Property LogicGuid As System.Guid
        Get
            Return m_LogicGuid
        End Get
        Set(ByVal value As System.Guid)
            ' The column is reported before m_LogicGuid changes, so during SetPropertyValue the
            ' field still holds the old value; every setter in this class keeps that order.
            SetPropertyValue(FilterDataColumnValueTable.FilterColumnDefinitions.LogicGuid)
            m_LogicGuid = value
        End Set
    End Property

    Public Overloads Property Condition As FilterConditions.eFilterCondition
        Get
            Return m_Condition
        End Get
        Set(ByVal value As FilterConditions.eFilterCondition)
            SetPropertyValue(FilterDataColumnValueTable.FilterColumnDefinitions.Condition)
            m_Condition = value
        End Set
    End Property

    Public Overloads Property Column1 As String
        Get
            Return m_Column1
        End Get
        Set(ByVal value As String)
            SetPropertyValue(FilterDataColumnValueTable.FilterColumnDefinitions.Column1)
            m_Column1 = value
        End Set
    End Property

    Public Property ColumnOperation As eColumnOperation
        Get
            Return m_ColumnOperation
        End Get
        Set(ByVal value As eColumnOperation)
            SetPropertyValue(FilterDataColumnValueTable.FilterColumnDefinitions.ColumnOperation)
            m_ColumnOperation = value
        End Set
    End Property

    Public Overloads Property Column2 As String
        Get
            Return m_Column2
        End Get
        Set(ByVal value As String)
            SetPropertyValue(FilterDataColumnValueTable.FilterColumnDefinitions.Column2)
            m_Column2 = value
        End Set
    End Property

    ''' <summary>
    ''' Shadows rather than Overrides, so code holding this row as a FilterConditions reaches the
    ''' base Value member, not this one.
    ''' </summary>
    Public Shadows Property Value As String
        Get
            Return m_Value
        End Get
        Set(ByVal value As String)
            SetPropertyValue(FilterDataColumnValueTable.FilterColumnDefinitions.Value)
            m_Value = value
        End Set
    End Property

    ''' <summary>
    ''' This is protected, so outside code changes the flag only through base members.
    ''' </summary>
    Protected Overrides Property IsTrashedInternal As Boolean
        Get
            Return m_Trashed
        End Get
        Set(ByVal trashed As Boolean)
            SetPropertyValue(FilterDataColumnValueTable.FilterColumnDefinitions.Trashed)
            m_Trashed = trashed
        End Set
    End Property

    ''' <summary>
    ''' An ordinal outside 0 to 7 throws IndexOutOfRangeException from the array lookup.
    ''' </summary>
    Protected Overrides Function GetFieldValue(ByVal ordinal As Integer) As Object
        Return m_FieldGetters(ordinal).Invoke(Me)
    End Function

    Protected Overrides Sub SetFieldValue(ByVal ordinal As Integer, ByVal value As Object)
        m_FieldSetters(ordinal).Invoke(Me, value)
    End Sub
    ''' <summary>
    ''' Reads each cell by its column definition and writes the private fields directly, so no
    ''' SetPropertyValue call is made for loaded values. The Guid cells must hold a boxed Guid, or
    ''' DirectCast throws InvalidCastException. Enum cells go through CInt, so a stored 2 in
    ''' ColumnOperation becomes Plus.
    ''' </summary>
    Public Shared Shadows Function FromRecord(ByVal database As ConnectionContext, ByVal mlr As DataRow) As FilterDataColumnValueRow
        Dim obj As New FilterDataColumnValueRow(database)

        obj.m_guid = DirectCast(mlr(FilterDataColumnValueTable.FilterColumnDefinitions.Guid), System.Guid)

        obj.m_LogicGuid = DirectCast(mlr(FilterDataColumnValueTable.FilterColumnDefinitions.LogicGuid), System.Guid)
        obj.m_Condition = CType(CInt(mlr(FilterDataColumnValueTable.FilterColumnDefinitions.Condition)), FilterConditions.eFilterCondition)
        obj.m_Column1 = CStr(mlr(FilterDataColumnValueTable.FilterColumnDefinitions.Column1))
        obj.m_ColumnOperation = CType(CInt(mlr(FilterDataColumnValueTable.FilterColumnDefinitions.ColumnOperation)), eColumnOperation)
        obj.m_Column2 = CStr(mlr(FilterDataColumnValueTable.FilterColumnDefinitions.Column2))
        obj.m_Value = CStr(mlr(FilterDataColumnValueTable.FilterColumnDefinitions.Value))

        obj.m_Trashed = CBool(mlr(FilterDataColumnValueTable.FilterColumnDefinitions.Trashed))

        Return obj
    End Function

    Protected Overrides Function Copy(ByVal snapshotOptions As CopyOptions) As FilterRecord
        Return FilterDataColumnValueRow.Duplicate(Me.Repository, Me, snapshotOptions)
    End Function

    ''' <summary>
    ''' Copy and Clone both pass Me.Repository to Duplicate as the connection context, so the copy
    ''' belongs to the same repository as the source.
    ''' </summary>
    Public Shadows Function Clone(Optional ByVal snapshotOptions As CopyOptions = CopyOptions.None) As FilterDataColumnValueRow
        Return FilterDataColumnValueRow.Duplicate(Me.Repository, Me, snapshotOptions)
    End Function

    ''' <summary>
    ''' Copies every field, the primary key included, so the result has the same Guid as source.
    ''' CopyFrom applies base state for the given options only after the fields are set.
    ''' </summary>
    Public Shared Shadows Function Duplicate(ByVal database As ConnectionContext, ByVal source As FilterDataColumnValueRow, Optional ByVal snapshotOptions As CopyOptions = CopyOptions.None) As FilterDataColumnValueRow
        Dim item As New FilterDataColumnValueRow(database)

        item.m_guid = source.m_guid

        item.m_LogicGuid = source.m_LogicGuid
        item.m_Condition = source.m_Condition
        item.m_Column1 = source.m_Column1
        item.m_ColumnOperation = source.m_ColumnOperation
        item.m_Column2 = source.m_Column2
        item.m_Value = source.m_Value

        item.m_Trashed = source.m_Trashed

        item.CopyFrom(snapshotOptions, source)

        Return item
    End Function

    ''' <summary>
    ''' This is the only factory here that calls OnNewRecord; FromRecord and Duplicate skip it.
    ''' </summary>
    Public Shared Shadows Function CreateNew(ByVal database As ConnectionContext) As FilterDataColumnValueRow
        Dim item As New FilterDataColumnValueRow(database)
        item.OnNewRecord()
        Return item
    End Function

End Class
