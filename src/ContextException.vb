''' <summary>
''' Subclass of StoreException whose constructor passes message, detail and inner exception
''' unchanged to the base.
''' </summary>
Friend Class ContextException
    Inherits StoreException

    Public Sub New(Optional message As String = Nothing, Optional detail As String = Nothing, Optional inner As Exception = Nothing)
        MyBase.New(message, detail, inner)
    End Sub

End Class
