''' <summary>
''' The header of a dialog: an image, a large title and a description below it, an optional link
''' (text and small image, raising <see cref="LinkClick"/>), an optional help link (raising
''' <see cref="HelpClick"/>) and an optional rule along the bottom edge. With AutoSize on it is as
''' tall as its content.
''' </summary>
Friend Class FormHeaderControl2
	Inherits UserControl

	Private Const Gap As Integer = 8

	Private ReadOnly _picture As New PictureBox()
	Private ReadOnly _title As New Label()
	Private ReadOnly _description As New Label()
	Private ReadOnly _link As New LinkLabel()
	Private ReadOnly _help As New LinkLabel()
	Private ReadOnly _rule As New Panel()
	Private _linkVisible As Boolean

	Public Sub New()
		MyBase.New()
		Me.SuspendLayout()
		Me.BackColor = Color.White
		Me._picture.SizeMode = PictureBoxSizeMode.AutoSize
		Me._picture.BackColor = Color.Transparent
		Me._title.AutoSize = False
		Me._title.BackColor = Color.Transparent
		Me._title.Font = New Font(Me.Font.FontFamily, 18.0!, FontStyle.Bold)
		Me._description.AutoSize = False
		Me._description.BackColor = Color.Transparent
		Me._link.AutoSize = True
		Me._link.Visible = False
		Me._link.ImageAlign = ContentAlignment.MiddleLeft
		Me._link.TextAlign = ContentAlignment.MiddleLeft
		Me._help.AutoSize = True
		Me._help.Text = "?"
		Me._help.Visible = False
		Me._rule.Height = 1
		Me._rule.BackColor = SystemColors.ControlDark
		Me._rule.Visible = False
		AddHandler Me._link.LinkClicked, Sub(s, e) Me.OnLinkClick(EventArgs.Empty)
		AddHandler Me._help.LinkClicked, Sub(s, e) Me.OnHelpClick(EventArgs.Empty)
		Me.Controls.AddRange(New Control() {Me._picture, Me._title, Me._description, Me._link, Me._help, Me._rule})
		Me.ResumeLayout(False)
	End Sub

	''' <summary>Raised when the help link is clicked.</summary>
	Public Event HelpClick As EventHandler

	''' <summary>Raised when the link below the description is clicked.</summary>
	Public Event LinkClick As EventHandler

	''' <summary>The title.</summary>
	Public Property Title As String
		Get
			Return Me._title.Text
		End Get
		Set(ByVal value As String)
			Me._title.Text = value
			Me.RefreshLayout()
		End Set
	End Property

	''' <summary>The font of the title.</summary>
	Public Property TitleFont As Font
		Get
			Return Me._title.Font
		End Get
		Set(ByVal value As Font)
			Me._title.Font = value
			Me.RefreshLayout()
		End Set
	End Property

	''' <summary>The text below the title.</summary>
	Public Property Description As String
		Get
			Return Me._description.Text
		End Get
		Set(ByVal value As String)
			Me._description.Text = value
			Me.RefreshLayout()
		End Set
	End Property

	''' <summary>The image beside the title.</summary>
	Public Property Image As Image
		Get
			Return Me._picture.Image
		End Get
		Set(ByVal value As Image)
			Me._picture.Image = value
			Me.RefreshLayout()
		End Set
	End Property

	''' <summary>The text of the link below the description.</summary>
	Public Property LinkText As String
		Get
			Return Me._link.Text
		End Get
		Set(ByVal value As String)
			Me._link.Text = value
			Me.RefreshLayout()
		End Set
	End Property

	''' <summary>The small image before the link text.</summary>
	Public Property LinkImage As Image
		Get
			Return Me._link.Image
		End Get
		Set(ByVal value As Image)
			Me._link.Image = value
			Me._link.Padding = If(value Is Nothing, Padding.Empty, New Padding(value.Width + 2, 0, 0, 0))
			Me.RefreshLayout()
		End Set
	End Property

	''' <summary>Whether the link shows.</summary>
	Public Property LinkVisible As Boolean
		Get
			Return Me._linkVisible
		End Get
		Set(ByVal value As Boolean)
			Me._linkVisible = value
			Me._link.Visible = value
			Me.RefreshLayout()
		End Set
	End Property

	''' <summary>Whether the help link shows.</summary>
	Public Property ShowHelp As Boolean
		Get
			Return Me._help.Visible
		End Get
		Set(ByVal value As Boolean)
			Me._help.Visible = value
			Me.RefreshLayout()
		End Set
	End Property

	''' <summary>Whether a rule is drawn along the bottom edge.</summary>
	Public Property ShowHr As Boolean
		Get
			Return Me._rule.Visible
		End Get
		Set(ByVal value As Boolean)
			Me._rule.Visible = value
			Me.RefreshLayout()
		End Set
	End Property

	Protected Overridable Sub OnHelpClick(ByVal e As EventArgs)
		RaiseEvent HelpClick(Me, e)
	End Sub

	Protected Overridable Sub OnLinkClick(ByVal e As EventArgs)
		RaiseEvent LinkClick(Me, e)
	End Sub

	Private Sub RefreshLayout()
		Me.PerformLayout()
		If Me.AutoSize AndAlso Me.Parent IsNot Nothing Then Me.Parent.PerformLayout()
		Me.Invalidate()
	End Sub

	''' <summary>The left edge of the texts: after the image, if there is one.</summary>
	Private ReadOnly Property TextLeft As Integer
		Get
			Return Gap + If(Me._picture.Image Is Nothing, 0, Me._picture.Image.Width + Gap)
		End Get
	End Property

	Private Function TextWidth(ByVal width As Integer) As Integer
		Dim helpWidth As Integer = If(Me._help.Visible, Me._help.PreferredSize.Width + Gap, 0)
		Return Math.Max(1, width - Me.TextLeft - Gap - helpWidth)
	End Function

	Private Shared Function MeasureHeight(ByVal label As Label, ByVal width As Integer) As Integer
		If String.IsNullOrEmpty(label.Text) Then Return 0
		Return TextRenderer.MeasureText(label.Text, label.Font, New Size(width, Integer.MaxValue), TextFormatFlags.WordBreak).Height
	End Function

	''' <summary>The height the header needs at a width.</summary>
	Private Function ContentHeight(ByVal width As Integer) As Integer
		Dim textWidth As Integer = Me.TextWidth(width)
		Dim height As Integer = Gap + MeasureHeight(Me._title, textWidth)
		Dim descriptionHeight As Integer = MeasureHeight(Me._description, textWidth)
		If descriptionHeight > 0 Then height += 2 + descriptionHeight
		If Me._link.Visible Then height += 2 + Me._link.PreferredSize.Height
		height += Gap
		If Me._picture.Image IsNot Nothing Then height = Math.Max(height, Me._picture.Image.Height + 2 * Gap)
		If Me._rule.Visible Then height += 1
		Return height
	End Function

	Public Overrides Function GetPreferredSize(ByVal proposedSize As Size) As Size
		Dim width As Integer = If(proposedSize.Width > 1 AndAlso proposedSize.Width < Integer.MaxValue, proposedSize.Width, Me.Width)
		Return New Size(width, Me.ContentHeight(width))
	End Function

	Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
		MyBase.OnLayout(e)
		Dim textLeft As Integer = Me.TextLeft
		Dim textWidth As Integer = Me.TextWidth(Me.Width)
		Me._picture.Location = New Point(Gap, Gap)
		Dim top As Integer = Gap
		Dim titleHeight As Integer = MeasureHeight(Me._title, textWidth)
		Me._title.SetBounds(textLeft, top, textWidth, titleHeight)
		top += titleHeight
		Dim descriptionHeight As Integer = MeasureHeight(Me._description, textWidth)
		If descriptionHeight > 0 Then top += 2
		Me._description.SetBounds(textLeft, top, textWidth, descriptionHeight)
		top += descriptionHeight
		If Me._link.Visible Then Me._link.Location = New Point(textLeft, top + 2)
		If Me._help.Visible Then Me._help.Location = New Point(Me.Width - Gap - Me._help.PreferredSize.Width, Gap)
		Me._rule.SetBounds(0, Me.Height - 1, Me.Width, 1)
	End Sub

	Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
		MyBase.OnFontChanged(e)
		Me.RefreshLayout()
	End Sub

	Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
		MyBase.OnSizeChanged(e)
		Me.PerformLayout()
	End Sub

End Class
