''' <summary>
''' Implements a data set over a list of tables that suspends and relays change notifications.
''' </summary>
''' <typeparam name="TKey">The type of the primary keys.</typeparam>
''' <typeparam name="TRow">The type of the rows.</typeparam>
''' <remarks></remarks>
Friend Class DataSetBase(Of TKey As Structure, TRow) : Implements IDataSet(Of TKey, TRow)


    ''' <summary>
    ''' The cached function that resolves the name of a row.
    ''' </summary>
    ''' <remarks></remarks>
    Private ReadOnly _nameResolver As Func(Of TRow, String)


    ''' <summary>
    ''' The cached table definitions.
    ''' </summary>
    ''' <remarks></remarks>
    Private ReadOnly _tableDefinitions As IEnumerable(Of DataTable(Of TKey, TRow))


    ''' <summary>
    ''' WithEvents lets the Handles clauses below receive p, q and r from suspendHelper and relay
    ''' them as this set's events.
    ''' </summary>
    Private WithEvents suspendHelper As New SuspendableSubscriptions

    ''' <summary>
    ''' AddressOf on an Overridable method binds virtually, so a subclass override of OnRowsAdded is
    ''' the one the buffer calls.
    ''' </summary>
    Private ReadOnly _rowBuffer As New RowBuffer(Of TRow)(AddressOf Me.OnRowsAdded, Nothing)


    ''' <summary>
    ''' The cached relations.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _relationCollection As RelationCollection(Of TKey, TRow)


    ''' <summary>
    ''' The cached list of all tables in the current data set.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _tables As IList(Of DataTable(Of TKey, TRow))


    ''' <summary>
    ''' Cached tables by name.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _tableIndex As Dictionary(Of String, DataTable(Of TKey, TRow))


    ''' <summary>
    ''' Indicates whether this object has been disposed.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _disposed As Boolean


#Region "Relations / Tables"

    ''' <summary>
    ''' Creates, caches and returns the <see cref="RelationCollection(Of TKey, TRow)"/>.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Relations() As RelationCollection(Of TKey, TRow) Implements IDataSet(Of TKey, TRow).Relations
        <DebuggerStepThrough()> _
        Get
            ' Created on first access and reused afterwards. Passing Me ties the collection to
            ' this set.
            If Me._relationCollection Is Nothing Then
                Me._relationCollection = New RelationCollection(Of TKey, TRow)(Me)
            End If
            Return Me._relationCollection
        End Get
    End Property


    ''' <summary>
    ''' Creates, caches and returns an <see cref="IList(Of T)"/>
    ''' with all tables in the current data set.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Tables() As IList(Of DataTable(Of TKey, TRow)) Implements IDataSet(Of TKey, TRow).Tables
        <DebuggerStepThrough()> _
        Get
            ' Built once from CreateTables on first use. Later changes to the definitions sequence
            ' are not picked up.
            If (Me._tables Is Nothing) Then
                Me._tables = Me.CreateTables()
            End If
            Return Me._tables
        End Get
    End Property


    ''' <summary>
    ''' Returns the table with the specified name.
    ''' </summary>
    ''' <param name="tableName">The name of the table to search for.</param>
    ''' <returns>The table matching the name.</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Tables(ByVal tableName As String) As DataTable(Of TKey, TRow) _
        Implements IDataSet(Of TKey, TRow).Tables

        <DebuggerStepThrough()> _
        Get
            ' An unknown name throws KeyNotFoundException from the dictionary; use TryGetTable to
            ' get False instead.
            Me.BuildTableIndex()

            Return Me._tableIndex(tableName)
        End Get
    End Property


    ''' <summary>
    ''' Returns whether notifications are currently suspended.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property IsSuspended() As Boolean Implements IDataSet(Of TKey, TRow).IsSuspended
        Get
            Return Me.suspendHelper.IsSuspended
        End Get
    End Property


    ''' <summary>
    ''' See <see cref="DatabaseHandle.Tables"/>.
    ''' </summary>
    ''' <remarks></remarks>
    Private ReadOnly Property DatabaseHandle_Tables() As IList(Of IDatabaseObject) Implements DatabaseHandle.Tables
        Get
            ' Exposes the same tables as IDatabaseObject items for DatabaseHandle.
            Return ListHelpers.Adapt(Of DataTable(Of TKey, TRow), IDatabaseObject)(Me.Tables)
        End Get
    End Property


    ''' <summary>
    ''' Implements <see cref="DatabaseHandle.Tables(String)" />.
    ''' </summary>
    ''' <param name="tableName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private ReadOnly Property DatabaseHandle_Item(ByVal tableName As String) As IDatabaseObject Implements DatabaseHandle.Tables
        Get
            Return Me.Tables(tableName)
        End Get
    End Property

#End Region


    ''' <summary>
    ''' Creates a new <see cref="DataSetBase(Of TKey, TRow)" />.
    ''' </summary>
    ''' <param name="tableDefinitions">The tables of the data set.</param>
    ''' <param name="nameResolver">The function that resolves the name of a row.</param>
    ''' <remarks></remarks>
    Public Sub New(Optional ByVal tableDefinitions As IEnumerable(Of DataTable(Of TKey, TRow)) = Nothing, _
        Optional ByVal nameResolver As Func(Of TRow, String) = Nothing)

        ' Both may be Nothing. In that case CreateTables and ResolveName throw
        ' NotImplementedException unless a subclass overrides them.
        Me._tableDefinitions = tableDefinitions
        Me._nameResolver = nameResolver

    End Sub


#Region "Events"

    ''' <summary>
    ''' Raised when the suspend state changes.
    ''' </summary>
    ''' <remarks></remarks>
    Public Event p As ChangeEventHandler Implements IDataSet(Of TKey, TRow).p

    ''' <summary>
    ''' Raised when the data set has been modified.
    ''' </summary>
    ''' <remarks></remarks>
    Public Event q As EventHandler Implements IDataSet(Of TKey, TRow).q

    ''' <summary>
    ''' Raised when the data set has been reset.
    ''' </summary>
    ''' <remarks></remarks>
    Public Event r As EventHandler Implements IDataSet(Of TKey, TRow).r

#End Region


    ''' <summary>
    ''' Tries to get a table matching the given name.
    ''' Returns <see langword="true" /> on success, <see langword="false" /> otherwise.
    ''' </summary>
    ''' <param name="name">The name of the table to search for.</param>
    ''' <param name="table">A placeholder for potential matches.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function TryGetTable(ByVal name As String, _
        Optional ByRef table As DataTable(Of TKey, TRow) = Nothing _
        ) As Boolean Implements IDataSet(Of TKey, TRow).ql

        ' Uses the same index as Tables(String), but a missing name returns False instead of
        ' throwing.
        Me.BuildTableIndex()
        Return Me._tableIndex.TryGetValue(name, table)

    End Function


    ''' <summary>
    ''' Resolves the name of the specified row.
    ''' </summary>
    ''' <param name="item"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Function ResolveName(ByVal item As TRow) As String _
        Implements IDataSet(Of TKey, TRow).cf
        If (Me._nameResolver IsNot Nothing) Then
            Return Me._nameResolver(item)
        End If
        ' Without a resolver the base has no fallback, so a subclass must override this.
        Throw New NotImplementedException
    End Function


    ''' <summary>
    ''' Adds the given rows while notifications are suspended.
    ''' </summary>
    ''' <param name="rows"></param>
    ''' <remarks></remarks>
    Public Sub AddRows(ByVal rows As IEnumerable(Of TRow)) _
        Implements IDataSet(Of TKey, TRow).bw

        ' Using resumes notifications when the block ends, even if buffering throws.
        Using Me.SuspendNotifications()
            Me._rowBuffer.bw(rows)
        End Using

    End Sub


    ''' <summary>
    ''' Stores the buffered rows.
    ''' </summary>
    ''' <param name="rows">The rows to add.</param>
    ''' <remarks></remarks>
    Protected Overridable Sub OnRowsAdded(ByVal rows As IEnumerable(Of TRow))
        DataSetHelper.a(Of TKey, TRow)(Me, rows)
    End Sub


    ''' <summary>
    ''' Suspends notifications until the returned object is disposed.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function SuspendNotifications() As IDisposable
        ' Each call returns a token. Disposing that token, normally through Using, ends this
        ' suspension.
        Return Me.suspendHelper.BeginSuspend()
    End Function


#Region "Tables"


    ''' <summary>
    ''' Buffers or releases rows when the suspend state changes.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub HandleChange(ByVal sender As Object, ByVal e As SuspendStateEventArgs) Handles suspendHelper.p

        ' The buffer is switched before p is raised, so listeners of p already see the new buffer
        ' state.
        If e._isSuspending Then
            Me._rowBuffer.pi()
        Else
            Me._rowBuffer.b()
            Me._rowBuffer.pj()
        End If

        ' Propagate events.
        Me.OnChanged(e)

    End Sub


    ''' <summary>
    ''' Raises <see cref="q" />.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overridable Sub OnModified(ByVal e As EventArgs)
        RaiseEvent q(Me, e)
    End Sub


    ''' <summary>
    ''' Raises <see cref="r" />.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overridable Sub OnReset(ByVal e As EventArgs)
        RaiseEvent r(Me, e)
    End Sub


    Protected Overridable Sub HandleModified(ByVal sender As Object, ByVal e As EventArgs) Handles suspendHelper.q
        Me.OnModified(e)
        ' Listeners of q are notified before the buffer's a runs.
        Me._rowBuffer.a()
    End Sub


    Protected Overridable Sub HandleReset(ByVal sender As Object, ByVal e As EventArgs) Handles suspendHelper.r
        Me.OnReset(e)
        ' After a reset, held rows trigger an immediate suspend and resume notification instead of
        ' waiting for the next real resume.
        If Me._rowBuffer.ContainsAnySuspendedRows Then
            Me.suspendHelper.NotifySuspended()
            Me.suspendHelper.NotifyResumed()
        End If
    End Sub


    ''' <summary>
    ''' Creates the list of tables from the table definitions.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Function CreateTables() As IList(Of DataTable(Of TKey, TRow))

        If Me._tableDefinitions IsNot Nothing Then
            ' With no definitions there is no default table list.
            Return CollectionHelper.s(Of DataTable(Of TKey, TRow))(Me._tableDefinitions)
        End If
        Throw New NotImplementedException

    End Function


    ''' <summary>
    ''' Raises <see cref="p" />.
    ''' </summary>
    ''' <param name="ver"></param>
    ''' <remarks></remarks>
    Protected Overridable Sub OnChanged(ByVal ver As SuspendStateEventArgs)
        RaiseEvent p(Me, ver)
    End Sub


    Private Sub BuildTableIndex()
        ' Generate dict
        If (Me._tableIndex Is Nothing) Then
            ' Keys use the default case-sensitive string comparison. Two tables with the same name
            ' make ToDictionary throw ArgumentException.
            Me._tableIndex = Me.Tables.ToDictionary(Function(table As DataTable(Of TKey, TRow)) table.Name)
        End If
    End Sub


#End Region


    ''' <summary>
    ''' Implements the <see cref="IDisposable.Dispose"/> - Pattern.
    ''' </summary>
    ''' <param name="disposing"></param>
    ''' <remarks></remarks>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If (Not Me._disposed) Then
            If (disposing) Then
                ' The set disposes its tables. Reading Tables here builds the list if it was never
                ' used, which throws when there are no definitions.
                Me.suspendHelper.Dispose()
                CollectionHelper.e(Of DataTable(Of TKey, TRow))(Me.Tables, Sub(table As DataTable(Of TKey, TRow)) table.Dispose())
            End If
        End If
        ' Set unconditionally, so repeated calls do nothing more; a call with disposing False only
        ' marks the flag.
        Me._disposed = True
    End Sub

    ''' <summary>
    ''' See <see cref="IDisposable.Dispose" />.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Dispose() Implements System.IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Me.Dispose(True)
        GC.SuppressFinalize(Me)

    End Sub


End Class
