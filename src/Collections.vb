' Presents an existing IList under a different shape without copying it. The views are a casting
' adapter, a forwarding base whose members subclasses override, a reversed-order view and a view
' that hides a number of leading items. Each view keeps a reference to the wrapped list and turns
' every call into calls on it, so changes flow both ways at once. GenericListAdapter, ReversedList
' and SkipFirstList enumerate through ListEnumerator, which reads items through the view's own
' indexer and stops with an error when the count changes mid-walk. The ListHelpers module builds
' these views and also removes items from lists in place.
Imports System.Collections.ObjectModel

''' ============================================================================
''' <summary>
''' A list that shows the items of another list as a different item type. It
''' does not inherit from any collection. Instead, it encapsulates one and
''' converts every item that passes through it.
''' </summary>
''' <typeparam name="DataObjectT">The item type of the wrapped list.</typeparam>
''' <typeparam name="extT">The item type that this list exposes.</typeparam>
Friend Class GenericListAdapter(Of DataObjectT, extT)
    Implements System.Collections.Generic.IList(Of extT)
    '
    ' The wrapped collection.
    Protected ReadOnly Inner As IList(Of DataObjectT)

    ' -------------------------------------------------------------------------
    Public Sub New(ByVal coreCollection As IList(Of DataObjectT))
        ArgumentGuard.c(coreCollection, StringTable.a(52021))
        ' Only the reference is kept, so every change made through the adapter lands in the
        ' wrapped list, and changes made to the wrapped list show here at once.
        Me.Inner = coreCollection
    End Sub

#Region "ICollection<T>"

    ' -------------------------------------------------------------------------
    Public Sub Add(ByVal item As extT) Implements System.Collections.Generic.ICollection(Of extT).Add
        ' Going through Object is needed because the compiler knows no conversion between two
        ' unrelated type parameters; the conversion happens at run time, and an item that does not
        ' convert throws InvalidCastException before the wrapped list is touched.
        Me.Inner.Add(CType(CObj(item), DataObjectT))
    End Sub

    ' -------------------------------------------------------------------------
    Public Sub Clear() Implements System.Collections.Generic.ICollection(Of extT).Clear
        Me.Inner.Clear()
    End Sub

    ' -------------------------------------------------------------------------
    Public Function Contains(ByVal item As extT) As Boolean Implements System.Collections.Generic.ICollection(Of extT).Contains
        ' The lookup uses the wrapped list's own equality on the converted item; an item that
        ' cannot be converted throws instead of returning False.
        Return Me.Inner.Contains(CType(CObj(item), DataObjectT))
    End Function

    ' -------------------------------------------------------------------------
    Public Sub CopyTo(ByVal array() As extT, ByVal arrayIndex As Integer) Implements System.Collections.Generic.ICollection(Of extT).CopyTo

        ' The three checks run before anything is written, so a bad call leaves the array
        ' unchanged; for example, with Count 3 and arrayIndex 2 the array needs a Length of at
        ' least 5.
        If (array Is Nothing) Then Throw New ArgumentNullException()
        If (arrayIndex < 0) Then Throw New ArgumentOutOfRangeException()
        If (array.Length < Me.Count + arrayIndex) Then Throw New ArgumentException()

        ' Enumerating Me rather than the wrapped list sends each item through the converting
        ' indexer getter below.
        For Each item As extT In Me
            array(arrayIndex) = item
            arrayIndex += 1
        Next item
    End Sub

    ' -------------------------------------------------------------------------
    Public ReadOnly Property Count() As Integer Implements System.Collections.Generic.ICollection(Of extT).Count
        Get
            Return Me.Inner.Count
        End Get
    End Property

    ' -------------------------------------------------------------------------
    Public ReadOnly Property IsReadOnly() As Boolean Implements System.Collections.Generic.ICollection(Of extT).IsReadOnly
        Get
            ' Count and IsReadOnly need no conversion and come straight from the wrapped list.
            Return Me.Inner.IsReadOnly
        End Get
    End Property

    ' -------------------------------------------------------------------------
    Public Function Remove(ByVal item As extT) As Boolean Implements System.Collections.Generic.ICollection(Of extT).Remove
        Return Me.Inner.Remove(CType(CObj(item), DataObjectT))
    End Function

#End Region

#Region "IEnumerable<T>"

    ' -------------------------------------------------------------------------
    Public Function GetEnumerator() As IEnumerator(Of extT) Implements System.Collections.Generic.IEnumerable(Of extT).GetEnumerator
        ' The enumerator reads through this adapter's indexer, so each item is converted as it is
        ' read, and adding or removing items mid-walk makes the enumerator throw.
        Return New ListEnumerator(Of extT)(Me)
    End Function
#End Region

#Region "IList<T>"

    ' -------------------------------------------------------------------------
    Public Function IndexOf(ByVal item As extT) As Integer Implements System.Collections.Generic.IList(Of extT).IndexOf
        Return Me.Inner.IndexOf(CType(CObj(item), DataObjectT))
    End Function

    ' -------------------------------------------------------------------------
    Public Sub Insert(ByVal index As Integer, ByVal item As extT) Implements System.Collections.Generic.IList(Of extT).Insert
        Me.Inner.Insert(index, CType(CObj(item), DataObjectT))
    End Sub

    ' -------------------------------------------------------------------------
    Public Default Property Item(ByVal index As Integer) As extT Implements System.Collections.Generic.IList(Of extT).Item
        Get
            ' This reverses the conversion used by Add and the setter, from DataObjectT to extT,
            ' again at run time through Object.
            Return CType(CObj(Me.Inner(index)), extT)
        End Get
        Set(ByVal value As extT)
            Me.Inner(index) = CType(CObj(value), DataObjectT)
        End Set
    End Property

    ' -------------------------------------------------------------------------
    Public Sub RemoveAt(ByVal index As Integer) Implements System.Collections.Generic.IList(Of extT).RemoveAt
        ' Removing by index needs no conversion, so it cannot fail on a cast.
        Me.Inner.RemoveAt(index)
    End Sub

#End Region

#Region "IEnumerable"

    ' -------------------------------------------------------------------------
    Public Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        ' The non-generic enumerator is the same ListEnumerator, so both kinds of enumeration
        ' behave alike.
        Return Me.GetEnumerator
    End Function
#End Region

End Class

''' ============================================================================
''' <summary>
''' A generic list, just wrapping one.
''' </summary>
Friend Class ForwardingList(Of f)
    Inherits DecoratorBase(Of IList(Of f))
    Implements IList(Of f)

    ' -------------------------------------------------------------------------
    Public Sub New(ByVal core As IList(Of f))
        ' Every member below only forwards to _decorated and is Overridable, so a subclass such as
        ' SkipFirstList replaces just the members whose meaning it changes.
        MyBase.New(core, True)
    End Sub

#Region "ICollection<T>"

    ' -------------------------------------------------------------------------
    Public Overridable Sub Add(ByVal item As f) Implements ICollection(Of f).Add
        _decorated.Add(item)
    End Sub

    ' -------------------------------------------------------------------------
    Public Overridable Sub Clear() Implements ICollection(Of f).Clear
        _decorated.Clear()
    End Sub

    ' -------------------------------------------------------------------------
    Public Overridable Function Contains(ByVal item As f) As Boolean Implements ICollection(Of f).Contains
        Return _decorated.Contains(item)
    End Function

    ' -------------------------------------------------------------------------
    Public Overridable Sub CopyTo(ByVal array() As f, ByVal arrayIndex As Integer) Implements ICollection(Of f).CopyTo
        _decorated.CopyTo(array, arrayIndex)
    End Sub

    ' -------------------------------------------------------------------------
    Public Overridable ReadOnly Property Count() As Integer Implements ICollection(Of f).Count
        Get
            Return _decorated.Count
        End Get
    End Property

    ' -------------------------------------------------------------------------
    Public Overridable ReadOnly Property IsReadOnly() As Boolean Implements ICollection(Of f).IsReadOnly
        Get
            Return _decorated.IsReadOnly
        End Get
    End Property

    ' -------------------------------------------------------------------------
    Public Overridable Function Remove(ByVal item As f) As Boolean Implements ICollection(Of f).Remove
        Return _decorated.Remove(item)
    End Function

#End Region

#Region "IEnumerable<T>"

    ' -------------------------------------------------------------------------
    Public Overridable Function GetEnumerator() As IEnumerator(Of f) Implements IEnumerable(Of f).GetEnumerator
        ' This returns the wrapped list's own enumerator, so what happens on changes during
        ' enumeration depends on that list, not on ListEnumerator.
        Return _decorated.GetEnumerator
    End Function

#End Region

#Region "IList<T>"

    ' -------------------------------------------------------------------------
    Public Overridable Function IndexOf(ByVal item As f) As Integer Implements IList(Of f).IndexOf
        Return _decorated.IndexOf(item)
    End Function

    ' -------------------------------------------------------------------------
    Public Overridable Sub Insert(ByVal index As Integer, ByVal item As f) Implements IList(Of f).Insert
        _decorated.Insert(index, item)
    End Sub

    ' -------------------------------------------------------------------------
    Public Overridable Property Item(ByVal index As Integer) As f Implements IList(Of f).Item
        Get
            Return _decorated(index)
        End Get
        Set(ByVal value As f)
            _decorated(index) = value
        End Set
    End Property

    ' -------------------------------------------------------------------------
    Public Overridable Sub RemoveAt(ByVal index As Integer) Implements IList(Of f).RemoveAt
        _decorated.RemoveAt(index)
    End Sub

#End Region

#Region "IEnumerable"

    ' -------------------------------------------------------------------------
    Public Function GetEnumerator1() As Collections.IEnumerator Implements Collections.IEnumerable.GetEnumerator
        Return Me.GetEnumerator
    End Function
#End Region

End Class

''' ============================================================================
''' <summary>
''' Same as the wrapped list, but the items are seen in reverse order.
''' </summary>
Friend Class ReversedList(Of f)
    Implements IList(Of f)
    '
    ' The wrapped collection.
    Protected ReadOnly Wrapped As IList(Of f)

    ' -------------------------------------------------------------------------
    Public Shared Function WrapReversed(ByVal core As IList(Of f)) As IList(Of f)
        Dim reversedCollection As ReversedList(Of f)
        '
        ' Reversing a list that is already reversed gives back the original.
        reversedCollection = TryCast(core, ReversedList(Of f))
        ' When the argument is already a reversed view, its inner list is returned instead of
        ' wrapping again; for example, reversing a view of [a,b,c] gives back the original [a,b,c]
        ' object itself, not a third wrapper.
        If reversedCollection IsNot Nothing Then
            Return reversedCollection.Wrapped
        Else
            Return New ReversedList(Of f)(core)
        End If
    End Function

    ' -------------------------------------------------------------------------
    Public Sub New(ByVal coreCollection As IList(Of f))
        ' A missing list is rejected here, so every later member can use Wrapped without a check.
        If coreCollection Is Nothing Then
            Throw New ArgumentNullException("coreCollection")
        Else
            Me.Wrapped = coreCollection
        End If
    End Sub

#Region "Interface"

    ' -------------------------------------------------------------------------
    Public Sub Add(ByVal item As f) Implements ICollection(Of f).Add
        ' The end of the reversed view is the front of the wrapped list; with wrapped [a,b], seen
        ' as [b,a], Add(c) gives wrapped [c,a,b], seen as [b,a,c].
        Me.Wrapped.Insert(0, item)
    End Sub

    ' -------------------------------------------------------------------------
    Public Sub Clear() Implements ICollection(Of f).Clear
        Me.Wrapped.Clear()
    End Sub

    ' -------------------------------------------------------------------------
    Public Function Contains(ByVal item As f) As Boolean Implements ICollection(Of f).Contains
        ' Order does not matter for membership, so the wrapped list's own search is used directly.
        Return Me.Wrapped.Contains(item)
    End Function

    ' -------------------------------------------------------------------------
    Public Sub CopyTo(ByVal array() As f, ByVal arrayIndex As Integer) Implements ICollection(Of f).CopyTo

        ' Items are written in reversed order; an array that is too short throws from the array
        ' access itself, after the items before that point have already been written.
        For Each i In Me
            array(arrayIndex) = i
            arrayIndex += 1
        Next
    End Sub

    ' -------------------------------------------------------------------------
    Public ReadOnly Property Count() As Integer Implements ICollection(Of f).Count
        Get
            Return Me.Wrapped.Count
        End Get
    End Property

    ' -------------------------------------------------------------------------
    Public ReadOnly Property IsReadOnly() As Boolean Implements ICollection(Of f).IsReadOnly
        Get
            Return Me.Wrapped.IsReadOnly
        End Get
    End Property

    ' -------------------------------------------------------------------------
    Public Function Remove(ByVal item As f) As Boolean Implements ICollection(Of f).Remove
        Dim i As Integer
        ' The search runs in view order, so the first match in the view is removed; with wrapped
        ' [x,a,x] that is the x at wrapped index 2.
        i = Me.IndexOf(item)
        If (0 <= i) Then
            Me.RemoveAt(i)
            Return (True)
        Else
            Return (False)
        End If
    End Function

    ' -------------------------------------------------------------------------
    Public Function GetEnumerator() As IEnumerator(Of f) Implements IEnumerable(Of f).GetEnumerator
        ' Enumeration reads through the reversing indexer, so items come out last to first from
        ' the wrapped list.
        Return New ListEnumerator(Of f)(Me)
    End Function

    ' -------------------------------------------------------------------------
    Public Function IndexOf(ByVal item As f) As Integer Implements IList(Of f).IndexOf
        Dim index As Integer
        ' index starts at 0 and counts view positions; the two-argument Equals is the shared
        ' Object.Equals, which handles Nothing on either side before calling the item's own
        ' Equals.
        For Each i In Me
            If Equals(i, item) Then
                Return index
            End If
            index += 1
        Next
        Return -1
    End Function

    ' -------------------------------------------------------------------------
    Public Sub Insert(ByVal index As Integer, ByVal item As f) Implements IList(Of f).Insert
        ' Insertion points lie between items, so the mapping is Count - index rather than Count -
        ' index - 1; with wrapped [a,b,c], seen as [c,b,a], Insert(0, x) calls Insert(3, x) and
        ' gives wrapped [a,b,c,x], seen as [x,c,b,a].
        Me.Wrapped.Insert(Wrapped.Count - index, item)
    End Sub

    ' -------------------------------------------------------------------------
    Public Default Property Item(ByVal index As Integer) As f Implements IList(Of f).Item
        Get
            ' View index i maps to wrapped index Count - i - 1; with Count 3, index 0 reads
            ' wrapped 2 and index 2 reads wrapped 0, while index 3 maps to -1, which the wrapped
            ' list rejects.
            Return Me.Wrapped(Wrapped.Count() - index - 1)
        End Get
        Set(ByVal value As f)
            Me.Wrapped(Wrapped.Count() - index - 1) = value
        End Set
    End Property

    ' -------------------------------------------------------------------------
    Public Sub RemoveAt(ByVal index As Integer) Implements IList(Of f).RemoveAt
        ' The same mapping as the indexer applies, so RemoveAt(0) removes the last item of the
        ' wrapped list.
        Me.Wrapped.RemoveAt(Wrapped.Count() - index - 1)
    End Sub

#End Region

#Region "IEnumerable"

    ' -------------------------------------------------------------------------
    Public Function GetEnumerator1() As Collections.IEnumerator Implements Collections.IEnumerable.GetEnumerator
        Return Me.GetEnumerator
    End Function
#End Region

End Class

''' ============================================================================
''' <summary>
''' A view of a list that skips its first items. Index 0 of this view is the
''' item at the offset in the wrapped list.
''' </summary>
Friend Class SkipFirstList(Of f)
    Inherits ForwardingList(Of f)
    '
    ' The wrapped collection.
    Protected ReadOnly Source As IList(Of f)
    '
    ' The number of leading items that are skipped.
    Protected ReadOnly Offset As Integer

    ' -------------------------------------------------------------------------
    Public Sub New(ByVal core As IList(Of f), ByVal privilegedIndex As Integer)
        ' The base class forwards to the same list that Source holds; only the members overridden
        ' below add the offset.
        MyBase.New(core)
        ' A negative offset is refused; an offset of 0 is allowed and makes the view match the
        ' whole wrapped list.
        If (privilegedIndex < 0) Then Throw New ArgumentException(StringTable.a(321638))
        Me.Source = core
        Me.Offset = privilegedIndex
    End Sub

#Region "Offset view"

    ' -------------------------------------------------------------------------
    Public Overrides Sub Add(ByVal item As f)
        ' When the wrapped list is shorter than the offset, it is padded with Nothing, the default
        ' of f, so that the new item lands at view index 0; with offset 2 and wrapped [a], Add(x)
        ' gives wrapped [a, Nothing, x].
        Do While (Me.Source.Count < Me.Offset)
            Me.Source.Add(Nothing)
        Loop
        Me.Source.Add(item)
    End Sub

    ' -------------------------------------------------------------------------
    Public Overrides Sub Clear()
        ' Only the items in this view are removed. The skipped leading items stay.
        Do While (Me.Source.Count > Me.Offset)
            ' Removing from the end keeps the skipped items in place and never shifts an item that
            ' is still to be removed; when the wrapped list holds no more items than Offset, the
            ' loop does not run.
            Me.Source.RemoveAt(Me.Source.Count - 1)
        Loop
    End Sub

    ' -------------------------------------------------------------------------
    Public Overrides Function Contains(ByVal item As f) As Boolean
        Return Me.AsEnumerable().Contains(item)
    End Function

    ' -------------------------------------------------------------------------
    Public Overrides Sub CopyTo(ByVal array() As f, ByVal arrayIndex As Integer)
        ' Only the items past the offset are written, in view order, through this view's
        ' enumerator.
        For Each i In Me
            array(arrayIndex) = i
            arrayIndex += 1
        Next
    End Sub

    ' -------------------------------------------------------------------------
    Public Overrides ReadOnly Property Count() As Integer
        Get
            ' The count is clamped at zero while the wrapped list is shorter than the offset; with
            ' offset 3, wrapped counts of 1 and 5 give 0 and 2.
            If (Me.Source.Count < Me.Offset) Then
                Return 0
            Else
                Return Me.Source.Count - Me.Offset
            End If
        End Get
    End Property

    ' -------------------------------------------------------------------------
    Public Overrides Function Remove(ByVal item As f) As Boolean
        Dim i As Integer
        ' The search uses this view's IndexOf, so a match among the skipped leading items is never
        ' removed.
        i = Me.IndexOf(item)
        If (i < 0) Then
            Return False
        Else
            Me.RemoveAt(i)
            Return True
        End If
    End Function

    ' -------------------------------------------------------------------------
    Public Overrides Function GetEnumerator() As IEnumerator(Of f)
        ' ListEnumerator reads through the offset indexer and compares against this view's Count,
        ' so it sees only the items past the offset.
        Return New ListEnumerator(Of f)(Me)
    End Function

    ' -------------------------------------------------------------------------
    Public Overrides Function IndexOf(ByVal item As f) As Integer
        Dim index As Integer
        ' The scan covers view items only, and the result is a view index that callers can pass
        ' straight to RemoveAt or to the indexer.
        For Each i In Me
            If Equals(i, item) Then
                Return index
            End If
            index += 1
        Next
        Return -1
    End Function

    ' -------------------------------------------------------------------------
    Public Overrides Sub Insert(ByVal index As Integer, ByVal item As f)
        ' View positions are shifted by the offset; with offset 2, Insert(0, x) inserts at wrapped
        ' index 2, just after the skipped items.
        Me.Source.Insert(Offset + index, item)
    End Sub

    ' -------------------------------------------------------------------------
    Public Default Overrides Property Item(ByVal index As Integer) As f
        Get
            ' The view index is shifted by the offset and nothing more; with offset 2, index 1
            ' reads wrapped index 3.
            Return Me.Source(Offset + index)
        End Get
        Set(ByVal value As f)
            Me.Source(Offset + index) = value
        End Set
    End Property

    ' -------------------------------------------------------------------------
    Public Overrides Sub RemoveAt(ByVal index As Integer)
        ' The same offset mapping as the indexer is used, so RemoveAt(0) removes the first item
        ' after the skipped ones.
        Me.Source.RemoveAt(Offset + index)
    End Sub

#End Region

End Class



''' ============================================================================
''' <summary>
''' Collection helper functions.
''' </summary>
Friend Module ListHelpers
    ''' <summary>
    ''' Each item is compared with the last item that was kept, and an equal one is dropped, so only
    ''' the first item of each run remains; for example, [1,1,2,2,1] becomes [1,2,1], and an empty
    ''' list stays empty.
    ''' </summary>
    Friend Sub RemoveConsecutiveDuplicates(Of f)(ByVal list As List(Of f), _
                                                 Optional ByVal comparer As IEqualityComparer(Of f) = Nothing)
        ' The lambda keeps this flag and previousValue between calls, so the result depends on
        ' RemoveAll calling the predicate once per item in list order.
        Dim isFirstOne As Boolean = True
        Dim previousValue As f
        ' Without a comparer, the type's default equality is used.
        If (comparer Is Nothing) Then comparer = EqualityComparer(Of f).Default
        list.RemoveAll(Function(item)
                           If (isFirstOne) Then
                               ' keep the first item
                               isFirstOne = False
                           ElseIf (comparer.Equals(previousValue, item)) Then
                               ' A dropped item returns before previousValue is updated, so the
                               ' next item is still compared with the kept item that started the
                               ' run.
                               Return True
                           End If
                           previousValue = item
                           Return False
                       End Function)
    End Sub

    ' ------------------------------------------------------------------------
    Friend Function RemoveMatching(Of f)(ByVal collection As IList(Of f), _
                                         ByVal predicate As Predicate(Of f)) As Integer
        ArgumentGuard.c(collection, StringTable.a(11759))
        ArgumentGuard.c(predicate, StringTable.a(321695))
        ' writeIndex counts the matches found so far, and each kept item moves left by that many
        ' places; for example, [a,X,b,X,c] with X matching becomes [a,b,c,X,c] before the tail is
        ' trimmed.
        Dim writeIndex As Integer = 0
        For readIndex As Integer = 0 To collection.Count - 1
            Dim item As f = collection(readIndex)
            If (predicate(item)) Then
                writeIndex += 1
            Else
                collection(readIndex - writeIndex) = item
            End If
        Next readIndex
        ' The stale tail holds exactly as many slots as there were matches, and removing from the
        ' end shifts nothing; in the example above, two removals leave [a,b,c].
        For i As Integer = 0 To writeIndex - 1
            collection.RemoveAt(collection.Count - 1)
        Next i
        ' The result is the number of items removed, and it is 0 when nothing matched or the list
        ' is empty.
        Return writeIndex
    End Function

    ' ------------------------------------------------------------------------
    Friend Function RemoveFirstMatch(Of f)(ByVal collection As IList(Of f), _
                                           ByVal item As f, _
                                           Optional ByVal comparer As IEqualityComparer(Of f) = Nothing) As Boolean
        Dim i As Integer
        If (comparer Is Nothing) Then comparer = EqualityComparer(Of f).Default
        ' The lambda applies the chosen comparer to the given item, so only the first item that
        ' compares equal is removed, and only when a valid index comes back.
        i = CollectionHelper.FindIndex(collection, Function(_item As f) comparer.Equals(_item, item))
        If (0 <= i) Then
            collection.RemoveAt(i)
            Return True
        Else
            Return False
        End If
    End Function

    ' ------------------------------------------------------------------------
    Friend Function CreatePriorityQueue(Of f)(ByVal list As IList(Of f), _
                                              Optional ByVal descending As Boolean = False, _
                                              Optional ByVal comparer As IComparer(Of f) = Nothing _
                                             ) As ColumnSet(Of f)
        Return New PriorityHeap(Of f)(list, descending, comparer)
    End Function

    ' ------------------------------------------------------------------------
    Friend Function AsReversed(Of f)(ByVal core As IList(Of f)) As IList(Of f)
        ' Going through WrapReversed means that reversing an already reversed view returns the
        ' original list instead of nesting views.
        Return ReversedList(Of f).WrapReversed(core)
    End Function

    ' ------------------------------------------------------------------------
    Friend Function SkipFirst(Of f)(ByVal core As IList(Of f), ByVal privilegedIndex As Integer) As IList(Of f)
        Return New SkipFirstList(Of f)(core, privilegedIndex)
    End Function

    ' ------------------------------------------------------------------------
    Friend Function Adapt(Of DataObjectT, extT)(ByVal c As IList(Of DataObjectT)) As IList(Of extT)
        ' No items are converted here; each one is converted only when it passes through the
        ' adapter.
        Return New GenericListAdapter(Of DataObjectT, extT)(c)
    End Function

    ' ------------------------------------------------------------------------
    Friend Function AsReadOnlyList(Of f)(ByVal collection As IList(Of f)) As IList(Of f)
        ' A list that is already read-only is returned as it is; any other list is wrapped in a
        ' ReadOnlyCollection, which still shows later changes to the original but throws
        ' NotSupportedException on writes made through it.
        If (collection.IsReadOnly) Then
            Return collection
        Else
            Return New ReadOnlyCollection(Of f)(collection)
        End If
    End Function
End Module

''' ============================================================================
''' <summary>
''' Enumerates a list by index. The enumeration fails when the number of items
''' in the list changes while it is being enumerated.
''' </summary>
Friend Class ListEnumerator(Of f)
    Implements IEnumerator(Of f)
    '
    ' The collection to enumerate.
    Protected ReadOnly Items As IList(Of f)
    ''' <summary>
    ''' Index stays at -1 before the first MoveNext and afterwards holds the position of Current.
    ''' </summary>
    Protected Index As Integer
    '
    ' A copy of the "Count" property in the collection.
    Protected SnapshotCount As Integer
    '
    ' Determines if a call to Dispose() has been carried out yet.
    Private disposed As Boolean

    ' ------------------------------------------------------------------------
    Public Sub New(ByVal list As IList(Of f))
        Me.Items = list
        ' Reset sets the starting position and takes the first count snapshot, so a new enumerator
        ' is ready to use without further calls.
        Me.Reset()
    End Sub

    ' ------------------------------------------------------------------------
    Public ReadOnly Property Current() As f Implements IEnumerator(Of f).Current
        Get
            ' Both checks run on every read, so a list whose item count changed since Reset throws
            ' before any item is returned.
            Me.EnsureNotDisposed()
            Me.EnsureVersionUnchanged()
            '
            ' Make sure the element is actually there.
            If (0 <= Me.Index AndAlso Me.Index < Me.Items.Count()) Then
                Return Me.Items(Me.Index)
            Else
                Throw New InvalidOperationException()
            End If
        End Get
    End Property
    ''' <summary>
    ''' The non-generic Current boxes the value, and it goes through the same checks as the generic
    ''' one.
    ''' </summary>
    Public ReadOnly Property Current1() As Object Implements Collections.IEnumerator.Current
        Get
            Return (Me.Current)
        End Get
    End Property

    ' ------------------------------------------------------------------------
    Public Function MoveNext() As Boolean Implements Collections.IEnumerator.MoveNext
        Me.EnsureNotDisposed()
        ' Only a change in Count is detected; replacing an item through the indexer keeps Count
        ' the same and goes unnoticed.
        Me.EnsureVersionUnchanged()
        ' Index keeps growing on calls past the end, and each of those calls returns False because
        ' Index is never less than Count.
        Me.Index += 1
        Return (Me.Index < Me.Items.Count)
    End Function

    ' ------------------------------------------------------------------------
    Public Sub Reset() Implements Collections.IEnumerator.Reset
        Me.EnsureNotDisposed()
        Me.Index = -1
        ' Taking a fresh snapshot lets an enumerator be reused after the list has changed size.
        Me.SnapshotCount = Me.Items.Count()
    End Sub

    ' ------------------------------------------------------------------------
    <Diagnostics.DebuggerStepThrough()> _
    Protected Sub EnsureNotDisposed()
        ' Every member except Dispose runs this check first, so a disposed enumerator throws on
        ' any use.
        If (Me.disposed) Then Throw New ObjectDisposedException(StringTable.a(321681))
    End Sub

    ' ------------------------------------------------------------------------
    <Diagnostics.DebuggerStepThrough()> _
    Protected Sub EnsureVersionUnchanged()
        ' The check compares against the live Count of the list, read through whatever view was
        ' passed in.
        If (Me.SnapshotCount <> Me.Items.Count) Then Throw New InvalidOperationException()
    End Sub

    ' ------------------------------------------------------------------------
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If (Not Me.disposed) Then
            ' Nothing to release.
        End If
        ' The flag is set without condition, so calling Dispose more than once does no harm.
        Me.disposed = True
    End Sub

    ' ------------------------------------------------------------------------
    Public Sub Dispose() Implements IDisposable.Dispose
        Me.Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
End Class
