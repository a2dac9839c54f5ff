''' <summary>
''' 列挙子を生成する関数から列挙可能なコレクションを構築する
''' </summary>
''' <typeparam name="f">列挙する値の型</typeparam>
Friend NotInheritable Class DelegateEnumerable(Of f)
    Implements IEnumerable(Of f)

    '''<summary>列挙子を生成する関数</summary>
    Protected ReadOnly _enumeratorFactory As Func(Of IEnumerator(Of f))

    ''' <summary>
    ''' Rejects a null factory here, so the failure shows up when the object is built rather than at
    ''' the first For Each.
    ''' </summary>
    Public Sub New(enumeratorFactory As Func(Of IEnumerator(Of f)))
        If enumeratorFactory Is Nothing Then
            Throw New ArgumentNullException(StringTable.a(321231))
        End If
        Me._enumeratorFactory = enumeratorFactory
    End Sub

    ''' <summary>
    ''' Calls the factory once for each call. Each enumeration gets whatever enumerator the factory
    ''' returns, so a factory that hands back one shared instance makes separate loops share one
    ''' position.
    ''' </summary>
    Public Function GetEnumerator() As IEnumerator(Of f) Implements IEnumerable(Of f).GetEnumerator
        Return Me._enumeratorFactory.Invoke()
    End Function

    ''' <summary>
    ''' Non-generic callers reach the same factory through the generic method.
    ''' </summary>
    Private Function GetNonGenericEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

End Class

''' <summary>
''' 列挙子のための基本実装
''' </summary>
''' <typeparam name="f">列挙する値の型</typeparam>
Friend MustInherit Class EnumeratorBase(Of f)
    Implements IEnumerator(Of f)

    '''<summary>列挙子の状態</summary>
    Protected _state As EnumeratorState = EnumeratorState.Initial
    '''<summary>列挙子の現在の値</summary>
    Protected _current As f
    '''<summary>列挙子が破棄されているかを表す値</summary>
    Protected _disposed As Boolean

    ''' <summary>
    ''' 値を次へ進める。次へ進めない場合は False が返る
    ''' </summary>
    Public MustOverride Function MoveNext() As Boolean Implements IEnumerator.MoveNext


    ''' <summary>
    ''' 列挙子の状態を取得する
    ''' </summary>
    Public ReadOnly Property State As EnumeratorState
        Get
            Return _state
        End Get
    End Property

    ''' <summary>
    ''' 現在の値を取得する
    ''' </summary>
    ''' <exception cref="InvalidOperationException"></exception>
    Public ReadOnly Property Current As f Implements IEnumerator(Of f).Current
        Get
            ' Disposal is checked before position, so after Dispose(True) callers get
            ' ObjectDisposedException rather than InvalidOperationException. Before the first
            ' successful move, or once finished, reading throws because only Positioned allows a
            ' read.
            EnsureNotDisposed()
            If State <> EnumeratorState.Positioned Then
                Throw New InvalidOperationException(StringTable.a(321277))
            End If
            Return _current
        End Get
    End Property

    ''' <summary>
    ''' Goes through the generic property, so it applies the same disposal and position checks and
    ''' boxes value types.
    ''' </summary>
    Private ReadOnly Property CurrentObject As Object Implements IEnumerator.Current
        Get
            Return Me.Current
        End Get
    End Property

    ''' <summary>
    ''' 値のリセットを行う 値が破棄されている場合例外をスロー
    ''' </summary>
    Public Overridable Sub Reset() Implements IEnumerator.Reset
        ' Returns only to Initial. _current keeps its last value, but it cannot be read until a
        ' subclass sets Positioned again.
        EnsureNotDisposed()
        _state = EnumeratorState.Initial
    End Sub


    ''' <summary>
    ''' 値が破棄されている場合例外を発生
    ''' </summary>
    <DebuggerStepThrough()>
    Protected Sub EnsureNotDisposed()
        ' Disposal is detected through _state, not _disposed. Dispose(False) sets only _disposed,
        ' so it does not make this check throw.
        If _state = EnumeratorState.Disposed Then
            Throw New ObjectDisposedException(StringTable.a(321849))
        End If
    End Sub

    ''' <summary>
    ''' _disposed is set on every call, but _state becomes Disposed only when the first call passes
    ''' disposing True.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not _disposed Then
            If disposing Then
                _state = EnumeratorState.Disposed
            End If
        End If
        _disposed = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Me.Dispose(True)
        ' Suppressing finalization matters only if a derived class adds a finalizer, since this
        ' class declares none.
        GC.SuppressFinalize(Me)
    End Sub

End Class
