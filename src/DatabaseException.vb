''' <summary>
''' Implements a general database exception.
''' </summary>
''' <remarks></remarks>
Friend Class DatabaseException : Inherits Exception


    ''' <summary>
    ''' Creates a new <see cref="DatabaseException"/> instance.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Creates a new <see cref="DatabaseException"/> instance.
    ''' </summary>
    ''' <param name="message">The detailed error message.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    ''' <summary>
    ''' Creates a new <see cref="DatabaseException" /> object.
    ''' </summary>
    ''' <param name="message">The detailed error message.</param>
    ''' <param name="inner">The inner exception.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal message As String, ByVal inner As Exception)
        MyBase.New(message, inner)
    End Sub

    ''' <summary>
    ''' Creates a new <see cref="DatabaseException" /> object.
    ''' </summary>
    ''' <param name="inner">An inner exception to wrap.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal inner As Exception)
        ' The wrapper takes the inner exception's message as its own. inner must not be Nothing,
        ' because its Message is read here.
        MyBase.New(inner.Message, inner)

    End Sub

End Class
