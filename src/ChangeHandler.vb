''' <summary>
''' Handles a batch of per-key count changes.
''' </summary>
Friend Delegate Sub ChangeHandler(Of TKey)(ByVal sender As Object, ByVal e As DictionaryEventArgs(Of TKey))
