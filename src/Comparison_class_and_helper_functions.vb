Imports System.Text

''' ============================================================================
''' <summary>
''' A wrapper class that is used to wrap each sorted value. It allows the object
''' to be sorted by its value and by a priority (for instance the index within
''' the collection, to keep the sort stable).
''' </summary>
''' <typeparam name="f">The type of items that will be stored in the collection.</typeparam>
Friend Class PrioritizedItem(Of f)
    Implements IComparable(Of PrioritizedItem(Of f))
    '
    ' The actual value of the item to be sorted.
    Public ReadOnly Value As f
    '
    ' The priority of the item, such as its index within the collection.
    Public ReadOnly Priority As Integer
    '
    ' The comparer that orders two wrapped items.
    Private ReadOnly comparer As IComparer(Of PrioritizedItem(Of f))
    '
    ' An optional hash function for the values.
    Private ReadOnly hash As Func(Of f, Integer)

    ' ------------------------------------------------------------------------
    ''' <summary>
    ''' Creates a new instance. This version uses the default sort comparer.
    ''' </summary>
    ''' <param name="itemValue">The actual value to be sorted.</param>
    ''' <param name="index">The priority of the value.</param>
    Public Sub New(ByVal itemValue As f, _
                   Optional ByVal index As Integer = 0, _
                   Optional ByVal unstable As Boolean = True)
        ' This passes Nothing for both the comparer and the hash, which the other constructor
        ' accepts as a pair. The default sort order and the value's own GetHashCode are then used.
        Me.New(itemValue, _
               Nothing, _
               Nothing, _
               index, _
               unstable)
    End Sub
    ' ------------------------------------------------------------------------
    ''' <summary>
    ''' Creates a new instance with a user-specified comparer and hash function.
    ''' Both must be given, or neither.
    ''' </summary>
    ''' <param name="itemValue">The actual value to be sorted.</param>
    ''' <param name="index">The priority of the value.</param>
    ''' <param name="valueComparer">A comparer for the values. Leaving "Nothing"
    ''' will use the default sort order.</param>
    ''' <param name="unstable">When True, items are ordered by priority first and
    ''' then by value; otherwise by value first and then by priority.</param>
    Public Sub New(ByVal itemValue As f, _
                   ByVal valueComparer As IComparer(Of f), _
                   ByVal hash As Func(Of f, Integer), _
                   Optional ByVal index As Integer = 0, _
                   Optional ByVal unstable As Boolean = True)
        ' Xor is True when exactly one of the two is missing, so a lone comparer or a lone hash is
        ' rejected.
        If (valueComparer Is Nothing) Xor (hash Is Nothing) Then Throw New ArgumentNullException()
        Me.Value = itemValue
        Me.Priority = index
        Me.hash = hash
        '
        ' Without a comparer, the default sort order of the values is used.
        If (valueComparer Is Nothing) Then valueComparer = System.Collections.Generic.Comparer(Of f).Default
        ' With the index as priority, comparing values first and priorities second gives a stable
        ' sort, because equal values keep their original order. With "unstable" True and unique
        ' priorities, the values are never compared.
        If Not (unstable) Then
            '
            ' Compare the values first, then the priorities.
            Me.comparer = _
                (CollectionUtilities.CreateComparer(Of PrioritizedItem(Of f))( _
                Function(_x As PrioritizedItem(Of f), _y As PrioritizedItem(Of f)) As Integer
                    Dim i As Integer = _
                        valueComparer.Compare(_x.Value, _y.Value)
                    If (i = 0) Then
                        ' Priorities are compared by subtraction, so their difference has to fit
                        ' in an Integer. Indexes within one collection always do.
                        Return _
                            _x.Priority - _y.Priority
                    Else
                        Return i
                    End If
                End Function))
        Else
            '
            ' Compare the priorities first, then the values.
            Me.comparer = _
                (CollectionUtilities.CreateComparer(Of PrioritizedItem(Of f))( _
                Function(_x As PrioritizedItem(Of f), _y As PrioritizedItem(Of f)) As Integer
                    Dim i As Integer = _
                        _x.Priority - _y.Priority
                    If (i = 0) Then
                        Return valueComparer.Compare(_x.Value, _y.Value)
                    Else
                        Return i
                    End If
                End Function))
        End If
    End Sub

    ' ------------------------------------------------------------------------
    ''' <summary>
    ''' Delegates to the comparer.
    ''' </summary>
    Public Function CompareTo(ByVal other As PrioritizedItem(Of f)) As Integer Implements IComparable(Of PrioritizedItem(Of f)).CompareTo
        ' The comparer of Me is used, so two items built with different settings can compare
        ' differently depending on which side is called.
        Return (Me.comparer.Compare(Me, other))
    End Function

    ' ------------------------------------------------------------------------
    ''' <summary>
    ''' Overloading object.Equals() to delegate to a call to .CompareTo.
    ''' </summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Dim other As PrioritizedItem(Of f) = TryCast(obj, PrioritizedItem(Of f))
        If (other IsNot Nothing) Then
            ' Two items are equal when the comparer returns 0, and that depends on both the value
            ' and the priority.
            Return (Me.CompareTo(DirectCast(obj, PrioritizedItem(Of f))) = 0)
        Else
            Return MyBase.Equals(obj)
        End If
    End Function

    ' ------------------------------------------------------------------------
    ''' <summary>
    ''' Combines the priority with the hash of the value.
    ''' </summary>
    Public Overrides Function GetHashCode() As Integer
        ' For Equals and GetHashCode to agree, a custom hash must give the same result for values
        ' that the comparer treats as equal.
        Dim result As Integer = Me.Priority.GetHashCode()
        If (Me.hash Is Nothing) Then
            ' A value of Nothing adds nothing, which leaves just the priority's hash.
            If (Me.Value IsNot Nothing) Then result = (result Xor Me.Value.GetHashCode)
        Else
            ' The hash function is called even when the value is Nothing, so it has to accept
            ' Nothing.
            result = (result Xor Me.hash(Me.Value))
        End If
        Return (result)
    End Function

    ' ------------------------------------------------------------------------
    ''' <summary>
    ''' Shows the value together with its priority.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim text As String = If(Me.Value IsNot Nothing, Me.Value.ToString, String.Empty)
        Dim s As New StringBuilder(text)
        s.AppendFormat(StringTable.a(46808), Me.Priority)
        Return s.ToString
    End Function
End Class

''' ============================================================================
''' <summary>
''' Factory methods for PrioritizedItem(Of f).
''' </summary>
Friend NotInheritable Class PrioritizedItemFactory

    ' ------------------------------------------------------------------------
    Private Sub New()
        ' The class holds only Shared factory methods, and this throws even when the constructor
        ' is reached through reflection.
        Throw New NotSupportedException(StringTable.a(321728))
    End Sub

    ' ------------------------------------------------------------------------
    ''' <summary>
    ''' Calls the standard constructor of PrioritizedItem(Of f).
    ''' </summary>
    ''' <typeparam name="f">Your data type in the collection/list.</typeparam>
    Friend Shared Function Create(Of f)(ByVal value As f, _
                                        Optional ByVal index As Integer = 0, _
                                        Optional ByVal unstable As Boolean = True) _
        As PrioritizedItem(Of f)
        Return (New PrioritizedItem(Of f)(value, _
                                          index, _
                                          unstable))
    End Function

    ' ------------------------------------------------------------------------
    ''' <summary>
    ''' Calls the constructor of PrioritizedItem(Of f) that takes a comparer
    ''' and a hash function.
    ''' </summary>
    ''' <typeparam name="f">Your data type in the collection/list.</typeparam>
    Friend Shared Function CreateWithComparer(Of f)(ByVal value As f, _
                                                    ByVal valueComparer As IComparer(Of f), _
                                                    ByVal hash As Func(Of f, Integer), _
                                                    Optional ByVal index As Integer = 0, _
                                                    Optional ByVal unstable As Boolean = True) _
        As PrioritizedItem(Of f)
        Return (New PrioritizedItem(Of f)(value, _
                                          valueComparer, _
                                          hash, _
                                          index, _
                                          unstable))
    End Function
End Class
