''' <summary>
''' The plain change handlers of settings maps. This part waits for AttachmentEventArgs, the event
''' data of ChangedHandler.
''' </summary>
Partial Friend NotInheritable Class SettingsStore

	''' <summary>
	''' Registers a handler that is called after each change of the map under the key, whichever
	''' entry changed.
	''' </summary>
	Public Sub AddChangedHandler(ByVal key As String, ByVal handler As ChangedHandler)
		Me.AddHandlerFor(key, handler)
	End Sub

	''' <summary>Ends a registration made with AddChangedHandler and the same delegate.</summary>
	Public Sub RemoveChangedHandler(ByVal key As String, ByVal handler As ChangedHandler)
		Me.RemoveHandlerFor(key, handler)
	End Sub

	''' <summary>
	''' Calls the plain handlers of the map. They learn only that the map changed, so they get
	''' no event data; the entry is told to the map handlers.
	''' </summary>
	Private Sub OnMapChanged(ByVal mapKey As String)
		For Each handler As [Delegate] In Me.HandlersOf(mapKey)
			Dim typed As ChangedHandler = TryCast(handler, ChangedHandler)
			If typed IsNot Nothing Then typed(Me, Nothing)
		Next
	End Sub

End Class
