''' <summary>
''' Wraps sequences so their enumeration can be shaped. WrappedEnumerable forwards to the decorated
''' sequence. OrderedEnumerable adds sorting, duplicate removal, enter and exit callbacks, and
''' chunked reading. SortedEnumerable sorts a private copy on each enumeration. In OrderedEnumerable
''' the chunk size chooses the path GetEnumerator takes: zero materializes the whole source into a
''' list or set, one hands back the source enumerator, and larger values go through ChunkEnumerator,
''' which refills a fixed-size buffer once the previous batch is used up.
''' </summary>
Friend Class WrappedEnumerable(Of T)
    Inherits DecoratorBase(Of IEnumerable(Of T))
    Implements IEnumerable(Of T)

#Region "Constructors"

    Public Sub New(source As IEnumerable(Of T), Optional isAccessible As Boolean = True)
        MyBase.New(source, True)
        _isDecoratedAccessible = isAccessible
    End Sub

#End Region

#Region "IEnumerable(Of T) members"

    Public Overridable Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
        Return _decorated.GetEnumerator()
    End Function

    Private Function GetObjectEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

#End Region

End Class

Friend Class OrderedEnumerable(Of T)
    Inherits WrappedEnumerable(Of T)
    Implements IOrderedSequence(Of T)

#Region "Constants and Fields"

    Public ReadOnly ChunkSize As Integer
    Protected ReadOnly _onEnter As Action
    Protected ReadOnly _onExit As Action
    Protected ReadOnly _distinct As Boolean
    Protected ReadOnly _sorted As Boolean
    Protected ReadOnly _comparer As IComparer(Of T)
    Protected ReadOnly _equalityComparer As IEqualityComparer(Of T)

#End Region

#Region "Constructors"

    Public Sub New(source As IEnumerable(Of T), Optional size As Integer = 0, Optional onEnter As Action = Nothing, Optional onExit As Action = Nothing, Optional sorted As Boolean = False, Optional comparer As IComparer(Of T) = Nothing, Optional distinct As Boolean = False, Optional equalityComparer As IEqualityComparer(Of T) = Nothing)
        MyBase.New(source, True)
        If size < 0 Then
            Throw New ArgumentOutOfRangeException(StringTable.GetString(321059), StringTable.GetString(321117))
        End If

        ' Sorting and duplicate removal both need the whole source at once, so either option
        ' forces ChunkSize to zero and the materializing path. Example: size 5 with distinct True
        ' is stored as 0.
        If sorted OrElse distinct Then
            size = 0
        End If

        Me.ChunkSize = size
        _onEnter = onEnter
        _onExit = onExit
        _sorted = sorted
        If comparer Is Nothing Then
            _comparer = System.Collections.Generic.Comparer(Of T).Default
        Else
            _comparer = comparer
        End If
        _distinct = distinct

        ' An explicit equality comparer wins. Otherwise one is derived from a caller-supplied
        ' ordering comparer, so sorting and duplicate detection agree. When neither is given, the
        ' field stays Nothing and CreateSet falls back to the HashSet default.
        If equalityComparer IsNot Nothing Then
            _equalityComparer = equalityComparer
        ElseIf comparer IsNot Nothing Then
            _equalityComparer = ComparerAdapter.ToEqualityComparer(Of T)(_comparer, Nothing)
        End If
    End Sub

#End Region

#Region "IEnumerable(Of T) members"

    Public Overrides Function GetEnumerator() As IEnumerator(Of T)
        ' The scope ends when the enumerator is returned, not when enumeration finishes. On the
        ' chunked and pass-through paths, _onExit therefore runs before any item is read, and only
        ' the zero path reads the source inside the scope.
        Using Me.BeginScope()
            If Me.ChunkSize = 0 Then
                ' Unsorted distinct output comes straight from the HashSet, in an order HashSet
                ' does not tie to the source order.
                If _distinct AndAlso Not _sorted Then
                    Return Me.CreateSet().GetEnumerator()
                End If
                Return Me.Materialize().GetEnumerator()
            End If
            If Me.ChunkSize = 1 Then
                Return _decorated.GetEnumerator()
            End If
            ' Example: ChunkSize 3 over seven items reads them from the source in batches of 3, 3
            ' and 1.
            Return New ChunkEnumerator(_decorated.GetEnumerator(), Me.ChunkSize)
        End Using
    End Function

#End Region

#Region "Methods"

    Public Function ToList() As List(Of T) Implements IOrderedSequence(Of T).ToList
        Dim result As List(Of T)
        Using Me.BeginScope()
            result = Me.Materialize()
        End Using
        Return result
    End Function

    Private Function Materialize() As List(Of T)
        Dim result As List(Of T)
        ' Unsorted distinct removes duplicates through the set. Sorted output copies everything
        ' and sorts it, and when distinct, sorting has placed equal items next to each other
        ' before the duplicate-removal helper runs.
        If _distinct AndAlso Not _sorted Then
            result = CollectionHelper.CreateList(Of T)(Me.CreateSet())
        Else
            result = CollectionHelper.CreateList(Of T)(_decorated)
        End If

        If _sorted Then
            result.Sort(_comparer)
            If _distinct Then
                ListHelpers.RemoveConsecutiveDuplicates(Of T)(result, _equalityComparer)
            End If
        End If
        Return result
    End Function

    Private Function BeginScope() As IDisposable
        If _onEnter IsNot Nothing Then
            _onEnter.Invoke()
        End If
        ' The returned object is built even when _onExit is Nothing, so callers can always wrap
        ' their work in Using.
        Return New DisposableAction(_onExit)
    End Function

    Private Function CreateSet() As HashSet(Of T)
        If _equalityComparer IsNot Nothing Then
            Return New HashSet(Of T)(_decorated, _equalityComparer)
        End If
        Return New HashSet(Of T)(_decorated)
    End Function

#End Region

#Region "Nested Types"

    ''' <summary>
    ''' Streams the source in batches. It reads up to the buffer's capacity, serves those items from
    ''' a list enumerator, and reads the next batch only after that.
    ''' </summary>
    Protected Class ChunkEnumerator
        Implements IEnumerator(Of T)

        Protected ReadOnly _source As IEnumerator(Of T)
        Protected ReadOnly _buffer As List(Of T)
        Protected _current As IEnumerator(Of T)
        Private _disposed As Boolean

        Public Sub New(source As IEnumerator(Of T), size As Integer)
            ArgumentGuard.NotNull(source, StringTable.GetString(52021))
            If size < 1 Then
                Throw New ArgumentOutOfRangeException(StringTable.GetString(321099), StringTable.GetString(321117))
            End If
            _source = source
            ' The buffer's capacity is the batch size. Clear does not shrink it and the fill loop
            ' never adds past it, so it stays fixed.
            _buffer = New List(Of T)(size)
            ' Starting with an enumerator over the empty buffer makes the first MoveNext fall
            ' through to the refill step.
            _current = _buffer.GetEnumerator()
        End Sub

        Public ReadOnly Property Current As T Implements IEnumerator(Of T).Current
            Get
                Me.CheckDisposed()
                Return _current.Current
            End Get
        End Property

        Private ReadOnly Property CurrentObject As Object Implements IEnumerator.Current
            Get
                Return Current
            End Get
        End Property

        Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
            Me.CheckDisposed()
            If _current.MoveNext() Then
                Return True
            End If

            ' The old list enumerator must be replaced because clearing and refilling the buffer
            ' invalidates it. If the source yields nothing more, the buffer stays empty and the
            ' final MoveNext returns False.
            _current.Dispose()
            _buffer.Clear()
            Do While _buffer.Count < _buffer.Capacity AndAlso _source.MoveNext()
                _buffer.Add(_source.Current)
            Loop
            _current = _buffer.GetEnumerator()
            Return _current.MoveNext()
        End Function

        Public Sub Reset() Implements IEnumerator.Reset
            Me.CheckDisposed()
            ' The buffer is cleared so the next MoveNext refills it from the restarted source.
            _source.Reset()
            _current.Dispose()
            _buffer.Clear()
            _current = _buffer.GetEnumerator()
        End Sub

        Private Sub CheckDisposed()
            If _disposed Then
                Throw New ObjectDisposedException(StringTable.GetString(321093))
            End If
        End Sub

        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not _disposed Then
                If disposing Then
                    _source.Dispose()
                    _current.Dispose()
                End If
            End If
            ' The flag is set even on the non-disposing path, so later calls to Current, MoveNext
            ' or Reset throw ObjectDisposedException.
            _disposed = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
    End Class

#End Region

End Class

Friend Class SortedEnumerable(Of T)
    Inherits DecoratorBase(Of IEnumerable(Of T))
    Implements IEnumerable(Of T)

#Region "Constants and Fields"

    Protected ReadOnly Comparer As IComparer(Of T)

#End Region

#Region "Constructors"

    Public Sub New(source As IEnumerable(Of T), Optional itemComparer As IComparer(Of T) = Nothing)
        MyBase.New(source, True)
        If itemComparer Is Nothing Then
            Me.Comparer = System.Collections.Generic.Comparer(Of T).Default
        Else
            Me.Comparer = itemComparer
        End If
    End Sub

#End Region

#Region "IEnumerable(Of T) members"

    Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
        ' A new list is built and sorted on every call, so the source is read in full before the
        ' first item is returned, and later changes to it appear on the next enumeration.
        ' List.Sort is not stable, so items the comparer ranks equal may come out in any relative
        ' order.
        Dim items As List(Of T) = CollectionHelper.CreateList(Of T)(_decorated)
        items.Sort(Me.Comparer)
        Return items.GetEnumerator()
    End Function

    Public Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

#End Region

End Class
