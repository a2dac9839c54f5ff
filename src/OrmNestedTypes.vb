''' <summary>
''' Exposes a VistaDB DDA table's current record as a writable DataRow, read and written by column
''' index. RowEnumerable chooses between two enumerators: one that scans the table, possibly within
''' a key range, and one that looks up rows for an explicit key sequence. TableRowEnumerator moves
''' the table cursor with First and Next, tracks Initial, Positioned and Finished states, and passes
''' each position to the row reader. KeyedRowEnumerator instead steps through the supplied keys and
''' positions the table once per key through the key converter. Disposing an enumerator disposes its
''' table, and any access once the table is closed throws ObjectDisposedException.
''' </summary>
Friend Class TableRow
    Implements DataRow

    Protected ReadOnly _table As VistaDB.DDA.IVistaDBTable

    Public Sub New(ByVal table As VistaDB.DDA.IVistaDBTable)
        _table = table
    End Sub

#Region " Implementation of DataRow "
    Public Property Column(ByVal columnId As IColumn) As Object _
        Implements DataRow.Column

        Get
            ' Reads the field at the column's index from whichever record the table cursor is
            ' currently on, so the value depends on the cursor position.
            Return _table.Get(columnId.Index).Value
        End Get
        Set(ByVal value As Object)
            ' Writes into the current record by index; nothing shown here posts or saves the
            ' record afterwards.
            _table.Put(columnId.Index, value)
        End Set
    End Property

    Public ReadOnly Property IsReadOnly() As Boolean Implements DataRow.IsReadOnly
        Get
            Return False
        End Get
    End Property
#End Region
End Class

Friend Class RowEnumerable(Of TKey, TRow)
    Implements IEnumerable(Of TRow)

    Protected ReadOnly _tableName As String
    Protected ReadOnly _rowReader As RowReader(Of TRow)
    Protected ReadOnly _keyRange As IOperand
    Protected ReadOnly _keys As IEnumerable(Of TKey)
    Protected ReadOnly _keyConverter As KeyConverter

    Public Sub New(ByVal tableName As String, _
        ByVal rowReader As RowReader(Of TRow), _
        ByVal keyRange As IOperand, ByVal keys As IEnumerable(Of TKey), _
        ByVal keyConverter As KeyConverter)

        _tableName = tableName
        _rowReader = rowReader
        _keyRange = keyRange
        _keys = keys
        ' Keys and a key range are mutually exclusive, and passing both throws ArgumentException.
        ' Passing neither is allowed and scans the table.
        If keys IsNot Nothing Then
            If keyRange IsNot Nothing Then
                Throw New ArgumentException(StringTable.a(50167))
            End If
        End If
        _keyConverter = keyConverter
    End Sub

    Public Function GetEnumerator() As IEnumerator(Of TRow) Implements IEnumerable(Of TRow).GetEnumerator
        ' Each call builds a fresh enumerator, so separate loops never share cursor state. With no
        ' keys, rows come in table cursor order; with keys, they come in the order the keys
        ' enumerate.
        If _keys Is Nothing Then
            Return New TableRowEnumerator(Of TKey, TRow)(_tableName, _
                _rowReader, _keyRange, _keyConverter)
        End If
        Return New KeyedRowEnumerator(Of TKey, TRow)(_tableName, _
            _rowReader, _keys, _keyConverter)
    End Function

    Public Function GetEnumeratorObject() As System.Collections.IEnumerator
        Return GetEnumerator()
    End Function

    ''' <summary>
    ''' The non-generic IEnumerable path routes through the generic enumerator, so both forms behave
    ''' the same.
    ''' </summary>
    Private Function GetEnumeratorObject1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumeratorObject()
    End Function
End Class

Partial Friend Class TableRowEnumerator(Of TKey, TRow)
    Implements IEnumerator(Of TRow)

    Protected ReadOnly _table As VistaDB.DDA.IVistaDBTable
    Protected ReadOnly _rowReader As RowReader(Of TRow)
    Protected ReadOnly _keyRange As IOperand
    Protected ReadOnly _current As DataRow
    Protected ReadOnly _keyName As String
    Private _state As EnumeratorState
    Protected _disposed As Boolean

    Public ReadOnly Property Current() As TRow _
        Implements IEnumerator(Of TRow).Current

        Get
            EnsureOpen()
            ' Current is valid only after a MoveNext that returned True. Before the first move, or
            ' after the end, it throws InvalidOperationException.
            If State <> EnumeratorState.Positioned Then
                Throw New InvalidOperationException()
            End If
            Return _rowReader.db(_current)
        End Get
    End Property

    Private ReadOnly Property CurrentObject() As Object Implements System.Collections.IEnumerator.Current
        Get
            Return Current
        End Get
    End Property

    Public Overridable Function MoveNext() As Boolean _
        Implements IEnumerator(Of TRow).MoveNext

        EnsureOpen()
        ' From Initial the cursor goes to the first record, and from Positioned it steps to the
        ' next. In Finished neither runs, so later calls only re-check EndOfTable.
        Select Case State
            Case EnumeratorState.Initial
                _table.First()
            Case EnumeratorState.Positioned
                _table.Next()
        End Select

        If _table.EndOfTable Then
            State = EnumeratorState.Finished
            Return False
        End If

        State = EnumeratorState.Positioned
        Return True
    End Function

    ''' <summary>
    ''' Only the state is rewound. The next MoveNext sees Initial and calls First, which repositions
    ''' the table.
    ''' </summary>
    Public Overridable Sub Reset() Implements IEnumerator(Of TRow).Reset
        State = EnumeratorState.Initial
    End Sub

    Public Property State() As EnumeratorState
        Get
            Return _state
        End Get
        Protected Set(ByVal value As EnumeratorState)
            _state = value
        End Set
    End Property

    Protected Sub EnsureOpen()
        If _table.IsClosed Then
            Throw New ObjectDisposedException(StringTable.a(49673))
        End If
    End Sub

    ''' <summary>
    ''' The _disposed flag makes repeated calls no-ops. The table is disposed only on the disposing
    ''' path, not from finalization.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If _disposed Then
            Return
        End If

        If disposing Then
            _table.Dispose()
        End If
        _disposed = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
End Class

Friend Class KeyedRowEnumerator(Of TKey, TRow)
    Inherits TableRowEnumerator(Of TKey, TRow)

    Protected ReadOnly _keyName2 As String
    Protected ReadOnly _converter As KeyConverter
    Protected ReadOnly _keyEnumerator As IEnumerator(Of TKey)

    Public Sub New(ByVal tableName As String, _
        ByVal rowReader As RowReader(Of TRow), _
        ByVal keys As IEnumerable(Of TKey), ByVal keyConverter As KeyConverter)

        MyBase.New(tableName, rowReader, Nothing, keyConverter)

        If keys Is Nothing Then
            Throw New ArgumentNullException(StringTable.a(49715))
        End If

        _keyEnumerator = keys.GetEnumerator()
        _keyName2 = keyConverter.a(Of TKey)(tableName)
        _converter = keyConverter
    End Sub

    Public Overrides Function MoveNext() As Boolean
        ' When the keys run out, enumeration ends without consulting EndOfTable, unlike the base
        ' MoveNext.
        If Not _keyEnumerator.MoveNext() Then
            State = EnumeratorState.Finished
            Return False
        End If

        ' Every key must locate a row. A key that fails raises ApplicationException instead of
        ' being skipped, so one unmatched key stops the whole enumeration.
        If Not _converter.b(Of TKey)(_table, _keyEnumerator.Current, _keyName2) Then
            Throw New ApplicationException(String.Format(StringTable.a(50134), _keyEnumerator.Current, _keyName))
        End If
        State = EnumeratorState.Positioned

        Return True
    End Function

    Public Overrides Sub Reset()
        MyBase.Reset()
        ' Rewinds both the state and the key sequence, so a fresh pass starts again from the first
        ' key.
        _keyEnumerator.Reset()
    End Sub

    ''' <summary>
    ''' The key enumerator is released first, and the base then disposes the table. The shared
    ''' _disposed flag ensures both happen only once.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If Not _disposed Then
            If disposing Then
                _keyEnumerator.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
