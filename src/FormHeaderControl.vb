''' <summary>
''' The older header of a dialog: a header text, a sub text and a picture. It is the same control
''' as <see cref="FormHeaderControl2"/> under the older property names.
''' </summary>
Friend Class FormHeaderControl
	Inherits FormHeaderControl2

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>The title.</summary>
	Public Property HeaderText As String
		Get
			Return Me.Title
		End Get
		Set(ByVal value As String)
			Me.Title = value
		End Set
	End Property

	''' <summary>The text below the title.</summary>
	Public Property SubText As String
		Get
			Return Me.Description
		End Get
		Set(ByVal value As String)
			Me.Description = value
		End Set
	End Property

	''' <summary>The image beside the title.</summary>
	Public Property Picture As Image
		Get
			Return Me.Image
		End Get
		Set(ByVal value As Image)
			Me.Image = value
		End Set
	End Property

	''' <summary>Whether the help link shows.</summary>
	Public Property ShowHelpLabel As Boolean
		Get
			Return Me.ShowHelp
		End Get
		Set(ByVal value As Boolean)
			Me.ShowHelp = value
		End Set
	End Property

End Class
