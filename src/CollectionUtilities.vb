Option Explicit On
Option Infer Off
Option Strict On

Imports System
Imports System.Collections
Imports System.Collections.Generic
Imports System.Linq

Imports System.Collections.Concurrent
Imports System.Security
Imports System.Security.Permissions

Imports System.ComponentModel


''' <summary> Provides a basic Function / Functionality to determines Equality between objects. </summary>
Friend NotInheritable Class CollectionUtilities

    ''' <summary>
    ''' Only shared members are meant to be used, so construction always throws.
    ''' </summary>
    Private Sub New()
        Throw New NotSupportedException(StringTable.a(17466))
    End Sub

    ''' <summary> Determains If the Current Item is like the Second Item. </summary>
    ''' <param name="current"> the original (or current) Item. </param>
    ''' <param name="second"> the Item that the current will be compared unto. </param>
    ''' <returns> a Value that represents if the two items are equals. </returns>
    <EditorBrowsable(EditorBrowsableState.Never)>
    Public Shared Function AreEqual(Of T)(ByVal current As T,
                                          ByVal [second] As T,
                                          Optional ByVal [with] As IEqualityComparer(Of T) = Nothing) As Boolean
        ' try / see if the comparer is not default.
        Dim compare2 As IEqualityComparer(Of T) = [with]
        ' A supplied comparer takes precedence over IEquatable and Object.Equals.
        If Not compare2 Is Nothing Then
            ' Then preform the Comparer Equals to determine equality.
            Return [with].Equals([current], [second])
        Else
            ' Cast the current to a Equatable Type if the cast succeeds, compare the
            '  two items for equality.
            Dim iEqualCurrent As IEquatable(Of T) = TryCast(current, IEquatable(Of T))

            ' The current item's IEquatable answer wins, even where the second item's Equals would
            ' answer differently.
            If iEqualCurrent IsNot Nothing Then Return iEqualCurrent.Equals([second])

            ' This is reached when current is Nothing too, so an IEquatable second is still asked
            ' to compare itself with Nothing.
            Dim iEqualSecond As IEquatable(Of T) = TryCast([second], IEquatable(Of T))

            ' When neither item is IEquatable, Object.Equals treats two Nothing values as equal
            ' and a single Nothing as unequal.
            If iEqualSecond IsNot Nothing Then Return iEqualSecond.Equals([current])

            ' Other wise compare It using the Default Equality procedure.
            Return Object.Equals([current], [second])
        End If
    End Function

    ''' <summary> Represents the Equals() function. </summary>
    ''' <param name="current"> the original (or current) Item. </param>
    ''' <param name="second"> the Item that the current will be compared unto. </param>
    ''' <param name="comparer"> Represents an IComparer Object to Preform the comparison. </param>
    ''' <returns> a Value that represents if the two items are equals. </returns>
    <EditorBrowsable(EditorBrowsableState.Never)>
    Public Shared Function AreEqualWithComparer(Of T)(ByVal current As T,
                                                      ByVal [second] As T,
                                                      ByVal comparer As IComparer(Of T)) As Boolean
        ' A Nothing comparer falls back to the IEquatable and Object.Equals order in AreEqual.
        Return AreEqual([current], [second], If(comparer Is Nothing, Nothing, ComparerAdapter.a(Of T)(comparer, Nothing)))
    End Function
    ''' <summary> Creates a comparer from a comparison. </summary>
    ''' <param name="compare"> represents the sub or lambda to compare the two values. </param>
    Public Shared Function CreateComparer(Of T)(ByVal compare As Comparison(Of T)) As IComparer(Of T)
        Return New ComparisonComparer(Of T)(compare)
    End Function

    ''' <summary> Provides A simple equality comparer that compares references
    ''' and uses the items' hash codes. </summary>
    Public Shared Function CreateDefaultEqualityComparer(Of T)() As IEqualityComparer(Of T)
        ' Equality is by reference only, so two distinct objects with equal contents stay
        ' distinct; a Nothing item hashes to 0 rather than throwing.
        Return CreateEqualityComparer(Of T)(Function(x As T, y As T) Object.ReferenceEquals(x, y), Function(x As T) If(x Is Nothing, 0, x.GetHashCode()))
    End Function
    ''' <summary> Provides A simple equality comparer to determine if the values are equals
    ''' and if the hash code are equals. </summary>
    Public Shared Function CreateEqualityComparer(Of T)(ByVal equals As Func(Of T, T, Boolean),
                                                        Optional ByVal getHashCode As Func(Of T, Integer) = Nothing) As IEqualityComparer(Of T)
        ' Without a hash function every item hashes to 0, so equal items always hash alike, but
        ' each hash lookup compares against every stored key.
        Return New DelegateEqualityComparer(Of T)(equals, getHashCode)
    End Function

    ''' <summary> Validates If a section of an array is valid within it's length. </summary>
    ''' <param name="array"> the array to check. </param>
    ''' <param name="startIndex"> the starting index of the array. </param>
    ''' <param name="length"> the count to add to the  startIndex. </param>
    Public Shared Sub ValidateArrayBounds(ByVal array As Array,
                                          ByVal startIndex As Integer,
                                          ByVal length As Integer)
        ArgumentGuard.c(array, "array")
        ArgumentGuard.d(startIndex, StringTable.a(313401))
        ' Example: for an array of length 10, startIndex 7 with length 3 passes, while length 4
        ' throws because only 3 slots remain from index 7.
        If array.Length - startIndex < length Then
            Throw New ArgumentException("Array_Too_Small")
        End If
    End Sub

    ''' <summary>
    ''' When the check on TKey holds, keys are stored wrapped in ReferenceBox, and the caller gets
    ''' the result of DictionaryCounter.UnboxKeys rather than a plain Dictionary.
    ''' </summary>
    Public Shared Function CreateDictionary(Of TKey, TValue)(Optional ByVal length As Integer = 0,
                                                             Optional ByVal keyComparer As IEqualityComparer(Of TKey) = Nothing) As IDictionary(Of TKey, TValue)
        ' Get a value if the Type (Key) needs its keys boxed.
        Dim isRefType As Boolean = ColumnTypeChecker.a(GetType(TKey))

        ' Determine of the dictionary should be referenced or not.
        If isRefType Then
            ' Declare a dictionary storage array.
            Dim dic As IDictionary(Of ReferenceBox(Of TKey), TValue)

            ' Any non-zero length, even a negative one, is passed on as the capacity, and
            ' Dictionary throws ArgumentOutOfRangeException for a negative value.
            If length <> 0 AndAlso keyComparer IsNot Nothing Then
                dic = New Dictionary(Of ReferenceBox(Of TKey), TValue)(length, EqualityComparerAdapter.a(Of TKey)(keyComparer))
            ElseIf length <> 0 Then
                dic = New Dictionary(Of ReferenceBox(Of TKey), TValue)(length)
            ElseIf keyComparer IsNot Nothing Then
                ' The comparer is passed through EqualityComparerAdapter.a so that it fits the
                ' boxed key type.
                dic = New Dictionary(Of ReferenceBox(Of TKey), TValue)(EqualityComparerAdapter.a(Of TKey)(keyComparer)) ' Use the supplied Comparer.
            Else
                dic = New Dictionary(Of ReferenceBox(Of TKey), TValue)() ' Otherwise use an empty dictionary.
            End If

            Return DictionaryCounter.UnboxKeys(Of TKey, TValue)(dic)
        Else
            ' Determine of the Comparer is not supplied.
            If keyComparer Is Nothing Then
                ' A length of 0 here gives the same result as the parameterless constructor.
                Return New Dictionary(Of TKey, TValue)(length)
            Else : Return New Dictionary(Of TKey, TValue)(length, keyComparer)
            End If
        End If
    End Function
    ''' <summary>
    ''' Items are added in order; with a plain Dictionary, a repeated key throws ArgumentException
    ''' and a Nothing key throws ArgumentNullException, so no dictionary is returned.
    ''' </summary>
    Public Shared Function ToDictionary(Of TKey, TValue)(ByVal col As IEnumerable(Of KeyValuePair(Of TKey, TValue)),
                                                         Optional ByVal keyComparer As IEqualityComparer(Of TKey) = Nothing) As IDictionary(Of TKey, TValue)
        ArgumentGuard.c(col, "Col")

        Dim newDic As IDictionary(Of TKey, TValue)
        ' The key layout follows the same choice as CreateDictionary, but no capacity is preset.
        If ColumnTypeChecker.a(GetType(TKey)) Then
            Dim dic As IDictionary(Of ReferenceBox(Of TKey), TValue)
            If keyComparer IsNot Nothing Then
                dic = New Dictionary(Of ReferenceBox(Of TKey), TValue)(EqualityComparerAdapter.a(Of TKey)(keyComparer))
            Else : dic = New Dictionary(Of ReferenceBox(Of TKey), TValue)()
            End If
            newDic = DictionaryCounter.UnboxKeys(Of TKey, TValue)(dic)
        Else
            newDic = If(keyComparer Is Nothing, New Dictionary(Of TKey, TValue)(), New Dictionary(Of TKey, TValue)(keyComparer))
        End If
        For Each kv As KeyValuePair(Of TKey, TValue) In col
            newDic.Add(kv)
        Next
        Return newDic
    End Function
    ''' <summary>
    ''' Unlike CreateDictionary, a comparer is required here.
    ''' </summary>
    Public Shared Function CreateDictionaryWithComparer(Of TKey, TValue)(ByVal keyComparer As IEqualityComparer(Of TKey)) As IDictionary(Of TKey, TValue)
        ArgumentGuard.c(keyComparer, "KeyComparer")
        Return CreateDictionary(Of TKey, TValue)(0, keyComparer)
    End Function

    ''' <summary> Represents a Custom Comparer Base. </summary>
    ''' <typeparam name="T"> the Type of the Items to be compared. </typeparam>
    Private Class ComparisonComparer(Of T)
        Implements IComparer(Of T)

        ''' <summary> The Lambda / Sub to use to compare items. </summary>
        Protected ReadOnly _comparison As Comparison(Of T)

        ''' <summary> Creates a new instance of the Comparer Base. </summary>
        ''' <param name="compare"> the sub / Lambda to compare the 2 values. </param>
        Public Sub New(ByVal compare As Comparison(Of T))
            ArgumentGuard.c(compare, StringTable.a(321459))
            Me._comparison = compare
        End Sub

        ''' <summary> Preform the Compare function on the Comparison(Of T)
        '''  data. </summary>
        ''' <param name="x"> the first item to compare. </param>
        ''' <param name="y"> the second item to compare. </param>
        Public Function Compare(ByVal x As T,
                                ByVal y As T) As Integer Implements System.Collections.Generic.IComparer(Of T).Compare
            Return _comparison.Invoke(x, y)
        End Function
    End Class

    ''' <summary> Represents a Custom Equality Comparer Base. </summary>
    ''' <typeparam name="T"> the Type of the Items to be Compared. </typeparam>
    Private Class DelegateEqualityComparer(Of T)
        Inherits EqualityComparer(Of T)

        Protected ReadOnly _equalsFunc As Func(Of T, T, Boolean)
        Protected ReadOnly _hashFunc As Func(Of T, Integer)

        ''' <summary> Creates a new instance of the Equality Comparer Base. </summary>
        ''' <param name="equals"> the sub / Lambda to compare the 2 values. </param>
        ''' <param name="getHashCode">  the sub / Lambda to get the hash code of a value. Does not have to be Implemented. </param>
        Public Sub New(ByVal [equals] As Func(Of T, T, Boolean),
                       Optional ByVal getHashCode As Func(Of T, Integer) = Nothing)
            ArgumentGuard.c([equals], "Equals")
            Me._equalsFunc = [equals]
            ' A constant hash keeps the comparer consistent with any equals function, at the cost
            ' of a single hash bucket.
            If Not getHashCode Is Nothing Then
                ' Set the hash code function.
                Me._hashFunc = getHashCode
            Else : Me._hashFunc = Function(x As T) 0 ' Set a constant function.
            End If
        End Sub

        ''' <summary> Preform the Equality function on 
        ''' the data. </summary>
        Public Overrides Function Equals(ByVal x As T,
                                         ByVal y As T) As Boolean
            ' Calls through the generic interface pass Nothing values straight to the delegate, so
            ' it has to handle them.
            Return _equalsFunc(x, y)
        End Function
        ''' <summary> Preform the GetHashCode function on
        ''' the data. </summary>
        ''' <param name="obj"> the item to get the hash code of. </param>
        Public Overrides Function GetHashCode(ByVal obj As T) As Integer
            Return Me._hashFunc(obj)
        End Function
    End Class

End Class
