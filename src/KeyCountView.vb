''' <summary>
''' Wraps a node counter so that one chosen key reads as the wrapped total: indexing with totalKey
''' returns Sum, and any other key returns the wrapped count. Events, NodeCount and Keys pass
''' through unchanged.
''' </summary>
Friend Class KeyCountView(Of TKey)
    Inherits NodeCountForwarder(Of TKey)

    Private ReadOnly _totalKey As TKey
    Private ReadOnly _comparer As IEqualityComparer(Of TKey)

    Default Public Overrides ReadOnly Property Count(ByVal key As TKey) As Integer
        Get
            If _comparer.Equals(key, _totalKey) Then
                Return _decorated.Sum
            End If
            Return _decorated(key)
        End Get
    End Property

    Public Sub New(ByVal decorated As INodeCounter(Of TKey), ByVal totalKey As TKey, Optional ByVal comparer As IEqualityComparer(Of TKey) = Nothing)
        MyBase.New(decorated, True)
        _totalKey = totalKey
        ' A Nothing comparer falls back to the default equality for TKey.
        _comparer = comparer
        If _comparer Is Nothing Then
            _comparer = EqualityComparer(Of TKey).Default
        End If
    End Sub
End Class
