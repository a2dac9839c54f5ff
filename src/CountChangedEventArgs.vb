''' <summary>
''' Event data that holds a count after a change and the signed change, so the count before can be
''' worked out by subtraction.
''' </summary>
Friend Class CountChangedEventArgs
    Inherits EventArgs

    Public ReadOnly CountAfter As Integer
    ''' <summary>
    ''' Signed, so it is negative when the count fell.
    ''' </summary>
    Public ReadOnly Delta As Integer

    ''' <summary>
    ''' Derived: after 7 with delta -2 gives before 9.
    ''' </summary>
    Public ReadOnly Property CountBefore As Integer
        Get
            Return CountAfter - Delta
        End Get
    End Property

    Public Sub New(ByVal after As Integer, ByVal change As Integer)
        CountAfter = after
        Delta = change
    End Sub
End Class
