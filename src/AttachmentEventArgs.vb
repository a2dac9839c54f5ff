''' <summary>
''' The event data of a change of a settings map or of the attachment list (ChangedHandler). It
''' carries nothing: the handler learns only that something changed.
''' </summary>
Friend NotInheritable Class AttachmentEventArgs
	Inherits EventArgs
End Class
