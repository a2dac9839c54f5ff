''' <summary>
''' The template label's token event under the name the storage wizard handles.
''' </summary>
Partial Friend Class TemplateLabel

	''' <summary>The same event as TokenReplacing: raised for each token while the label renders.</summary>
	Public Custom Event a As EventHandler(Of LabelEventArgs)
		AddHandler(ByVal value As EventHandler(Of LabelEventArgs))
			AddHandler Me.TokenReplacing, value
		End AddHandler
		RemoveHandler(ByVal value As EventHandler(Of LabelEventArgs))
			RemoveHandler Me.TokenReplacing, value
		End RemoveHandler
		RaiseEvent(ByVal sender As Object, ByVal e As LabelEventArgs)
			Me.OnTokenReplacing(e)
		End RaiseEvent
	End Event

End Class
