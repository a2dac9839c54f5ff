''' <summary>
''' Event data carrying two values of the same type
''' </summary>
Friend Class PairEventArgs(Of T)
    Inherits EventArgs

    Public ReadOnly First As T
    Public ReadOnly Second As T

    ''' <summary>
    ''' Either value left out is Nothing.
    ''' </summary>
    Public Sub New(Optional firstValue As T = Nothing, Optional secondValue As T = Nothing)
        First = firstValue
        Second = secondValue
    End Sub

End Class

''' <summary>
''' Event data carrying a change pair of a node
''' </summary>
Friend Class NodeEventArgs(Of T)
    Inherits EventArgs

    Public ReadOnly Node As ChangePair(Of T)

    Public Sub New(pair As ChangePair(Of T))
        ArgumentGuard.c(pair, StringTable.a(83813))
        Node = pair
    End Sub

    ''' <summary>
    ''' Builds new event args from the retyped pair, and this instance is left as it is.
    ''' </summary>
    Public Function Retype(Of TOther)() As NodeEventArgs(Of TOther)
        Return New NodeEventArgs(Of TOther)(Node.a(Of TOther)())
    End Function

End Class
