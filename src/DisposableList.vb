''' <summary>
''' Non-null list of disposables that disposes its items once, last added first. Each round
''' snapshots the items in reverse, clears the list and only then disposes the snapshot, so entries
''' an item adds while disposing are handled in a later round. The loop ends when the list stays
''' empty, and _disposed makes later Dispose calls do nothing.
''' </summary>
Friend Class DisposableList
    Inherits NonNullList(Of IDisposable)
    Implements IDisposable

    Private _disposed As Boolean

    Public Sub New(Optional ByVal items As IEnumerable(Of IDisposable) = Nothing)
        MyBase.New(items)
    End Sub

    ''' <summary> Disposes the items in reverse order of their addition. </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me._disposed Then
            If disposing Then
                While 0 < Me._decorated.Count
                    Dim items = CollectionHelper.CreateList(ListHelpers.AsReversed(Me._decorated))
                    Me._decorated.Clear()

                    For Each item As IDisposable In items
                        item.Dispose()
                    Next
                End While
            End If
        End If

        Me._disposed = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Me.Dispose(True)

        GC.SuppressFinalize(Me)
    End Sub

End Class
