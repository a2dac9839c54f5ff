''' <summary>
''' Holds two read-only lists of values, one taken before a change and one taken after it. Either
''' side may be absent, which marks a snapshot of one side only, but not both sides, and when both
''' are present they must have the same length.
''' </summary>
Friend Class BeforeAfter(Of T)
    Private ReadOnly _before As IList(Of T)
    Private ReadOnly _after As IList(Of T)

    Public ReadOnly Property Before As IList(Of T)
        Get
            Return _before
        End Get
    End Property

    Public ReadOnly Property After As IList(Of T)
        Get
            Return _after
        End Get
    End Property

    Public Sub New(beforeValues As IEnumerable(Of T), afterValues As IEnumerable(Of T))
        If beforeValues Is Nothing AndAlso afterValues Is Nothing Then
            ' Both sides being Nothing is rejected, so every instance has at least one list.
            Throw New ArgumentException(StringTable.a(322180))
        End If
        If beforeValues IsNot Nothing Then
            _before = CollectionHelper.q(Of T)(beforeValues).AsReadOnly()
        End If
        If afterValues IsNot Nothing Then
            _after = CollectionHelper.q(Of T)(afterValues).AsReadOnly()
        End If
        ' The length check runs only when both sides were given. For example, two before values
        ' and three after values throw, while a single side of any length passes.
        If afterValues IsNot Nothing AndAlso beforeValues IsNot Nothing AndAlso _after.Count <> _before.Count Then
            Throw New ArgumentException(StringTable.a(322259))
        End If
    End Sub
End Class
