''' <summary>
''' Runs an optional callback on the first Dispose only. Later calls do nothing.
''' </summary>
Friend Class DisposableAction
    Implements IDisposable

#Region "Implementation"

    Private ReadOnly _callOnDispose As Action

    ''' <summary>
    ''' Without a callback this is a disposable that does nothing.
    ''' </summary>
    Public Sub New(Optional ByVal callOnDispose As Action = Nothing)
        Me._callOnDispose = callOnDispose
    End Sub

    ''' <summary>
    ''' The collection is captured, not copied, so items added before Dispose are disposed as well.
    ''' </summary>
    Public Sub New(ByVal children As ICollection(Of IDisposable))
        ArgumentGuard.IsNotNull(children, "children")

        Me._callOnDispose = Sub()
                                Me.Dispose(children)
                            End Sub
    End Sub

    ''' <remarks> Attempt to dispose is made for each item in the collection. </remarks>
    Private Sub Dispose(ByVal children As ICollection(Of IDisposable))
        ' Items are disposed in the collection's enumeration order.
        For Each disp In children
            disp.Dispose()
        Next
    End Sub

#Region "IDisposable"

    ''' <summary> Called from IDisposable.Dispose() and Dispose(). Assures that anything will be done
    ''' once, even if called more than once regardless disposing composition is specified. </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Me._disposed Then
            Return
        End If

        If disposing Then
            ' Dispose the children
            If Me._callOnDispose IsNot Nothing Then
                Me._callOnDispose()
            End If
        End If

        ' This is set after the callback. If the callback throws, a later Dispose runs it again.
        Me._disposed = True
    End Sub

    Private _disposed As Boolean

    Public Sub Dispose() Implements IDisposable.Dispose
        Me.Dispose(True)

        GC.SuppressFinalize(Me)
    End Sub

#End Region

#End Region

End Class
