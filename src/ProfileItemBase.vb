''' <summary>
''' A small card of a person or an account: a picture, a name as title and a line below it. Id
''' holds the id of what the card shows.
''' </summary>
Friend Class ProfileItemBase
	Inherits FormHeaderControl2

	Public Sub New()
		MyBase.New()
		Me.BackColor = Color.Transparent
		Me.TitleFont = New Font(Me.Font.FontFamily, 10.0!, FontStyle.Bold)
	End Sub

	''' <summary>The id of the person or account shown.</summary>
	Public Property Id As Object

End Class
