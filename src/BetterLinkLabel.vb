''' <summary>
''' A link that shows or hides a part of a dialog: each click flips <see cref="Expanded"/> and
''' raises <see cref="CheckedChanged"/>; an arrow before the text shows the state.
''' </summary>
Friend Class BetterLinkLabel
	Inherits LinkLabel

	Private _expanded As Boolean

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>Raised when <see cref="Expanded"/> changes.</summary>
	Public Event CheckedChanged As EventHandler

	''' <summary>Whether the part the link stands for is shown.</summary>
	Public Property Expanded As Boolean
		Get
			Return Me._expanded
		End Get
		Set(ByVal value As Boolean)
			If value = Me._expanded Then Return
			Me._expanded = value
			Me.Invalidate()
			RaiseEvent CheckedChanged(Me, EventArgs.Empty)
		End Set
	End Property

	Protected Overrides Sub OnLinkClicked(ByVal e As LinkLabelLinkClickedEventArgs)
		Me.Expanded = Not Me._expanded
		MyBase.OnLinkClicked(e)
	End Sub

	''' <summary>Draws a small triangle in the left padding: pointing down when expanded, right when not.</summary>
	Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
		MyBase.OnPaint(e)
		If Me.Padding.Left < 8 OrElse Me.Image IsNot Nothing Then Return
		Dim size As Integer = Math.Min(8, Me.Padding.Left - 2)
		Dim x As Integer = (Me.Padding.Left - size) \ 2
		Dim y As Integer = (Me.Height - size) \ 2
		Dim points As Point() = If(Me._expanded,
			New Point() {New Point(x, y), New Point(x + size, y), New Point(x + size \ 2, y + size)},
			New Point() {New Point(x, y), New Point(x + size, y + size \ 2), New Point(x, y + size)})
		Using brush As New SolidBrush(Me.LinkColor)
			e.Graphics.FillPolygon(brush, points)
		End Using
	End Sub

End Class
