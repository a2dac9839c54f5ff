' Stand-in for the DevExpress library (DevExpress.XtraEditors: form, label, button, radio group and
' image list box), written from this program's calls on plain Windows Forms.

Imports System.Text.RegularExpressions
Imports DevExpress.Utils
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

#Region "Enums"

	''' <summary>
	''' How a label sizes itself to its text.
	''' </summary>
	Public Enum LabelAutoSizeMode
		[Default] = 0
		None = 1
		Horizontal = 2
		Vertical = 3
	End Enum

	''' <summary>
	''' Where a label's image sits beside its text.
	''' </summary>
	Public Enum ImageAlignToText
		None = 0
		LeftTop = 1
		LeftCenter = 2
		LeftBottom = 3
		RightTop = 4
		RightCenter = 5
		RightBottom = 6
		TopLeft = 7
		TopCenter = 8
		TopRight = 9
		BottomLeft = 10
		BottomCenter = 11
		BottomRight = 12
	End Enum

	''' <summary>
	''' Where a button's image sits.
	''' </summary>
	Public Enum ImageLocation
		[Default] = 0
		TopLeft = 1
		TopCenter = 2
		TopRight = 3
		MiddleLeft = 4
		MiddleCenter = 5
		MiddleRight = 6
		BottomLeft = 7
		BottomCenter = 8
		BottomRight = 9
	End Enum

#End Region

#Region "Form"

	''' <summary>
	''' A form with an appearance (background, font, text colour) and a drawing style.
	''' </summary>
	Public Class XtraForm
		Inherits Form

		Public Sub New()
			AddHandler Me.Appearance.Changed, Sub(s, e) Me.Appearance.ApplyTo(Me)
		End Sub

		''' <summary>The form's look.</summary>
		Public ReadOnly Property Appearance As New AppearanceObject()

		''' <summary>The form's drawing style.</summary>
		Public ReadOnly Property LookAndFeel As New UserLookAndFeel()

	End Class

#End Region

#Region "Label"

	''' <summary>
	''' A label. Its appearance sets font, colours, wrapping and alignment; with
	''' <see cref="AllowHtmlString"/> the text's tags are left out when it is drawn; with
	''' <see cref="AutoSizeMode"/> Vertical it keeps its width and grows to fit the wrapped text.
	''' </summary>
	Public Class LabelControl
		Inherits Label

		Private _allowHtml As Boolean
		Private _autoSizeMode As LabelAutoSizeMode = LabelAutoSizeMode.Default
		Private _imageAlignToText As ImageAlignToText = ImageAlignToText.None
		Private _sizing As Boolean

		Public Sub New()
			MyBase.AutoSize = False
			Me.SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
			AddHandler Me.Appearance.Changed, AddressOf Me.OnAppearanceChanged
		End Sub

		''' <summary>The label's look.</summary>
		Public ReadOnly Property Appearance As New AppearanceObject()

		''' <summary>Whether the text holds tags such as &lt;b&gt; that are not drawn.</summary>
		Public Property AllowHtmlString As Boolean
			Get
				Return Me._allowHtml
			End Get
			Set(value As Boolean)
				Me._allowHtml = value
				Me.UpdateSize()
				Me.Invalidate()
			End Set
		End Property

		''' <summary>Whether the tool tip text holds tags.</summary>
		Public Property AllowHtmlTextInToolTip As DefaultBoolean = DefaultBoolean.Default

		''' <summary>How the label sizes itself to its text.</summary>
		Public Property AutoSizeMode As LabelAutoSizeMode
			Get
				Return Me._autoSizeMode
			End Get
			Set(value As LabelAutoSizeMode)
				Me._autoSizeMode = value
				Me.UpdateSize()
			End Set
		End Property

		''' <summary>Where the appearance's image sits beside the text.</summary>
		Public Property ImageAlignToText As ImageAlignToText
			Get
				Return Me._imageAlignToText
			End Get
			Set(value As ImageAlignToText)
				Me._imageAlignToText = value
				Me.UpdateSize()
				Me.Invalidate()
			End Set
		End Property

		''' <summary>True while a designer hosts the label.</summary>
		Public ReadOnly Property IsDesignMode As Boolean
			Get
				Return Me.DesignMode
			End Get
		End Property

		''' <summary>The text as drawn: without tags when <see cref="AllowHtmlString"/> is on.</summary>
		Protected ReadOnly Property DisplayText As String
			Get
				Dim text As String = If(Me.Text, String.Empty)
				If Not Me._allowHtml Then Return text
				text = Regex.Replace(text, "<br\s*/?>", Environment.NewLine, RegexOptions.IgnoreCase)
				text = Regex.Replace(text, "<[^>]*>", String.Empty)
				Return System.Net.WebUtility.HtmlDecode(text)
			End Get
		End Property

		Private Sub OnAppearanceChanged(sender As Object, e As EventArgs)
			Me.Appearance.ApplyTo(Me)
			Me.UpdateSize()
			Me.Invalidate()
		End Sub

		Private ReadOnly Property WrapsText As Boolean
			Get
				Return Me._autoSizeMode = LabelAutoSizeMode.Vertical OrElse Me.Appearance.TextOptions.WordWrap = WordWrap.Wrap
			End Get
		End Property

		Private Function GetFlags() As TextFormatFlags
			Dim flags As TextFormatFlags = Me.Appearance.GetTextFormatFlags()
			If Me.WrapsText Then flags = flags Or TextFormatFlags.WordBreak
			Return flags
		End Function

		Private ReadOnly Property ImageSpace As Size
			Get
				Dim image As Image = Me.Appearance.Image
				If image Is Nothing OrElse Me._imageAlignToText = ImageAlignToText.None Then Return Size.Empty
				Return New Size(image.Width + 4, image.Height)
			End Get
		End Property

		''' <summary>
		''' Sizes the label to its text as <see cref="AutoSizeMode"/> says.
		''' </summary>
		Private Sub UpdateSize()
			If Me._sizing OrElse Me._autoSizeMode = LabelAutoSizeMode.None Then Return
			Me._sizing = True
			Try
				Dim pad As Size = Me.Padding.Size
				Dim imageSize As Size = Me.ImageSpace
				If Me._autoSizeMode = LabelAutoSizeMode.Vertical Then
					Dim textWidth As Integer = Math.Max(1, Me.Width - pad.Width - imageSize.Width)
					Dim measured As Size = TextRenderer.MeasureText(Me.DisplayText, Me.Font, New Size(textWidth, Integer.MaxValue), Me.GetFlags())
					Me.Height = Math.Max(measured.Height, imageSize.Height) + pad.Height
				Else
					Dim measured As Size = TextRenderer.MeasureText(Me.DisplayText, Me.Font, New Size(Integer.MaxValue, Integer.MaxValue), Me.GetFlags() And Not TextFormatFlags.WordBreak)
					Me.Size = New Size(measured.Width + imageSize.Width + pad.Width, Math.Max(measured.Height, imageSize.Height) + pad.Height)
				End If
			Finally
				Me._sizing = False
			End Try
		End Sub

		Protected Overrides Sub OnTextChanged(e As EventArgs)
			MyBase.OnTextChanged(e)
			Me.UpdateSize()
			Me.Invalidate()
		End Sub

		Protected Overrides Sub OnFontChanged(e As EventArgs)
			MyBase.OnFontChanged(e)
			Me.UpdateSize()
		End Sub

		Protected Overrides Sub OnSizeChanged(e As EventArgs)
			MyBase.OnSizeChanged(e)
			If Me._autoSizeMode = LabelAutoSizeMode.Vertical Then Me.UpdateSize()
		End Sub

		Protected Overrides Sub OnPaddingChanged(e As EventArgs)
			MyBase.OnPaddingChanged(e)
			Me.UpdateSize()
		End Sub

		''' <summary>
		''' Draws the image and the text (without tags when allowed).
		''' </summary>
		Protected Overrides Sub OnPaint(e As PaintEventArgs)
			Dim bounds As Rectangle = Me.ClientRectangle
			bounds = New Rectangle(bounds.X + Me.Padding.Left, bounds.Y + Me.Padding.Top, bounds.Width - Me.Padding.Horizontal, bounds.Height - Me.Padding.Vertical)
			Dim image As Image = Me.Appearance.Image
			If image IsNot Nothing Then
				Dim imageBounds As Rectangle
				Select Case Me._imageAlignToText
					Case ImageAlignToText.None
						imageBounds = New Rectangle(bounds.X, bounds.Y, image.Width, image.Height)
					Case ImageAlignToText.RightTop, ImageAlignToText.RightCenter, ImageAlignToText.RightBottom
						imageBounds = New Rectangle(bounds.Right - image.Width, bounds.Y + (bounds.Height - image.Height) \ 2, image.Width, image.Height)
						bounds.Width -= image.Width + 4
					Case Else
						imageBounds = New Rectangle(bounds.X, bounds.Y + (bounds.Height - image.Height) \ 2, image.Width, image.Height)
						bounds.X += image.Width + 4
						bounds.Width -= image.Width + 4
				End Select
				e.Graphics.DrawImage(image, imageBounds)
			End If
			Dim color As Color = If(Me.Enabled, Me.ForeColor, SystemColors.GrayText)
			TextRenderer.DrawText(e.Graphics, Me.DisplayText, Me.Font, bounds, color, Me.GetFlags())
		End Sub

	End Class

#End Region

#Region "Button"

	''' <summary>
	''' A push button with an appearance and a drawing style.
	''' </summary>
	Public Class SimpleButton
		Inherits Button

		Private _allowFocus As Boolean = True
		Private _imageLocation As ImageLocation = ImageLocation.Default

		Public Sub New()
			AddHandler Me.Appearance.Changed, Sub(s, e) Me.Appearance.ApplyTo(Me)
		End Sub

		''' <summary>The button's look.</summary>
		Public ReadOnly Property Appearance As New AppearanceObject()

		''' <summary>The button's drawing style.</summary>
		Public ReadOnly Property LookAndFeel As New UserLookAndFeel()

		''' <summary>Whether the button can take the keyboard focus.</summary>
		Public Property AllowFocus As Boolean
			Get
				Return Me._allowFocus
			End Get
			Set(value As Boolean)
				Me._allowFocus = value
				Me.SetStyle(ControlStyles.Selectable, value)
				Me.TabStop = value
			End Set
		End Property

		''' <summary>Where the image sits.</summary>
		Public Property ImageLocation As ImageLocation
			Get
				Return Me._imageLocation
			End Get
			Set(value As ImageLocation)
				Me._imageLocation = value
				Select Case value
					Case ImageLocation.TopLeft : Me.ImageAlign = ContentAlignment.TopLeft
					Case ImageLocation.TopCenter : Me.ImageAlign = ContentAlignment.TopCenter
					Case ImageLocation.TopRight : Me.ImageAlign = ContentAlignment.TopRight
					Case ImageLocation.MiddleLeft : Me.ImageAlign = ContentAlignment.MiddleLeft
					Case ImageLocation.MiddleRight : Me.ImageAlign = ContentAlignment.MiddleRight
					Case ImageLocation.BottomLeft : Me.ImageAlign = ContentAlignment.BottomLeft
					Case ImageLocation.BottomCenter : Me.ImageAlign = ContentAlignment.BottomCenter
					Case ImageLocation.BottomRight : Me.ImageAlign = ContentAlignment.BottomRight
					Case Else : Me.ImageAlign = ContentAlignment.MiddleCenter
				End Select
				If value <> ImageLocation.Default AndAlso value <> ImageLocation.MiddleCenter Then
					Me.TextImageRelation = TextImageRelation.ImageBeforeText
				End If
			End Set
		End Property

	End Class

#End Region

#Region "Radio group"

	''' <summary>
	''' A panel of radio buttons, one per choice in <c>Properties.Items</c>, laid out evenly from top
	''' to bottom. <see cref="SelectedIndex"/> and <see cref="EditValue"/> change together and raise
	''' their events.
	''' </summary>
	Public Class RadioGroup
		Inherits Panel
		Implements ISupportInitialize

		Private ReadOnly _buttons As New List(Of RadioButton)
		Private _selectedIndex As Integer = -1
		Private _updating As Boolean

		Public Sub New()
			Me.Properties = New RepositoryItemRadioGroup()
			Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
			AddHandler Me.Properties.Items.Changed, Sub(s, e) Me.MakeButtons()
			AddHandler Me.Properties.Appearance.Changed, Sub(s, e) Me.ApplyAppearance()
			AddHandler Me.Properties.PropertiesChanged, Sub(s, e) Me.ApplyAppearance()
		End Sub

		''' <summary>Raised when the picked choice changes.</summary>
		Public Event SelectedIndexChanged As EventHandler

		''' <summary>Raised when the value changes.</summary>
		Public Event EditValueChanged As EventHandler

		''' <summary>The choices and the look.</summary>
		Public ReadOnly Property Properties As RepositoryItemRadioGroup

		''' <summary>The position of the picked choice; -1 for none.</summary>
		Public Property SelectedIndex As Integer
			Get
				Return Me._selectedIndex
			End Get
			Set(value As Integer)
				If value < -1 OrElse value >= Me.Properties.Items.Count Then value = -1
				If value = Me._selectedIndex Then Return
				Me._selectedIndex = value
				Me._updating = True
				Try
					For i As Integer = 0 To Me._buttons.Count - 1
						Me._buttons(i).Checked = (i = value)
					Next
				Finally
					Me._updating = False
				End Try
				Me.OnSelectedIndexChanged(EventArgs.Empty)
				Me.OnEditValueChanged(EventArgs.Empty)
			End Set
		End Property

		''' <summary>The value of the picked choice; setting it picks the choice with that value.</summary>
		Public Property EditValue As Object
			Get
				If Me._selectedIndex < 0 Then Return Nothing
				Return Me.Properties.Items(Me._selectedIndex).Value
			End Get
			Set(value As Object)
				Me.SelectedIndex = Me.Properties.Items.GetItemIndexByValue(value)
			End Set
		End Property

		Protected Overridable Sub OnSelectedIndexChanged(e As EventArgs)
			RaiseEvent SelectedIndexChanged(Me, e)
		End Sub

		Protected Overridable Sub OnEditValueChanged(e As EventArgs)
			RaiseEvent EditValueChanged(Me, e)
		End Sub

		''' <summary>
		''' Makes one radio button per choice.
		''' </summary>
		Private Sub MakeButtons()
			Me.SuspendLayout()
			For Each button As RadioButton In Me._buttons
				Me.Controls.Remove(button)
				button.Dispose()
			Next
			Me._buttons.Clear()
			For i As Integer = 0 To Me.Properties.Items.Count - 1
				Dim item As RadioGroupItem = Me.Properties.Items(i)
				Dim button As New RadioButton()
				button.AutoSize = False
				button.Text = item.Description
				button.Enabled = item.Enabled
				button.Checked = (i = Me._selectedIndex)
				button.Tag = i
				AddHandler button.CheckedChanged, AddressOf Me.OnButtonCheckedChanged
				Me._buttons.Add(button)
				Me.Controls.Add(button)
			Next
			If Me._selectedIndex >= Me._buttons.Count Then Me._selectedIndex = -1
			Me.ApplyAppearance()
			Me.ResumeLayout()
			Me.PerformLayout()
		End Sub

		Private Sub OnButtonCheckedChanged(sender As Object, e As EventArgs)
			If Me._updating Then Return
			Dim button As RadioButton = DirectCast(sender, RadioButton)
			If button.Checked Then Me.SelectedIndex = CInt(button.Tag)
		End Sub

		Private Sub ApplyAppearance()
			Dim font As Font = Me.Properties.Appearance.Font
			If font IsNot Nothing Then Me.Font = font
			Me.Properties.Appearance.ApplyTo(Me)
			Me.BorderStyle = If(Me.Properties.BorderStyle = BorderStyles.NoBorder, System.Windows.Forms.BorderStyle.None, System.Windows.Forms.BorderStyle.FixedSingle)
			For i As Integer = 0 To Me._buttons.Count - 1
				Me._buttons(i).Text = Me.Properties.Items(i).Description
				Me._buttons(i).Enabled = Me.Properties.Items(i).Enabled
			Next
		End Sub

		''' <summary>
		''' Spreads the radio buttons evenly over the height.
		''' </summary>
		Protected Overrides Sub OnLayout(e As LayoutEventArgs)
			MyBase.OnLayout(e)
			If Me._buttons.Count = 0 Then Return
			Dim area As Rectangle = Me.DisplayRectangle
			Dim columns As Integer = Math.Max(1, Me.Properties.Columns)
			Dim rows As Integer = CInt(Math.Ceiling(Me._buttons.Count / columns))
			Dim rowHeight As Integer = Math.Max(Me.Font.Height + 6, area.Height \ Math.Max(1, rows))
			Dim columnWidth As Integer = area.Width \ columns
			For i As Integer = 0 To Me._buttons.Count - 1
				Dim row As Integer = i \ columns
				Dim column As Integer = i Mod columns
				Me._buttons(i).SetBounds(area.X + column * columnWidth + 2, area.Y + row * rowHeight, columnWidth - 4, Math.Min(rowHeight, Me.Font.Height + 8))
			Next
		End Sub

		Public Sub BeginInit() Implements ISupportInitialize.BeginInit
		End Sub

		Public Sub EndInit() Implements ISupportInitialize.EndInit
		End Sub

	End Class

#End Region

#Region "Image list box"

	''' <summary>
	''' A list box whose entries show an image from <see cref="ImageList"/> before their text. An
	''' entry's image is its <c>ImageIndex</c> (an <see cref="ImageListBoxItem"/>), or with a data
	''' source the member named by <see cref="ImageIndexMember"/>.
	''' </summary>
	Public Class ImageListBoxControl
		Inherits ListBox
		Implements ISupportInitialize

		Private _imageList As ImageList

		Public Sub New()
			Me.DrawMode = DrawMode.OwnerDrawFixed
			Me.IntegralHeight = False
			AddHandler Me.Appearance.Changed, Sub(s, e) Me.Appearance.ApplyTo(Me)
		End Sub

		''' <summary>The list's look.</summary>
		Public ReadOnly Property Appearance As New AppearanceObject()

		''' <summary>The images the entries show.</summary>
		Public Property ImageList As ImageList
			Get
				Return Me._imageList
			End Get
			Set(value As ImageList)
				Me._imageList = value
				If value IsNot Nothing Then Me.ItemHeight = Math.Max(Me.ItemHeight, value.ImageSize.Height + 2)
				Me.Invalidate()
			End Set
		End Property

		''' <summary>With a data source, the member that gives an entry's image number.</summary>
		Public Property ImageIndexMember As String = String.Empty

		''' <summary>
		''' The size that shows every entry without scrolling.
		''' </summary>
		Public Function CalcBestSize() As Size
			Dim width As Integer = 0
			For i As Integer = 0 To Me.Items.Count - 1
				width = Math.Max(width, TextRenderer.MeasureText(Me.GetItemText(Me.Items(i)), Me.Font).Width)
			Next
			Dim imageWidth As Integer = If(Me._imageList Is Nothing, 0, Me._imageList.ImageSize.Width + 4)
			Dim border As Integer = Me.Height - Me.ClientSize.Height
			Return New Size(width + imageWidth + border + 4, Me.ItemHeight * Me.Items.Count + border)
		End Function

		''' <summary>Scrolls so that the entry at this position shows.</summary>
		Public Sub MakeItemVisible(index As Integer)
			If index < 0 OrElse index >= Me.Items.Count Then Return
			Dim visibleCount As Integer = Math.Max(1, Me.ClientSize.Height \ Math.Max(1, Me.ItemHeight))
			If index < Me.TopIndex Then
				Me.TopIndex = index
			ElseIf index >= Me.TopIndex + visibleCount Then
				Me.TopIndex = index - visibleCount + 1
			End If
		End Sub

		Private Function GetImageIndex(entry As Object) As Integer
			Dim listItem As ImageListBoxItem = TryCast(entry, ImageListBoxItem)
			If listItem IsNot Nothing Then Return listItem.ImageIndex
			If entry IsNot Nothing AndAlso Not String.IsNullOrEmpty(Me.ImageIndexMember) Then
				Dim prop As PropertyDescriptor = TypeDescriptor.GetProperties(entry).Find(Me.ImageIndexMember, True)
				If prop IsNot Nothing Then
					Dim value As Object = prop.GetValue(entry)
					If value IsNot Nothing AndAlso IsNumeric(value) Then Return CInt(value)
				End If
			End If
			Return -1
		End Function

		''' <summary>
		''' Draws an entry: its image, then its text.
		''' </summary>
		Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
			e.DrawBackground()
			If e.Index >= 0 AndAlso e.Index < Me.Items.Count Then
				Dim entry As Object = Me.Items(e.Index)
				Dim textBounds As Rectangle = e.Bounds
				Dim imageIndex As Integer = Me.GetImageIndex(entry)
				If Me._imageList IsNot Nothing Then
					If imageIndex >= 0 AndAlso imageIndex < Me._imageList.Images.Count Then
						Dim image As Image = Me._imageList.Images(imageIndex)
						e.Graphics.DrawImage(image, e.Bounds.X + 2, e.Bounds.Y + (e.Bounds.Height - image.Height) \ 2, image.Width, image.Height)
					End If
					textBounds.X += Me._imageList.ImageSize.Width + 4
					textBounds.Width -= Me._imageList.ImageSize.Width + 4
				End If
				Dim selected As Boolean = (e.State And DrawItemState.Selected) = DrawItemState.Selected
				Dim color As Color = If(selected, SystemColors.HighlightText, Me.ForeColor)
				TextRenderer.DrawText(e.Graphics, Me.GetItemText(entry), e.Font, textBounds, color, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.NoPrefix)
			End If
			e.DrawFocusRectangle()
		End Sub

		Public Sub BeginInit() Implements ISupportInitialize.BeginInit
		End Sub

		Public Sub EndInit() Implements ISupportInitialize.EndInit
		End Sub

	End Class

#End Region

End Namespace
