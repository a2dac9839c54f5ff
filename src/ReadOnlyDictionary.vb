''' <summary>
''' Exposes a wrapped dictionary for reading only. Reads are passed to the base wrapper, while the
''' indexer setter, Add, Clear and Remove throw NotSupportedException, and IsReadOnly always reports
''' True.
''' </summary>
Friend Class ReadOnlyDictionary(Of TKey, TValue)
    Inherits DictionaryWrapperBase(Of TKey, TValue)

#Region "Properties"

    Public Overrides ReadOnly Property IsReadOnly As Boolean
        Get
            Return True
        End Get
    End Property

    Default Public Overrides Property Item(key As TKey) As TValue
        Get
            ' Reading is forwarded unchanged, so a missing key behaves exactly as it does in the
            ' base wrapper.
            Return MyBase.Item(key)
        End Get
        Set(value As TValue)
            Me.ThrowReadOnly()
        End Set
    End Property

#End Region

#Region "Constructors"

    Public Sub New(dictionary As IDictionary(Of TKey, TValue))
        MyBase.New(dictionary, False)
    End Sub

#End Region

#Region "Methods"

    Public Overrides Sub Add(key As TKey, value As TValue)
        Me.ThrowReadOnly()
    End Sub

    Public Overrides Sub Clear()
        Me.ThrowReadOnly()
    End Sub

    Public Overrides Function Remove(key As TKey) As Boolean
        Me.ThrowReadOnly()
        Return False
    End Function

    Private Sub ThrowReadOnly()
        ' Every mutating member shown here calls this method, so the exception type and message
        ' are set in one place.
        Throw New NotSupportedException(StringTable.GetString(321508))
    End Sub

#End Region

End Class
