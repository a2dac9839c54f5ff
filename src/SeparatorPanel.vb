''' <summary>
''' A thin line that separates the parts of a dialog; its colour is its back colour.
''' </summary>
Friend Class SeparatorPanel
	Inherits Panel

	Public Sub New()
		MyBase.New()
		Me.BackColor = SystemColors.ControlDark
		Me.Height = 1
	End Sub

End Class
