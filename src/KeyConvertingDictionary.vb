''' <summary>
''' Presents a dictionary keyed by one type as a dictionary keyed by another, converting keys in
''' both directions with two caller-supplied functions while values pass through untouched. Every
''' write or lookup converts the incoming foreign key to a native key and calls the wrapped
''' dictionary. Enumeration, CopyTo and Keys convert native keys back to foreign ones as they are
''' read. Nothing is copied or cached, so changes made directly to the wrapped dictionary show up
''' here at once. The two functions must undo each other, or a key read from Keys may not find its
''' own entry again.
''' </summary>
Friend Class KeyConvertingDictionary(Of TNativeKey, TForeignKey, TValue)
    Implements IDictionary(Of TForeignKey, TValue)

#Region "Constants and Fields"

    Private ReadOnly _dictionary As IDictionary(Of TNativeKey, TValue)
    Private ReadOnly _toForeign As Func(Of TNativeKey, TForeignKey)
    Private ReadOnly _toNative As Func(Of TForeignKey, TNativeKey)

#End Region

#Region "Constructors"

    ''' <summary>
    ''' The parameter names describe the input side. native turns a native key into a foreign one
    ''' and is stored in _toForeign, while foreign turns a foreign key into a native one and is
    ''' stored in _toNative. All three arguments are checked for null before anything is stored.
    ''' </summary>
    Public Sub New(dictionary As IDictionary(Of TNativeKey, TValue), native As Func(Of TNativeKey, TForeignKey), foreign As Func(Of TForeignKey, TNativeKey))
        ArgumentGuard.NotNull(dictionary, StringTable.GetString(313668))
        ArgumentGuard.NotNull(native, StringTable.GetString(321033))
        ArgumentGuard.NotNull(foreign, StringTable.GetString(321080))
        _dictionary = dictionary
        _toForeign = native
        _toNative = foreign
    End Sub

#End Region

#Region "ICollection members"

    Public Sub Add(pair As KeyValuePair(Of TForeignKey, TValue)) Implements ICollection(Of KeyValuePair(Of TForeignKey, TValue)).Add
        _dictionary.Add(Me.ToNativeKey(pair.Key), pair.Value)
    End Sub

    Public Sub Clear() Implements ICollection(Of KeyValuePair(Of TForeignKey, TValue)).Clear
        _dictionary.Clear()
    End Sub

    Public Function Contains(pair As KeyValuePair(Of TForeignKey, TValue)) As Boolean Implements ICollection(Of KeyValuePair(Of TForeignKey, TValue)).Contains
        ' Only the key is converted before the wrapped dictionary's pair-based Contains is called,
        ' so the value must match too under whatever comparison that dictionary uses.
        Return _dictionary.Contains(Me.ToNativePair(pair))
    End Function

    Public Sub CopyTo(array As KeyValuePair(Of TForeignKey, TValue)(), arrayIndex As Integer) Implements ICollection(Of KeyValuePair(Of TForeignKey, TValue)).CopyTo
        ' Goes through this class's own enumerator, so the array receives foreign keys rather than
        ' the wrapped dictionary's native ones.
        CollectionHelper.CopyToArray(Of KeyValuePair(Of TForeignKey, TValue))(Me.AsEnumerable(), array, arrayIndex)
    End Sub

    Public ReadOnly Property Count As Integer Implements ICollection(Of KeyValuePair(Of TForeignKey, TValue)).Count
        Get
            Return _dictionary.Count
        End Get
    End Property

    Public ReadOnly Property IsReadOnly As Boolean Implements ICollection(Of KeyValuePair(Of TForeignKey, TValue)).IsReadOnly
        Get
            Return _dictionary.IsReadOnly
        End Get
    End Property

    Public Function Remove(pair As KeyValuePair(Of TForeignKey, TValue)) As Boolean Implements ICollection(Of KeyValuePair(Of TForeignKey, TValue)).Remove
        ' The cast picks the pair overload of Remove instead of the key overload. As with
        ' Contains, the entry is removed only when its value matches as well.
        Return CType(_dictionary, ICollection(Of KeyValuePair(Of TNativeKey, TValue))).Remove(Me.ToNativePair(pair))
    End Function

#End Region

#Region "IDictionary members"

    Public Sub Add(key As TForeignKey, value As TValue) Implements IDictionary(Of TForeignKey, TValue).Add
        _dictionary.Add(Me.ToNativeKey(key), value)
    End Sub

    Public Function ContainsKey(key As TForeignKey) As Boolean Implements IDictionary(Of TForeignKey, TValue).ContainsKey
        Return _dictionary.ContainsKey(Me.ToNativeKey(key))
    End Function

    Default Public Property Item(key As TForeignKey) As TValue Implements IDictionary(Of TForeignKey, TValue).Item
        Get
            Return _dictionary(Me.ToNativeKey(key))
        End Get
        Set(value As TValue)
            _dictionary(Me.ToNativeKey(key)) = value
        End Set
    End Property

    Public ReadOnly Property Keys As ICollection(Of TForeignKey) Implements IDictionary(Of TForeignKey, TValue).Keys
        Get
            ' Returns a converting view over the wrapped key collection rather than a copy. Both
            ' conversion functions are passed so the view can translate keys outward when read and
            ' back inward when queried.
            Return CollectionFilter.Convert(Of TNativeKey, TForeignKey)(_dictionary.Keys, AddressOf Me.ToForeignKey, AddressOf Me.ToNativeKey)
        End Get
    End Property

    Public Function Remove(key As TForeignKey) As Boolean Implements IDictionary(Of TForeignKey, TValue).Remove
        Return _dictionary.Remove(Me.ToNativeKey(key))
    End Function

    Public Function TryGetValue(key As TForeignKey, ByRef value As TValue) As Boolean Implements IDictionary(Of TForeignKey, TValue).TryGetValue
        Return _dictionary.TryGetValue(Me.ToNativeKey(key), value)
    End Function

    Public ReadOnly Property Values As ICollection(Of TValue) Implements IDictionary(Of TForeignKey, TValue).Values
        Get
            ' Values need no conversion because only the key type differs, so the wrapped
            ' collection is handed out directly.
            Return _dictionary.Values
        End Get
    End Property

#End Region

#Region "IEnumerable members"

    Public Function GetEnumerator() As IEnumerator(Of KeyValuePair(Of TForeignKey, TValue)) Implements IEnumerable(Of KeyValuePair(Of TForeignKey, TValue)).GetEnumerator
        ' The Select is lazy, so each key is converted only as the caller advances through the
        ' sequence.
        Return _dictionary.Select(Function(kvp) Me.ToForeignPair(kvp)).GetEnumerator()
    End Function

    Public Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

#End Region

#Region "Private Methods"

    Private Function ToForeignKey(key As TNativeKey) As TForeignKey
        Return _toForeign.Invoke(key)
    End Function

    Private Function ToNativeKey(key As TForeignKey) As TNativeKey
        Return _toNative.Invoke(key)
    End Function

    Private Function ToNativePair(pair As KeyValuePair(Of TForeignKey, TValue)) As KeyValuePair(Of TNativeKey, TValue)
        ' Example: with Integer native keys, String foreign keys and a parsing function for
        ' _toNative, the pair ("7", v) becomes (7, v).
        Return KeyValuePairFactory.Create(Of TNativeKey, TValue)(Me.ToNativeKey(pair.Key), pair.Value)
    End Function

    Private Function ToForeignPair(pair As KeyValuePair(Of TNativeKey, TValue)) As KeyValuePair(Of TForeignKey, TValue)
        Return KeyValuePairFactory.Create(Of TForeignKey, TValue)(Me.ToForeignKey(pair.Key), pair.Value)
    End Function

#End Region

End Class
