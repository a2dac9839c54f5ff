''' <summary>
''' Holds a single private shared method, Noop, whose body is empty.
''' </summary>
Friend Class [Module]

    ' =========================================================================
    Private Shared Sub Noop()
    End Sub

End Class
