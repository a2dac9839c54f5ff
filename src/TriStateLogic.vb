''' <summary>
''' Builds three-way condition queries keyed by Nullable(Of Boolean). It reads each input query's
''' True, False and Nothing entries and places them, alone or merged, into the argument slots of a
''' new JoinedRowSource over an input's Source. And, Or, Not, AnyOf, AllOf, the conditional forms
''' and the Apply helpers differ only in which entries go to which slot and how they are merged. The
''' remaining classes adapt Queue and Stack to one container interface, generate sequences from a
''' seed and step delegate, build equality comparers from delegates, expose read-only one-to-many
''' dictionaries, and feed values to an enumerator one Advance call at a time.
''' </summary>
Friend Module TriStateLogic

    ''' <summary>
    ''' Reads the entry stored under the key True through the query's default indexer. IfFalse and
    ''' IfNull read the False and Nothing entries in the same way.
    ''' </summary>
    Public Function IfTrue(Of T)(tlo As ConditionQuery(Of [Nullable](Of Boolean), T, IConditionResult(Of T))) As IConditionResult(Of T)
        Return tlo(True)
    End Function

    ''' <summary>
    ''' Select is deferred, so the queries are indexed only when the result is enumerated, and again
    ''' on every enumeration.
    ''' </summary>
    Public Function SelectIfTrue(Of T)(tlos As IEnumerable(Of ConditionQuery(Of [Nullable](Of Boolean), T, IConditionResult(Of T)))) As IEnumerable(Of IConditionResult(Of T))
        Return tlos.Select(AddressOf IfTrue(Of T))
    End Function

    Public Function IfFalse(Of T)(tlo As ConditionQuery(Of [Nullable](Of Boolean), T, IConditionResult(Of T))) As IConditionResult(Of T)
        Return tlo(False)
    End Function

    Public Function SelectIfFalse(Of T)(tlos As IEnumerable(Of ConditionQuery(Of [Nullable](Of Boolean), T, IConditionResult(Of T)))) As IEnumerable(Of IConditionResult(Of T))
        Return tlos.Select(AddressOf IfFalse(Of T))
    End Function

    ''' <summary>
    ''' Nothing converts to an empty Nullable(Of Boolean), so this reads the entry for the null key,
    ''' not the one for False.
    ''' </summary>
    Public Function IfNull(Of T)(tlo As ConditionQuery(Of [Nullable](Of Boolean), T, IConditionResult(Of T))) As IConditionResult(Of T)
        Return tlo(Nothing)
    End Function

    Public Function SelectIfNull(Of T)(tlos As IEnumerable(Of ConditionQuery(Of [Nullable](Of Boolean), T, IConditionResult(Of T)))) As IEnumerable(Of IConditionResult(Of T))
        Return tlos.Select(AddressOf IfNull(Of T))
    End Function

    ''' <summary>
    ''' AND演算を行う
    ''' </summary>
    Public Function [And](Of T)(tlo As ConditionQuery(Of [Nullable](Of Boolean), T, IConditionResult(Of T)), otlo As ConditionQuery(Of [Nullable](Of Boolean), T, IConditionResult(Of T))) As ConditionQuery(Of [Nullable](Of Boolean), T, IConditionResult(Of T))
        ' The new query keeps tlo's Source and does not use otlo's. Its second slot combines both
        ' True entries with c, its third combines both False entries with a, and the null slot is
        ' left as Nothing.
        Return New JoinedRowSource(Of T)(tlo.Source, LogicalOperators.c(Of T)(IfTrue(tlo), IfTrue(otlo)), LogicalOperators.a(Of T)(IfFalse(tlo), IfFalse(otlo), True), Nothing)
    End Function

    ''' <summary>
    ''' OR演算を行う
    ''' </summary>
    Public Function [Or](Of T)(tlo As ConditionQuery(Of [Nullable](Of Boolean), T, IConditionResult(Of T)), otlo As ConditionQuery(Of [Nullable](Of Boolean), T, IConditionResult(Of T))) As ConditionQuery(Of [Nullable](Of Boolean), T, IConditionResult(Of T))
        ' Mirror of And: a merges both True entries in the second slot, c merges both False
        ' entries in the third, and the last slot is Nothing.
        Return New JoinedRowSource(Of T)(tlo.Source, LogicalOperators.a(Of T)(IfTrue(tlo), IfTrue(otlo), True), LogicalOperators.c(Of T)(IfFalse(tlo), IfFalse(otlo)), Nothing)
    End Function

    ''' <summary>
    ''' NOT演算を行う
    ''' </summary>
    Public Function [Not](Of T)(tlo As ConditionQuery(Of [Nullable](Of Boolean), T, IConditionResult(Of T))) As ConditionQuery(Of [Nullable](Of Boolean), T, IConditionResult(Of T))
        ' Swaps the True and False entries between the second and third slots and passes the null
        ' entry through unchanged, so applying Not twice restores the original slot order.
        Return New JoinedRowSource(Of T)(tlo.Source, IfFalse(tlo), IfTrue(tlo), IfNull(tlo))
    End Function

    ''' <summary>
    ''' The If operator short-circuits, so passing source skips tlos.First() and lets an empty tlos
    ''' through without that exception. The True entries of every input go to a ConjunctionOperand
    ''' and the False entries to a DisjunctionOperand, both still lazy, and SideEffect is forwarded
    ''' to each.
    ''' </summary>
    Public Function AnyOf(Of T)(tlos As IEnumerable(Of ConditionQuery(Of [Nullable](Of Boolean), T, IConditionResult(Of T))), Optional source As IConditionResult(Of T) = Nothing, Optional SideEffect As Boolean = True) As ConditionQuery(Of [Nullable](Of Boolean), T, IConditionResult(Of T))
        '空の場合、First()により例外が発生する
        Return New JoinedRowSource(Of T)(
            If(source, tlos.First().Source),
            New ConjunctionOperand(Of T)(
                SelectIfTrue(tlos), SideEffect
            ),
            New DisjunctionOperand(Of T)(
                SelectIfFalse(tlos), SideEffect
            ),
            Nothing
        )
    End Function

    ''' <summary>
    ''' Same layout as AnyOf with the operand types exchanged: True entries go to a
    ''' DisjunctionOperand and False entries to a ConjunctionOperand. With source left as Nothing
    ''' and an empty tlos, First() throws InvalidOperationException.
    ''' </summary>
    Public Function AllOf(Of T)(tlos As IEnumerable(Of ConditionQuery(Of [Nullable](Of Boolean), T, IConditionResult(Of T))), Optional source As IConditionResult(Of T) = Nothing, Optional SideEffect As Boolean = True) As ConditionQuery(Of [Nullable](Of Boolean), T, IConditionResult(Of T))
        Return New JoinedRowSource(Of T)(
            If(source, tlos.First().Source),
            New DisjunctionOperand(Of T)(
                SelectIfTrue(tlos), SideEffect
            ),
            New ConjunctionOperand(Of T)(
                SelectIfFalse(tlos), SideEffect
            ),
            Nothing
        )
    End Function

    ''' <summary>
    ''' Moves the input's null entry into the second slot and merges its True and False entries with
    ''' a in the third. It passes EmptyOperand(Of T).Empty as the fourth slot instead of Nothing.
    ''' </summary>
    Public Function ConditionalAnd(Of T)(tlo As ConditionQuery(Of [Nullable](Of Boolean), T, IConditionResult(Of T))) As ConditionQuery(Of [Nullable](Of Boolean), T, IConditionResult(Of T))
        Return New JoinedRowSource(Of T)(tlo.Source, IfNull(tlo), LogicalOperators.a(Of T)(IfTrue(tlo), IfFalse(tlo), True), EmptyOperand(Of T).Empty)
    End Function

    ''' <summary>
    ''' ConditionalAnd with the second and third slots exchanged: the merged True and False entries
    ''' come first and the null entry second.
    ''' </summary>
    Public Function ConditionalOr(Of T)(tlo As ConditionQuery(Of [Nullable](Of Boolean), T, IConditionResult(Of T))) As ConditionQuery(Of [Nullable](Of Boolean), T, IConditionResult(Of T))
        Return New JoinedRowSource(Of T)(tlo.Source, LogicalOperators.a(Of T)(IfTrue(tlo), IfFalse(tlo), True), IfNull(tlo), EmptyOperand(Of T).Empty)
    End Function

    ''' <summary>
    ''' 条件 都度条件定義を行う
    ''' </summary>
    Public Function ApplyFirstAndSecond(Of T)(tlo As ConditionQuery(Of [Nullable](Of Boolean), T, IConditionResult(Of T)), ConditionTypeOfTrue As Func(Of IConditionResult(Of T), ConditionQuery(Of [Nullable](Of Boolean), T, IConditionResult(Of T)))) As ConditionQuery(Of [Nullable](Of Boolean), T, IConditionResult(Of T))
        'Trueのための条件
        Dim StateOfTrues As ConditionQuery(Of [Nullable](Of Boolean), T, IConditionResult(Of T)) = ConditionTypeOfTrue.Invoke(IfTrue(tlo))
        ' The callback runs twice, first on the True entry and then on the null entry. tlo's False
        ' entry is never passed to it and reaches the result only through the third slot.
        Dim StateOfNulls As ConditionQuery(Of [Nullable](Of Boolean), T, IConditionResult(Of T)) = ConditionTypeOfTrue.Invoke(IfNull(tlo))

        ' Only StateOfTrues' True entry lands in the second slot. The third slot gathers tlo's
        ' False entry plus the False entries of both callback results. The fourth gathers the null
        ' entries of both callback results plus StateOfNulls' True entry, so a true result
        ' produced from the null entry stays with the nulls.
        Return New JoinedRowSource(Of T)(
            tlo.Source,
            IfTrue(StateOfTrues),
            LogicalOperators.a(Of T)(
                LogicalOperators.a(Of T)(
                    IfFalse(tlo),
                    IfFalse(StateOfTrues),
                    True
                ),
                IfFalse(StateOfNulls),
                True
            ),
            LogicalOperators.a(Of T)(
                LogicalOperators.a(Of T)(
                    IfNull(StateOfTrues),
                    IfNull(StateOfNulls),
                    True
                ),
                IfTrue(StateOfNulls),
                True
            )
        )

    End Function

    Public Function ApplyNegatedPair(Of T)(tlo As ConditionQuery(Of [Nullable](Of Boolean), T, IConditionResult(Of T)), ConditionTypeOfFalse As Func(Of IConditionResult(Of T), ConditionQuery(Of [Nullable](Of Boolean), T, IConditionResult(Of T)))) As ConditionQuery(Of [Nullable](Of Boolean), T, IConditionResult(Of T))
        ' Mirror of ApplyFirstAndSecond: the callback runs on the False entry and then on the null
        ' entry, while tlo's True entry skips it.
        Dim StateOfFalses As ConditionQuery(Of [Nullable](Of Boolean), T, IConditionResult(Of T)) = ConditionTypeOfFalse.Invoke(IfFalse(tlo))
        Dim StateOfNulls As ConditionQuery(Of [Nullable](Of Boolean), T, IConditionResult(Of T)) = ConditionTypeOfFalse.Invoke(IfNull(tlo))

        ' The second slot gathers tlo's True entry and the True entries of both callback results.
        ' The third holds only StateOfFalses' False entry. The fourth gathers both callback null
        ' entries plus StateOfNulls' False entry.
        Return New JoinedRowSource(Of T)(
            tlo.Source,
            LogicalOperators.a(Of T)(
                LogicalOperators.a(Of T)(
                    IfTrue(tlo),
                    IfTrue(StateOfFalses),
                    True
                ),
                IfTrue(StateOfNulls),
                True
            ),
            IfFalse(StateOfFalses),
            LogicalOperators.a(Of T)(
                LogicalOperators.a(Of T)(
                    IfNull(StateOfFalses),
                    IfNull(StateOfNulls),
                    True
                ),
                IfFalse(StateOfNulls),
                True
            )
        )

    End Function

End Module

''' <summary>
''' Exposes Queue(Of T) through IContainerAdapter with first-in-first-out order. StackAdapter
''' exposes the same members with last-in-first-out order, and Type tells the two apart.
''' </summary>
Friend Class QueueAdapter(Of T)
    Inherits Queue(Of T)
    Implements IContainerAdapter(Of T)

    Public ReadOnly Property Type() As ContainerKind Implements IContainerAdapter(Of T).Type
        Get
            Return ContainerKind.Queue
        End Get
    End Property

    ''' <summary>
    ''' Peek and TakeItem on an empty queue throw InvalidOperationException from Queue.
    ''' </summary>
    Private ReadOnly Property PeekItem As T Implements IContainerAdapter(Of T).Peek
        Get
            Return MyBase.Peek()
        End Get
    End Property

    Public Sub New()
        MyBase.New
    End Sub
    Public Sub New(capacity As Int32)
        MyBase.New(capacity)
    End Sub
    Public Sub New(collection As IEnumerable(Of T))
        MyBase.New(collection)
    End Sub

    ''' <summary>
    ''' AddItem and TakeItem map to Enqueue and Dequeue, so items come out in the order they were
    ''' added.
    ''' </summary>
    Public Sub AddItem(item As T) Implements IContainerAdapter(Of T).AddItem
        MyBase.Enqueue(item)
    End Sub
    Public Function TakeItem() As T Implements IContainerAdapter(Of T).TakeItem
        Return MyBase.Dequeue()
    End Function

    ''' <summary>
    ''' Kept private, so the adapter's public surface keeps the inherited Queue.Clear; interface
    ''' callers reach the same call.
    ''' </summary>
    Private Sub ClearItems() Implements IContainerAdapter(Of T).Clear
        MyBase.Clear()
    End Sub

    Private Function ContainsItem(item As T) As Boolean Implements IContainerAdapter(Of T).Contains
        Return MyBase.Contains(item)
    End Function

End Class

''' <remarks>スレッドセーフではない</remarks>
Friend Class SequenceGenerator(Of f)
    Implements IEnumerable(Of f)

    '''<summary>初回の値</summary>
    Protected ReadOnly _seed As f
    '''<summary>値の生成条件</summary>
    Protected ReadOnly _predicate As Func(Of f, Integer, Boolean)
    '''<summary>値の次の値を取得する関数</summary>
    Protected ReadOnly _stepFunction As Func(Of f, Integer, f)


    ''' <summary>
    ''' item may be Nothing, but both delegates are required because every enumeration calls them.
    ''' </summary>
    Public Sub New(item As f, condition As Func(Of f, Integer, Boolean), getNext As Func(Of f, Integer, f))
        If condition Is Nothing Then
            Throw New ArgumentNullException(StringTable.a(321844))
        End If
        If getNext Is Nothing Then
            Throw New ArgumentNullException(StringTable.a(321833))
        End If
        _seed = item
        _predicate = condition
        _stepFunction = getNext
    End Sub

    '''<summary>
    ''' IEnumerator(Of f) 列挙子を返す
    '''</summary>
    <DebuggerStepThrough()>
    Public Overridable Function GetEnumerator() As IEnumerator(Of f) Implements IEnumerable(Of f).GetEnumerator
        ' Each call builds a fresh enumerator from the same seed and delegates. Separate loops
        ' therefore start over independently and share neither index nor current value.
        Return New SequenceEnumerator(_seed, _predicate, _stepFunction)
    End Function
    <DebuggerStepThrough()>
    Public Function GetEnumerator1() As IEnumerator
        Return GetEnumerator()
    End Function
    Private Function GetNonGenericEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator1()
    End Function

    ''' <summary>
    ''' Yields the seed, then each step result in turn, stopping at the first value the predicate
    ''' rejects. Example with seed 1, predicate v &lt; 4 and step v + 1: MoveNext yields 1 at index
    ''' 0, 2 at 1 and 3 at 2. It then computes 4, sees the predicate fail at index 3, restores the
    ''' index to 2 and returns False.
    ''' </summary>
    Protected Class SequenceEnumerator
        Implements IEnumerator(Of f)

        '''<summary>初回の値</summary>
        Protected ReadOnly _seed As f
        '''<summary>値の生成条件</summary>
        Protected ReadOnly _predicate As Func(Of f, Integer, Boolean)
        '''<summary>値の次の値を取得する関数</summary>
        Protected ReadOnly _stepFunction As Func(Of f, Integer, f)

        Protected _state As EnumeratorState
        ''' <summary>
        ''' Index of the current value. It is -1 before the first MoveNext, so the seed is tested
        ''' with index 0.
        ''' </summary>
        Protected _index As Int32 = -1
        Protected _currentValue As f
        Private _disposed As Boolean

        <DebuggerStepThrough()>
        Public Sub New(baseVal As f, condition As Func(Of f, Integer, Boolean), getNext As Func(Of f, Integer, f))
            Me._seed = baseVal
            Me._predicate = condition
            Me._stepFunction = getNext
            ' Reset stores the seed, -1 and Initial, which is the starting state MoveNext expects.
            Me.Reset()
        End Sub

        Public Property Current As f
            Get
                EnsureNotDisposed()
                ' Reading before the first successful MoveNext, or after it returns False, throws
                ' even though the field still holds the seed or the last accepted value.
                If _state <> EnumeratorState.Positioned Then
                    Throw New InvalidOperationException()
                End If
                Return _currentValue
            End Get
            Protected Set(ByVal value As f)
                _currentValue = value
            End Set
        End Property

        Private ReadOnly Property CurrentItem As f Implements IEnumerator(Of f).Current
            Get
                Return Current
            End Get
        End Property

        Private ReadOnly Property CurrentObject As Object Implements IEnumerator.Current
            Get
                Return Current
            End Get
        End Property

        <DebuggerStepThrough()>
        Protected Overridable Function Accepts(item As f) As Boolean
            ' Called after _index has been advanced, so the predicate receives the candidate's own
            ' index.
            Return Me._predicate.Invoke(item, _index)
        End Function

        <DebuggerStepThrough()>
        Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
            EnsureNotDisposed()
            Dim nextItem As f
            Select Case Me._state
                Case EnumeratorState.Initial
                    nextItem = Me._seed
                Case Else
                    ' The step function gets the current value and its index, not the index of the
                    ' value being produced. Once the state is Finished, this line reads Current
                    ' while not Positioned and throws InvalidOperationException, so Reset is
                    ' needed before enumerating again.
                    nextItem = Me._stepFunction.Invoke(Me.Current, Me._index)
            End Select
            _index += 1
            If Accepts(nextItem) Then
                Me.Current = nextItem
                Me._state = EnumeratorState.Positioned
                Return True
            End If
            ' A rejected candidate is not counted, so _index stays on the last accepted value.
            _index -= 1
            Me._state = EnumeratorState.Finished
            Return False
        End Function 'MoveNext

        <DebuggerStepThrough()>
        Public Sub Reset() Implements IEnumerator.Reset
            Me.EnsureNotDisposed()
            ' May be called any number of times; after Dispose it throws ObjectDisposedException.
            Me.Current = Me._seed
            Me._index = -1
            Me._state = EnumeratorState.Initial
        End Sub

        <DebuggerStepThrough()>
        Protected Sub EnsureNotDisposed()
            If Me._disposed Then
                Throw New ObjectDisposedException(StringTable.a(321884))
            End If
        End Sub

        <DebuggerStepThrough()>
        Protected Overridable Sub Dispose(disposing As Boolean)
            ' Only the flag changes: the delegates are kept and _state is left as it was.
            Me._disposed = True
        End Sub

        <DebuggerStepThrough()>
        Public Sub Dispose() Implements IDisposable.Dispose
            Me.Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
    End Class

End Class

''' <summary>
''' 数値のための列挙子
''' </summary>
''' <remarks>スレッドセーフではない</remarks>
Partial Friend Class IntSequenceGenerator
    Inherits SequenceGenerator(Of Integer)

    ''' <summary>
    ''' Builds the end test for a range that stops at item. With a positive step it accepts values
    ''' below item (for item 10 it accepts 9 but rejects 10), with a negative step values above
    ''' item, and with a zero step any value other than item. The returned delegate takes only the
    ''' value, not the index.
    ''' </summary>
    Protected Shared Function CreateFilter(item As Integer, step_value As Integer) As Func(Of Integer, Boolean)
        If step_value > 0 Then
            Return _
            Function(value As Integer) value < item
        End If
        If step_value < 0 Then
            Return _
            Function(value As Integer) item < value
        End If
        Return _
        Function(value As Integer) value <> item
    End Function

End Class


''' <summary>
''' Null許容値を表す構造体
''' </summary>
Friend Structure ReferenceBox(Of T)

    Private _Val As T

    Public Property Value As T
        Get
            Return Me._Val
        End Get
        Set(val As T)
            Me._Val = val
        End Set
    End Property

    ''' <summary>
    ''' For a value type T that is not Nullable, Value is never Nothing, so IsNull is False even for
    ''' the type's default value.
    ''' </summary>
    Public ReadOnly Property IsNull As Boolean
        <DebuggerStepThrough()>
        Get
            Return Me.Value Is Nothing
        End Get
    End Property


    <DebuggerStepThrough()>
    Public Sub New(val As T)
        Me.Value = val
    End Sub

    <DebuggerStepThrough()>
    Public Overrides Function GetHashCode() As Int32
        ' A null value hashes to 0, so every null box shares one hash.
        If Me.Value Is Nothing Then
            Return 0
        End If

        Return Me.Value.GetHashCode()
    End Function

    <DebuggerStepThrough()>
    Public Overrides Function ToString() As String
        ' A null value renders as a fixed table string instead of failing in Value.ToString().
        If Me.Value Is Nothing Then
            Return StringTable.a(321856)
        End If
        Return Me.Value.ToString()
    End Function
End Structure

Friend NotInheritable Class ReferenceBoxFactory
    ''' <summary>
    ''' The constructor throws, so the class is used only through its Shared members.
    ''' </summary>
    Private Sub New()
        Throw New NotSupportedException(StringTable.a(321915))
    End Sub

    ''' <summary>
    ''' Lets type inference pick T from the argument instead of spelling out ReferenceBox(Of T).
    ''' </summary>
    Public Shared Function Create(Of T)(val As T) As ReferenceBox(Of T)
        Dim nul As New ReferenceBox(Of T)(val)
        Return nul
    End Function

End Class

''' <summary>
''' KeyValuePairのためのヘルパー メソッドを aggregate する静的クラス
''' </summary>
Friend NotInheritable Class KeyValuePairFactory
    ''' <summary>
    ''' Same guard as ReferenceBoxFactory: creating an instance throws NotSupportedException.
    ''' </summary>
    Private Sub New()
        Throw New NotSupportedException(StringTable.a(56810))
    End Sub

    ''' <summary>
    ''' KeyValuePair(Of K, V)を生成します
    ''' </summary>
    ''' <typeparam name="e">キーの型</typeparam>
    ''' <typeparam name="d">値の型</typeparam>
    ''' <param name="key">キー</param>
    ''' <param name="Value">値</param>
    ''' <returns>キーと値の組み合わせ</returns>
    Public Shared Function Create(Of e, d)(key As e, Value As d) As KeyValuePair(Of e, d)
        ' Both type arguments are inferred from key and Value at the call site.
        Dim kv As KeyValuePair(Of e, d) = New KeyValuePair(Of e, d)(key, Value)
        Return kv
    End Function

End Class

Friend Class ComparerFactory

    Private Sub New()
        Throw New InvalidOperationException()
    End Sub

    ''' <summary>
    ''' 比較関数から等価比較子を生成します
    ''' </summary>
    ''' <typeparam name="f">比較する型</typeparam>
    ''' <param name="pred">条件</param>
    Public Shared Function Create(Of f)(pred As Func(Of f, f, Boolean)) As DelegateEqualityComparer(Of f)
        ' The resulting comparer hashes every value to 0. Hash-based collections still find
        ' matches, but each lookup is compared against every entry in that single bucket.
        Return New DelegateEqualityComparer(Of f)(pred)
    End Function

    ''' <summary>
    ''' 比較関数とハッシュ関数から等価比較子を生成します
    ''' </summary>
    ''' <typeparam name="f">比較する型</typeparam>
    ''' <param name="p">条件</param>
    ''' <param name="l">ハッシュ関数</param>
    Public Shared Function CreateWithHash(Of f)(p As Func(Of f, f, Boolean), l As Func(Of f, Integer)) As DelegateEqualityComparer(Of f)
        ' l must give equal hashes for any two values p treats as equal, otherwise Dictionary and
        ' HashSet miss matches.
        Return New DelegateEqualityComparer(Of f)(p, l)
    End Function
End Class

''' <summary>
''' 値の等価性を決められた条件で判定します
''' </summary>
''' <typeparam name="f">比較する型</typeparam>
Friend Class DelegateEqualityComparer(Of f)
    Implements IEqualityComparer(Of f)

    '''<summary>条件</summary>
    Private ReadOnly Predicate As Func(Of f, f, Boolean)
    '''<summary>ハッシュ関数</summary>
    Private ReadOnly getHash As Func(Of f, Integer)

    ''' <summary>
    ''' 条件を決定
    ''' </summary>
    ''' <param name="p">条件（比較関数）</param>
    Public Sub New(p As Func(Of f, f, Boolean))
        ' Chains to the two-argument constructor with a hash that returns 0 for every value. That
        ' hash agrees with any predicate, at the cost of putting all values in one bucket.
        Me.New(p, Function(t As f) 0)
    End Sub

    ''' <summary>
    ''' 条件とハッシュ関数を決定
    ''' </summary>
    ''' <param name="p">条件</param>
    ''' <param name="h">ハッシュ関数</param>
    Public Sub New(p As Func(Of f, f, Boolean), h As Func(Of f, Integer))
        ' Both delegates are checked before any field is set.
        ArgumentGuard.c(p, StringTable.a(83721))
        ArgumentGuard.c(h, StringTable.a(2766))
        Me.Predicate = p
        Me.getHash = h
    End Sub

    ''' <summary>
    ''' 定義された条件と等しいか
    ''' </summary>
    Public Overloads Function Equals(x As f, y As f) As Boolean Implements IEqualityComparer(Of f).Equals
        ' x and y reach the predicate unchanged, including Nothing, so the predicate has to handle
        ' null itself.
        Return Me.Predicate.Invoke(x, y)
    End Function

    ''' <summary>
    ''' ハッシュ値を取得する
    ''' </summary>
    ''' <param name="obj">検証したい対象</param>
    Public Overloads Function GetHashCode(obj As f) As Integer Implements IEqualityComparer(Of f).GetHashCode
        ' The hash function likewise receives Nothing when asked to hash a null value.
        Return Me.getHash.Invoke(obj)
    End Function

End Class

''' <summary>
''' 読み取り専用辞書の基本実装
''' </summary>
''' <typeparam name="e">キーの型</typeparam>
''' <typeparam name="f">値内蔵型</typeparam>
''' <typeparam name="j">値の型</typeparam>
''' <typeparam name="al">値とキーを紐づける情報</typeparam>
Friend MustInherit Class DictionaryWrapper(Of e, f, j, al As IEnumerable(Of j))
    Inherits ReadOnlyGroupedDictionary(Of e, j, al)

    '''<summary>内部の辞書</summary>
    Protected ReadOnly _dictionary As IDictionary(Of e, f)

    ''' <summary>
    ''' Keeps the reference rather than a copy, so later changes to dic show through Count,
    ''' ContainsKey and Keys.
    ''' </summary>
    Public Sub New(dic As IDictionary(Of e, f))
        If dic Is Nothing Then
            Throw New ArgumentNullException(StringTable.a(76557))
        End If
        Me._dictionary = dic
    End Sub

    ''' <summary>
    ''' Key の数
    ''' </summary>
    Public Overrides ReadOnly Property Count As Integer
        Get
            ' Count, ContainsKey and Keys come straight from the wrapped dictionary; turning its f
            ' values into al is left to the subclass's RoItem.
            Return Me._dictionary.Count
        End Get
    End Property

    Public Overrides Function ContainsKey(key As e) As Boolean
        Return Me._dictionary.ContainsKey(key)
    End Function

    Public Overrides ReadOnly Property Keys As ICollection(Of e)
        Get
            Return Me._dictionary.Keys
        End Get
    End Property

End Class

''' <summary>
''' IDictionary(Of TKey, IEnumerable(Of T)) の実装
''' １対多のRelation を持ち、キーに対して値は排他項目なし
''' </summary>
''' <typeparam name="e">キー型</typeparam>
''' <typeparam name="f">値許容IEnumerableの持つ要素の型</typeparam>
''' <typeparam name="ak">値(複数のTを含有する)</typeparam>
Friend MustInherit Class GroupedDictionaryBase(Of e, f, ak As IEnumerable(Of f))
    Implements ConditionQuery(Of e, f, ak)

    '''<summary>キーと値の組の一覧</summary>
    Private kvpEnumerator_Value As IEnumerable(Of KeyValuePair(Of e, ak))

    Public MustOverride Sub Add(item As KeyValuePair(Of e, ak)) Implements ConditionQuery(Of e, f, ak).Add
    Public MustOverride Sub Clear() Implements ConditionQuery(Of e, f, ak).Clear
    Public MustOverride ReadOnly Property Count As Integer Implements ConditionQuery(Of e, f, ak).Count
    Public MustOverride ReadOnly Property IsReadOnly As Boolean Implements ConditionQuery(Of e, f, ak).IsReadOnly
    Public MustOverride Function Remove(item As KeyValuePair(Of e, ak)) As Boolean Implements ConditionQuery(Of e, f, ak).Remove

    Public MustOverride Sub Add(key As e, value As ak) Implements ConditionQuery(Of e, f, ak).Add
    Public MustOverride Function ContainsKey(key As e) As Boolean Implements ConditionQuery(Of e, f, ak).ContainsKey
    Default Public MustOverride Property Item(key As e) As ak Implements ConditionQuery(Of e, f, ak).Item
    Public MustOverride ReadOnly Property Keys As System.Collections.Generic.ICollection(Of e) Implements ConditionQuery(Of e, f, ak).Keys
    Public MustOverride Function Remove(key As e) As Boolean Implements ConditionQuery(Of e, f, ak).Remove
    Public MustOverride Function TryGetValue(key As e, ByRef value As ak) As Boolean Implements ConditionQuery(Of e, f, ak).TryGetValue

    ''' <summary>
    ''' A pair counts as present when its key exists and the stored sequence has the same elements
    ''' in the same order under default equality, even if it is a different object.
    ''' </summary>
    Public Overridable Function Contains(item As KeyValuePair(Of e, ak)) As Boolean Implements ConditionQuery(Of e, f, ak).Contains
        If Not Me.ContainsKey(item.Key) Then
            Return False
        End If

        ' SequenceEqual throws ArgumentNullException if either sequence is Nothing.
        If Not Enumerable.SequenceEqual(Of f)(Me.Item(item.Key), item.Value) Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' There is no bounds or length check: a short array throws IndexOutOfRangeException partway
    ''' through, leaving the earlier pairs already written.
    ''' </summary>
    Public Overridable Sub CopyTo(array() As KeyValuePair(Of e, ak), arrayIndex As Integer) Implements ConditionQuery(Of e, f, ak).CopyTo
        For Each kv In Me
            array(arrayIndex) = kv
            arrayIndex += 1
        Next
    End Sub

    Protected Function GetCountValue() As Integer
        Return Me.Count
    End Function

    Public Overridable ReadOnly Property Values As ICollection(Of ak) Implements ConditionQuery(Of e, f, ak).Values
        Get
            ' The values are a lazy projection over Keys, each looked up through Item when
            ' enumerated, and the count is taken from Count through GetCountValue.
            Return New ReadOnlyDelegateCollection(Of ak)(
                Me.Keys.Select(Function(key As e) Me.Item(key)),
                Nothing,
                AddressOf GetCountValue
            )
        End Get
    End Property

    Protected ReadOnly Property kvpEnumerator As IEnumerable(Of KeyValuePair(Of e, ak))
        Get
            ' Built once and cached. Keys is read at that moment, while Item is looked up again on
            ' every enumeration.
            If Me.kvpEnumerator_Value Is Nothing Then
                Me.kvpEnumerator_Value = Me.Keys.Select(Function(key As e) New KeyValuePair(Of e, ak)(key, Me.Item(key)))
            End If
            Return Me.kvpEnumerator_Value
        End Get
    End Property

    Public Overridable Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of System.Collections.Generic.KeyValuePair(Of e, ak)) Implements ConditionQuery(Of e, f, ak).GetEnumerator
        ' Every pair comes from looking up Item for each key in turn.
        Return Me.kvpEnumerator.GetEnumerator()
    End Function

    Public Function GetEnumerator1() As IEnumerator
        Return Me.GetEnumerator()
    End Function
    Private Function GetNonGenericEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return Me.GetEnumerator1()
    End Function

End Class

''' <summary>
''' 書き込み不可の 辞書
''' </summary>
Friend MustInherit Class ReadOnlyGroupedDictionary(Of e, f, ak As IEnumerable(Of f))
    Inherits GroupedDictionaryBase(Of e, f, ak)

    ''' <summary>
    ''' Subclasses supply lookups here. The public Item getter forwards to it, and the setter
    ''' throws.
    ''' </summary>
    Protected MustOverride ReadOnly Property RoItem(key As e) As ak

    ' key追加不可
    Public Overrides Sub Add(item As KeyValuePair(Of e, ak))

        ' Every mutating member throws NotSupportedException and IsReadOnly is True; ContainsKey,
        ' TryGetValue, Count and Keys are left to subclasses.
        Throw New NotSupportedException()

    End Sub
    Public Overrides Sub Clear()
        Throw New NotSupportedException()
    End Sub

    Public Overrides ReadOnly Property IsReadOnly As Boolean
        Get
            Return True
        End Get
    End Property
    Public Overrides Function Remove(item As KeyValuePair(Of e, ak)) As Boolean
        Throw New NotSupportedException()
    End Function

    ' キーと値の追加不可
    Public Overrides Sub Add(key As e, value As ak)

        Throw New NotSupportedException()

    End Sub
    ' 値は取得可能だが、変更不可
    Default Public Overrides Property Item(key As e) As ak
        Get
            Return Me.RoItem(key)
        End Get
        Set(value As ak)
            Throw New NotSupportedException()
        End Set
    End Property

    Public Overrides Function Remove(key As e) As Boolean
        Throw New NotSupportedException()
    End Function

End Class

''' <summary>
''' IEnumerable(Of TIn) を受け取って、IEnumerable(Of TOut) を返すクラス
''' </summary>
''' <typeparam name="TOut">列挙する値の型</typeparam>
''' <typeparam name="TIn">元の列挙の要素の型</typeparam>
Friend Class SourceCursor(Of TOut, TIn)
    Implements IDisposable
    Implements IEnumerable(Of TOut)

    '''<summary>TOutの列挙子の内蔵項目</summary>
    Protected _current As TOut
    '''<summary>次へ進めるか否かを表す値</summary>
    Protected _advancePending As Boolean
    '''<summary>{TIn}の列挙子</summary>
    Protected _enumerator As IEnumerator(Of TIn)
    '''<summary>{TIn}</summary>
    Protected _source As IEnumerable(Of TIn)

    ''' <summary>
    ''' 現在の値を設定し、次のTInを返す
    ''' </summary>
    Public Function Advance(current As TOut, Optional ByRef hasNext As Boolean = False) As TIn
        ' SetSource must run first; until then there is no enumerator and Advance throws.
        If Me._enumerator Is Nothing Then
            Throw New InvalidOperationException()
        End If

        ' Stores the value for the next MoveNext of any enumerator over this cursor and marks it
        ' pending. A second Advance before that MoveNext overwrites the first value.
        Me._current = current
        Me._advancePending = True

        If Me._enumerator.MoveNext() Then
            hasNext = True
            Return _enumerator.Current
        Else
            hasNext = False
            ' An exhausted source wraps to its first element. The enumerator is not reset, so
            ' every later call also returns First(): source {a, b} gives a, b, then a with hasNext
            ' False on the third call and on each call after it. An empty source makes First()
            ' throw.
            Return Me._source.First()
        End If

    End Function

    ''' <summary>
    ''' 初期化前処理
    ''' </summary>
    ''' <param name="dat"></param>
    Public Sub SetSource(dat As IEnumerable(Of TIn))
        ' Allowed only while no enumerator is held; a second call throws
        ' InvalidOperationException.
        If _enumerator Is Nothing Then
            Me._source = dat
            Me._enumerator = dat.GetEnumerator()
        Else
            Throw New InvalidOperationException(StringTable.a(321595))
        End If
    End Sub


    ''' <summary>
    ''' IEnumerator(Of TOut) 列挙子を返す
    ''' </summary>
    Public Function GetEnumerator() As IEnumerator(Of TOut) Implements IEnumerable(Of TOut).GetEnumerator
        ' Each enumerator shares this cursor's pending flag and current value. Two enumerators
        ' over one cursor therefore compete, and only the first MoveNext after an Advance sees the
        ' value.
        Return New SourceCursorEnumerator(Me)
    End Function

    Public Function GetEnumerator1() As IEnumerator
        Return Me.GetEnumerator()
    End Function
    Private Function GetNonGenericEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return Me.GetEnumerator1()
    End Function


    Protected Class SourceCursorEnumerator
        Implements IEnumerator(Of TOut)

        Protected ReadOnly _owner As SourceCursor(Of TOut, TIn)
        Protected _state As EnumeratorState = EnumeratorState.Initial
        Private _disposed As Boolean

        Public Sub New(item As SourceCursor(Of TOut, TIn))
            Me._owner = item
        End Sub

        Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
            Select Case _state
                Case EnumeratorState.Disposed
                    Throw New ObjectDisposedException(StringTable.a(321574))
                Case Else
                    ' Returns True once per Advance and clears the flag. With nothing pending it
                    ' returns False and marks Finished, but a later Advance makes the next
                    ' MoveNext return True again.
                    Dim pending As Boolean = Me._owner._advancePending
                    If pending Then
                        _state = EnumeratorState.Positioned
                        Me._owner._advancePending = False
                        Return True
                    End If
                    _state = EnumeratorState.Finished
                    Return False
            End Select
        End Function

        Public Sub Reset() Implements IEnumerator.Reset
            ' Values cannot be replayed because the owner keeps only the latest one.
            Throw New NotSupportedException()
        End Sub

        Public ReadOnly Property Current As TOut Implements IEnumerator(Of TOut).Current
            Get
                Select Case _state
                    Case EnumeratorState.Disposed
                        Throw New ObjectDisposedException(StringTable.a(321574))
                    Case EnumeratorState.Positioned
                        ' Reads the owner's value at access time, so an Advance between MoveNext
                        ' and this read changes what is returned.
                        Return Me._owner._current
                    Case Else
                        Throw New InvalidOperationException()
                End Select
            End Get
        End Property

        Private ReadOnly Property CurrentObject As Object Implements IEnumerator.Current
            Get
                Select Case _state
                    Case EnumeratorState.Disposed
                        Throw New ObjectDisposedException(StringTable.a(321574))
                    Case EnumeratorState.Positioned
                        Return Me._owner._current
                    Case Else
                        Throw New InvalidOperationException()
                End Select
            End Get
        End Property

        ''' <summary>
        ''' State becomes Disposed only when the first call passes disposing True; later calls only
        ''' set the flag.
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
            GC.SuppressFinalize(Me)
        End Sub
    End Class


    ''' <summary>
    ''' Disposes the source enumerator and clears it, after which Advance throws
    ''' InvalidOperationException.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me._disposed Then
            If disposing Then
                If Me._enumerator IsNot Nothing Then
                    '{TIn}の列挙子を閉じる
                    Me._enumerator.Dispose()
                    Me._enumerator = Nothing
                End If
            End If
        End If
        Me._disposed = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Me.Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    '''<summary>列挙子が破棄されているかを表す値</summary>
    Private _disposed As Boolean

End Class


''' <summary>
''' Same IContainerAdapter surface as QueueAdapter, backed by Stack(Of f), so TakeItem returns the
''' most recently added item.
''' </summary>
Friend Class StackAdapter(Of f)
    Inherits Stack(Of f)
    Implements IContainerAdapter(Of f)

    Public ReadOnly Property Type() As ContainerKind Implements IContainerAdapter(Of f).Type
        Get
            Return ContainerKind.Stack
        End Get
    End Property

    ''' <summary>
    ''' Peek and TakeItem on an empty stack throw InvalidOperationException from Stack.
    ''' </summary>
    Private ReadOnly Property PeekItem As f Implements IContainerAdapter(Of f).Peek
        Get
            Return MyBase.Peek()
        End Get
    End Property

    Public Sub New()
        MyBase.New
    End Sub
    Public Sub New(capacity As Int32)
        MyBase.New(capacity)
    End Sub
    ''' <summary>
    ''' Stack's constructor pushes the collection in order, so its last element is taken first.
    ''' </summary>
    Public Sub New(collection As IEnumerable(Of f))
        MyBase.New(collection)
    End Sub

    Public Sub AddItem(item As f) Implements IContainerAdapter(Of f).AddItem
        Me.Push(item)
    End Sub
    Public Function TakeItem() As f Implements IContainerAdapter(Of f).TakeItem
        Return Me.Pop()
    End Function

    Private Sub ClearItems() Implements IContainerAdapter(Of f).Clear
        MyBase.Clear()
    End Sub

    Private Function ContainsItem(item As f) As Boolean Implements IContainerAdapter(Of f).Contains
        Return MyBase.Contains(item)
    End Function

End Class
