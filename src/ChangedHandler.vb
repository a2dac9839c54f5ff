''' <summary>
''' Handles a change of a settings map as a whole, without telling which entry changed. It is
''' registered with SettingsStore.AddChangedHandler under the map's key.
''' </summary>
Friend Delegate Sub ChangedHandler(ByVal sender As Object, ByVal e As AttachmentEventArgs)
