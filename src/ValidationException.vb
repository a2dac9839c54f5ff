''' <summary>
''' A <see cref="DatabaseException" /> that signals a validation failure.
''' </summary>
''' <remarks></remarks>
Friend Class ValidationException : Inherits DatabaseException


    ''' <summary>
    ''' Creates a new <see cref="ValidationException" /> instance.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Creates a new <see cref="ValidationException"/> instance.
    ''' </summary>
    ''' <param name="message">The detailed error message.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal message As String)
        ' Derives from DatabaseException, so a handler that catches DatabaseException also catches
        ' validation failures.
        MyBase.New(message)
    End Sub

    ''' <summary>
    ''' Creates a new <see cref="ValidationException" /> object.
    ''' </summary>
    ''' <param name="message">The detailed error message.</param>
    ''' <param name="inner">The inner exception.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal message As String, ByVal inner As Exception)
        MyBase.New(message, inner)
    End Sub

End Class
