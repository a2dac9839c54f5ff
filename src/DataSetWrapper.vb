''' <summary>
''' Implements a wrapper whose underlying object is an <see cref="IDataSet(Of TKey, TRow)"/>.
''' </summary>
''' <remarks></remarks>
Friend Class DataSetWrapper(Of TKey As Structure, TRow) : Inherits DecoratorBase(Of IDataSet(Of TKey, TRow)) : Implements IDataSet(Of TKey, TRow)


    ''' <summary>
    ''' WithEvents routes p, q and r from suspendHelper to the Handles methods below.
    ''' </summary>
    Private WithEvents suspendHelper As New SuspendableSubscriptions

    ''' <summary>
    ''' Buffered rows reach OnRowsAdded through a virtually bound delegate, so a subclass override
    ''' receives them.
    ''' </summary>
    Private ReadOnly _rowBuffer As New RowBuffer(Of TRow)(AddressOf Me.OnRowsAdded, Nothing)

    ''' <summary>
    ''' Built once from the wrapped set's Tables. Tables the wrapped set gains later are not found
    ''' by name here.
    ''' </summary>
    Private _tableIndex As Dictionary(Of String, DataTable(Of TKey, TRow))

    Protected _disposed As Boolean


    ''' <summary>
    ''' See <see cref="IDataSet(Of TKey, TRow).Relations"/>.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable ReadOnly Property Relations() As RelationCollection(Of TKey, TRow) Implements IDataSet(Of TKey, TRow).Relations
        <DebuggerStepThrough()> _
        Get
            ' Relations belong to the wrapped set; the wrapper keeps no collection of its own.
            Return Me._decorated.Relations
        End Get
    End Property


    ''' <summary>
    ''' See <see cref="IDataSet(Of TKey, TRow).Tables"/>.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable ReadOnly Property Tables() As IList(Of DataTable(Of TKey, TRow)) Implements IDataSet(Of TKey, TRow).Tables
        <DebuggerStepThrough()> _
        Get
            Return Me._decorated.Tables
        End Get
    End Property


    ''' <summary>
    ''' Returns the table with the specified name.
    ''' </summary>
    ''' <param name="tableName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Tables(ByVal tableName As String) As DataTable(Of TKey, TRow) Implements IDataSet(Of TKey, TRow).Tables
        <DebuggerStepThrough()> _
        Get
            Me.BuildTableIndex()

            ' An unknown name throws KeyNotFoundException; TryGetTable returns False instead.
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
    ''' Should this wrapper suspend notifications while rows are added?
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overridable ReadOnly Property SuspendDuringSave() As Boolean
        Get
            ' Returning False in a subclass buffers rows without suspending notifications.
            Return True
        End Get
    End Property


    ''' <summary>
    ''' Should this wrapper also dispose the wrapped <see cref="IDataSet(Of TKey, TRow)"/>?
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overridable ReadOnly Property DisposeCascade() As Boolean
        Get
            ' By default the wrapper owns the wrapped set and disposes it along with itself.
            Return True
        End Get
    End Property


    ''' <summary>
    ''' See <see cref="DatabaseHandle.Tables"/>.
    ''' </summary>
    ''' <remarks></remarks>
    Private ReadOnly Property DatabaseHandle_Tables() As IList(Of IDatabaseObject) Implements DatabaseHandle.Tables
        Get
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


    ''' <summary>
    ''' Creates a new <see cref="DataSetWrapper(Of TKey, TRow)" />.
    ''' </summary>
    ''' <param name="dataSet">The data set to wrap.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal dataSet As IDataSet(Of TKey, TRow))
        MyBase.New(dataSet, True)

        ' Registers the wrapped set with suspendHelper, whose p, q and r events drive the handlers
        ' below.
        Me.suspendHelper.Add(Me._decorated)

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
    ''' </summary>
    ''' <param name="name"></param>
    ''' <param name="table"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function TryGetTable(ByVal name As String, _
        Optional ByRef table As DataTable(Of TKey, TRow) = Nothing _
        ) As Boolean Implements IDataSet(Of TKey, TRow).ql

        Me.BuildTableIndex()
        Return Me._tableIndex.TryGetValue(name, table)

    End Function


    ''' <summary>
    ''' Resolves the name of the specified row through the wrapped data set.
    ''' </summary>
    ''' <param name="item"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Function ResolveName(ByVal item As TRow) As String Implements IDataSet(Of TKey, TRow).cf
        Return Me._decorated.cf(item)
    End Function


    ''' <summary>
    ''' Adds the given rows, suspending notifications if <see cref="SuspendDuringSave" /> is set.
    ''' </summary>
    ''' <param name="rows"></param>
    ''' <remarks></remarks>
    Public Sub AddRows(ByVal rows As IEnumerable(Of TRow)) Implements IDataSet(Of TKey, TRow).bw
        rows = CollectionHelper.ToReadOnlyList(Of TRow)(rows)

        If Me.SuspendDuringSave Then
            ' Using ends the suspension even if buffering throws.
            Using Me.EnsureAccessible()
                Me._rowBuffer.bw(rows)
            End Using
        Else
            Me._rowBuffer.bw(rows)
        End If
    End Sub


    ''' <summary>
    ''' Suspends notifications until the returned object is disposed.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Shadows Function EnsureAccessible() As IDisposable
        ' Shadows hides any EnsureAccessible in DecoratorBase. A call through a DecoratorBase
        ' reference runs the base member, not this one.
        Return Me.suspendHelper.BeginSuspend()
    End Function


    ''' <summary>
    ''' Passes the buffered rows to the wrapped data set.
    ''' </summary>
    ''' <param name="rows"></param>
    ''' <remarks></remarks>
    Protected Overridable Sub OnRowsAdded(ByVal rows As IEnumerable(Of TRow))
        ' This is where buffered rows reach the wrapped set.
        Me._decorated.bw(rows)
    End Sub


    <DebuggerStepThrough()> _
    Private Sub BuildTableIndex()
        If (Me._tableIndex Is Nothing) Then
            ' Keys compare case-sensitively. Duplicate table names make ToDictionary throw
            ' ArgumentException.
            Me._tableIndex = Enumerable.ToDictionary(Of DataTable(Of TKey, TRow), String)(Me.Tables, AddressOf GetTableName)
        End If
    End Sub


#Region "Table - Management"

    ''' <summary>
    ''' Raises <see cref="p" />.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overridable Sub OnChanged(ByVal e As SuspendStateEventArgs)
        RaiseEvent p(Me, e)
    End Sub


    ''' <summary>
    ''' Buffers or releases rows when the suspend state changes.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overridable Sub HandleChange(ByVal sender As Object, ByVal e As SuspendStateEventArgs) Handles suspendHelper.p
        ' The buffer is switched before p is relayed, so listeners see the new state.
        If e._isSuspending Then
            Me._rowBuffer.pi()
        Else
            Me._rowBuffer.b()
            Me._rowBuffer.pj()
        End If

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
        ' Held rows after a reset cause an immediate suspend and resume notification.
        If Me._rowBuffer.ContainsAnySuspendedRows Then
            Me.suspendHelper.NotifySuspended()
            Me.suspendHelper.NotifyResumed()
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
                ' Runs only on an explicit Dispose. suspendHelper is released before the wrapped
                ' set.
                Me.suspendHelper.Dispose()
                If Me.DisposeCascade Then
                    Me._decorated.Dispose()
                End If
            End If
        End If
        ' Set unconditionally, so a second Dispose does nothing more.
        Me._disposed = True
    End Sub


    ''' <summary>
    ''' See <see cref="IDisposable.Dispose" />.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Dispose() Implements System.IDisposable.Dispose
        Me.Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub


    <DebuggerStepThrough()> _
    Private Shared Function GetTableName(ByVal table As IDatabaseObject) As String
        Return table.Name
    End Function

End Class
