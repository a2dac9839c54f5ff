' Represents one entry in the DirtyRows table recording a change to a row of another table: the
' table name and row Guid involved, whether it was an Add or a Delete, a Usn, a UTC time, a
' transaction Guid and an optional replacement Guid. The constructor is private, so entries come
' only from the shared factories. FromRecord loads a DataRow, Duplicate copies field by field and
' then calls CopyFrom, and CreateNew calls OnNewRecord. Initialize stamps a new entry with a Usn
' from SyncMetadata.GetNext, the current UTC time and the ModelManager transaction Guid.
Option Strict On
Option Explicit On
Option Infer Off

Friend Class SyncChange
	Inherits FilterRecord

    ' primary key
    Private m_guid As System.Guid = System.Guid.Empty

    ' properties
    Private m_TableName As String = ""
    Private m_RowGuid As System.Guid = System.Guid.Empty
    ''' <summary>
    ''' These three Nullable fields start with no value. Initialize fills TransactionGuid and
    ''' DateUtc, but ReplacedWithGuid changes only through its setter, SetFieldValue, FromRecord or
    ''' Duplicate.
    ''' </summary>
    Private m_TransactionGuid As System.Nullable(Of System.Guid)
    Private m_ReplacedWithGuid As System.Nullable(Of System.Guid)
    Private m_DateUtc As System.Nullable(Of Date)
    Private m_Usn As Long = 0
    ''' <summary>
    ''' A new entry counts as Add until ChangeType is set.
    ''' </summary>
    Private m_ChangeType As eOperation = eOperation.Add

    ''' <summary>
    ''' The index is the field ordinal. An empty Nullable boxes to Nothing and a filled one to a
    ''' plain boxed value, so ordinal 5 returns Nothing when DateUtc has no value. ChangeType comes
    ''' out as Integer: 0 for Add, 1 for Delete.
    ''' </summary>
    Private Shared ReadOnly m_FieldGetters As System.Func(Of SyncChange, Object)() = New System.Func(Of SyncChange, Object)() {
        Function(item As SyncChange) item.m_guid,
        Function(item As SyncChange) item.m_TableName,
        Function(item As SyncChange) item.m_RowGuid,
        Function(item As SyncChange) item.m_TransactionGuid,
        Function(item As SyncChange) item.m_ReplacedWithGuid,
        Function(item As SyncChange) item.m_DateUtc,
        Function(item As SyncChange) item.m_Usn,
        Function(item As SyncChange) CInt(item.m_ChangeType)
    }

    ''' <summary>
    ''' Uses the same order as the getters. DirectCast to a Nullable accepts Nothing, which leaves
    ''' the field empty, or a boxed value of the underlying type. Ordinal 6 uses CLng, so any
    ''' numeric box becomes a Long.
    ''' </summary>
    Private Shared ReadOnly m_FieldSetters As System.Action(Of SyncChange, Object)() = New System.Action(Of SyncChange, Object)() {
        Sub(item As SyncChange, value As Object) item.m_guid = DirectCast(value, System.Guid),
        Sub(item As SyncChange, value As Object) item.m_TableName = CStr(value),
        Sub(item As SyncChange, value As Object) item.m_RowGuid = DirectCast(value, System.Guid),
        Sub(item As SyncChange, value As Object) item.m_TransactionGuid = DirectCast(value, System.Nullable(Of System.Guid)),
        Sub(item As SyncChange, value As Object) item.m_ReplacedWithGuid = DirectCast(value, System.Nullable(Of System.Guid)),
        Sub(item As SyncChange, value As Object) item.m_DateUtc = DirectCast(value, System.Nullable(Of Date)),
        Sub(item As SyncChange, value As Object) item.m_Usn = CLng(value),
        Sub(item As SyncChange, value As Object) item.m_ChangeType = CType(CInt(value), eOperation)
    }

    Public Enum eOperation
        Add = 0
        Delete = 1
    End Enum

    ''' <summary>
    ''' Assigns through the properties, so each value is reported by SetPropertyValue. Usn and
    ''' DateUtc are set before the base Initialize runs and TransactionGuid after it. Each call
    ''' invokes SyncMetadata.GetNext once.
    ''' </summary>
    Protected Overrides Sub Initialize()
        Me.Usn = Repository.SyncMetadata.GetNext()
        Me.DateUtc = Date.UtcNow
        MyBase.Initialize()
        Me.TransactionGuid = DataModels.ModelManager.TransactionGuid
    End Sub

    ''' <summary>
    ''' The base sees the DirtyRows table here; Table returns the typed DirtyRowsTable.
    ''' </summary>
    Protected Overrides ReadOnly Property TableInternal As TableBase2(Of FilterRecord)
        Get
            Return Repository.DirtyRows.AbstractTable
        End Get
    End Property

    Public ReadOnly Property Table As DirtyRowsTable
        Get
            Return Repository.DirtyRows
        End Get
    End Property

    Private Sub New(ByVal database As ConnectionContext)
        MyBase.New(database)
    End Sub

    Public Overrides ReadOnly Property Guid() As System.Guid
        Get
            Return m_guid
        End Get
    End Property

    Public Property TableName As String
        Get
            Return m_TableName
        End Get
        Set(ByVal newTableName As String)
            Me.SetPropertyValue(DirtyRowsTable.DirtyRowColumn.TableName)
            m_TableName = newTableName
        End Set
    End Property

    Public Property RowGuid As System.Guid
        Get
            Return m_RowGuid
        End Get
        Set(ByVal newRowGuid As System.Guid)
            Me.SetPropertyValue(DirtyRowsTable.DirtyRowColumn.RowGuid)
            m_RowGuid = newRowGuid
        End Set
    End Property

    Public Property TransactionGuid As System.Nullable(Of System.Guid)
        Get
            Return m_TransactionGuid
        End Get
        Set(ByVal newTransactionGuid As System.Nullable(Of System.Guid))
            Me.SetPropertyValue(DirtyRowsTable.DirtyRowColumn.TransactionGuid)
            m_TransactionGuid = newTransactionGuid
        End Set
    End Property

    Public Property ReplacedWithGuid As System.Nullable(Of System.Guid)
        Get
            Return m_ReplacedWithGuid
        End Get
        Set(ByVal newReplacedWithGuid As System.Nullable(Of System.Guid))
            ' Reports the ReplacedWith column, whose name differs from this property's.
            Me.SetPropertyValue(DirtyRowsTable.DirtyRowColumn.ReplacedWith)
            m_ReplacedWithGuid = newReplacedWithGuid
        End Set
    End Property

    Public Property DateUtc As System.Nullable(Of Date)
        Get
            Return m_DateUtc
        End Get
        Set(ByVal newDateUtc As System.Nullable(Of Date))
            Me.SetPropertyValue(DirtyRowsTable.DirtyRowColumn.DateUtc)
            m_DateUtc = newDateUtc
        End Set
    End Property

    Public Property Usn As Long
        Get
            Return m_Usn
        End Get
        Set(ByVal newUsn As Long)
            Me.SetPropertyValue(DirtyRowsTable.DirtyRowColumn.Usn)
            m_Usn = newUsn
        End Set
    End Property

    Public Property ChangeType As eOperation
        Get
            Return m_ChangeType
        End Get
        Set(ByVal newChangeType As eOperation)
            Me.SetPropertyValue(DirtyRowsTable.DirtyRowColumn.ChangeType)
            m_ChangeType = newChangeType
        End Set
    End Property

    Protected Overrides Function GetFieldValue(ByVal ordinal As Integer) As Object
        Return m_FieldGetters(ordinal).Invoke(Me)
    End Function

    Protected Overrides Sub SetFieldValue(ByVal ordinal As Integer, ByVal value As Object)
        m_FieldSetters(ordinal).Invoke(Me, value)
    End Sub

    ''' <summary>
    ''' Writes fields directly, bypassing SetPropertyValue. DirectCast needs exact types: the Guid
    ''' cells must hold boxed Guids and the Usn cell a boxed Long, so an Integer there throws
    ''' InvalidCastException. ChangeType goes through Integer, so a stored 1 becomes Delete.
    ''' </summary>
    Public Shared Function FromRecord(ByVal database As ConnectionContext, ByVal mlr As DataRow) As SyncChange
        Dim obj As New SyncChange(database)

        obj.m_guid = DirectCast(mlr(DirtyRowsTable.DirtyRowColumn.Guid), System.Guid)
        obj.m_TableName = DirectCast(mlr(DirtyRowsTable.DirtyRowColumn.TableName), String)
        obj.m_RowGuid = DirectCast(mlr(DirtyRowsTable.DirtyRowColumn.RowGuid), System.Guid)
        obj.m_TransactionGuid = DirectCast(mlr(DirtyRowsTable.DirtyRowColumn.TransactionGuid), System.Nullable(Of System.Guid))
        obj.m_ReplacedWithGuid = DirectCast(mlr(DirtyRowsTable.DirtyRowColumn.ReplacedWith), System.Nullable(Of System.Guid))
        obj.m_DateUtc = DirectCast(mlr(DirtyRowsTable.DirtyRowColumn.DateUtc), System.Nullable(Of Date))
        obj.m_Usn = DirectCast(mlr(DirtyRowsTable.DirtyRowColumn.Usn), Long)
        obj.m_ChangeType = CType(CType(mlr(DirtyRowsTable.DirtyRowColumn.ChangeType), Integer), eOperation)

        Return obj
    End Function

    Protected Overrides Function Copy(ByVal snapshotOptions As CopyOptions) As FilterRecord
        Return SyncChange.Duplicate(Me.Repository, Me, snapshotOptions)
    End Function

    Public Function Clone(Optional ByVal snapshotOptions As CopyOptions = CopyOptions.None) As SyncChange
        Return SyncChange.Duplicate(Me.Repository, Me, snapshotOptions)
    End Function

    ''' <summary>
    ''' Copies every field, the primary key included, so the duplicate shares the source's Guid.
    ''' CopyFrom then applies base state according to snapshotOptions.
    ''' </summary>
    Public Shared Function Duplicate(ByVal database As ConnectionContext, ByVal source As SyncChange, Optional ByVal snapshotOptions As CopyOptions = CopyOptions.None) As SyncChange
        Dim item As New SyncChange(database)

        item.m_guid = source.m_guid
        item.m_TableName = source.m_TableName
        item.m_RowGuid = source.m_RowGuid
        item.m_TransactionGuid = source.m_TransactionGuid
        item.m_ReplacedWithGuid = source.m_ReplacedWithGuid
        item.m_DateUtc = source.m_DateUtc
        item.m_Usn = source.m_Usn
        item.m_ChangeType = source.m_ChangeType

        item.CopyFrom(snapshotOptions, source)

        Return item
    End Function

    ''' <summary>
    ''' The private constructor leaves the field defaults above, and OnNewRecord then runs on the
    ''' new entry.
    ''' </summary>
    Public Shared Function CreateNew(ByVal database As ConnectionContext) As SyncChange
        Dim item As New SyncChange(database)
        item.OnNewRecord()
        Return item
    End Function
End Class
