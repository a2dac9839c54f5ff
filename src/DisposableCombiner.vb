''' <summary>
''' Merges disposables into one. With deferEnumeration the sequence is read only at disposal, in
''' reverse order. Otherwise DisposableList copies it at once, so a Nothing item throws immediately
''' and later changes to the source are ignored.
''' </summary>
Friend Module DisposableCombiner

    Public Function CombineDisposables(ByVal disposables As IEnumerable(Of IDisposable), Optional ByVal deferEnumeration As Boolean = False) As IDisposable
        If deferEnumeration Then
            Return New DisposableAction(Sub()
                                            For Each disposable In disposables.Reverse()
                                                disposable.Dispose()
                                            Next
                                        End Sub)
        Else
            Return New DisposableList(disposables)
        End If
    End Function

End Module
