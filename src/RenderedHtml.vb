''' <summary>A tree item rendered as HTML for the export: the opening of its block (a) and the rest (b).</summary>
Friend MustInherit Class RenderedHtml

	Private ReadOnly _head As String
	Private ReadOnly _body As String

	Protected Sub New(ByVal head As String, ByVal body As String)
		Me._head = head
		Me._body = body
	End Sub

	Public ReadOnly Property a As String
		Get
			Return Me._head
		End Get
	End Property

	Public ReadOnly Property b As String
		Get
			Return Me._body
		End Get
	End Property

End Class
