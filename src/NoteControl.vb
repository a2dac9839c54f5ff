''' <summary>
''' A sticky note: a small window on the desktop that shows a task in the task's colour.
''' </summary>
Friend Class NoteControl
	Inherits Form

	Private _itemColorARGB As Integer = Color.LightYellow.ToArgb()

	Public Sub New()
		Me.FormBorderStyle = FormBorderStyle.SizableToolWindow
		Me.ShowInTaskbar = False
		Me.StartPosition = FormStartPosition.Manual
		Me.Size = New Size(241, 120)
		Me.BackColor = Color.FromArgb(Me._itemColorARGB)
	End Sub

	''' <summary>The note's colour as an ARGB value; setting it repaints the note, even with the same value.</summary>
	Public Property ItemColorARGB As Integer
		Get
			Return Me._itemColorARGB
		End Get
		Set(ByVal value As Integer)
			Me._itemColorARGB = value
			Me.BackColor = Color.FromArgb(255, Color.FromArgb(value))
			Me.Invalidate()
		End Set
	End Property

End Class
