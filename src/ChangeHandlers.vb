''' <summary>
''' Handles a suspend or resume notice.
''' </summary>
Friend Delegate Sub ChangeEventHandler(ByVal sender As Object, ByVal e As SuspendStateEventArgs)

''' <summary>
''' Handles a change of a counter's sum.
''' </summary>
Friend Delegate Sub CountChangedHandler(ByVal sender As Object, ByVal e As CountChangedEventArgs)

''' <summary>
''' Handles a batch of row changes of a table.
''' </summary>
Friend Delegate Sub RowsChangedHandler(Of TKey, TRow)(ByVal sender As Object, ByVal changes As ChangeSet2(Of TKey, TRow))

''' <summary>
''' Handles a change of one node of a mapping.
''' </summary>
Friend Delegate Sub NodeChangeHandler(Of TKey, TValue)(ByVal sender As Object, ByVal e As MappingEntry(Of TKey, TValue))

''' <summary>
''' Handles a change pair sent by a tree node.
''' </summary>
Friend Delegate Sub NodeHandler(Of T)(ByVal sender As Object, ByVal e As NodeEventArgs(Of T))
