' Stand-in for the DevExpress library (DevExpress.Utils appearance types and DevExpress.LookAndFeel),
' written from this program's calls on plain Windows Forms.

Namespace DevExpress.Utils

	''' <summary>
	''' A three-way switch: on, off, or left to the default.
	''' </summary>
	Public Enum DefaultBoolean
		[True] = 0
		[False] = 1
		[Default] = 2
	End Enum

	''' <summary>
	''' Where text sits from top to bottom.
	''' </summary>
	Public Enum VertAlignment
		[Default] = 0
		Top = 1
		Center = 2
		Bottom = 3
	End Enum

	''' <summary>
	''' Where text sits from left to right.
	''' </summary>
	Public Enum HorzAlignment
		[Default] = 0
		Near = 1
		Center = 2
		Far = 3
	End Enum

	''' <summary>
	''' Whether long text breaks onto more lines.
	''' </summary>
	Public Enum WordWrap
		[Default] = 0
		Wrap = 1
		NoWrap = 2
	End Enum

	''' <summary>
	''' Which of the appearance's values are in use.
	''' </summary>
	Public Class AppearanceOptions

		Private ReadOnly _owner As AppearanceObject

		Friend Sub New(owner As AppearanceObject)
			Me._owner = owner
		End Sub

		Private _useFont As Boolean
		Private _useForeColor As Boolean
		Private _useBackColor As Boolean
		Private _useTextOptions As Boolean
		Private _useImage As Boolean

		''' <summary>The appearance's font is used.</summary>
		Public Property UseFont As Boolean
			Get
				Return Me._useFont
			End Get
			Set(value As Boolean)
				Me._useFont = value
				Me._owner.RaiseChanged()
			End Set
		End Property

		''' <summary>The appearance's text colour is used.</summary>
		Public Property UseForeColor As Boolean
			Get
				Return Me._useForeColor
			End Get
			Set(value As Boolean)
				Me._useForeColor = value
				Me._owner.RaiseChanged()
			End Set
		End Property

		''' <summary>The appearance's background colour is used.</summary>
		Public Property UseBackColor As Boolean
			Get
				Return Me._useBackColor
			End Get
			Set(value As Boolean)
				Me._useBackColor = value
				Me._owner.RaiseChanged()
			End Set
		End Property

		''' <summary>The appearance's text layout is used.</summary>
		Public Property UseTextOptions As Boolean
			Get
				Return Me._useTextOptions
			End Get
			Set(value As Boolean)
				Me._useTextOptions = value
				Me._owner.RaiseChanged()
			End Set
		End Property

		''' <summary>The appearance's image is used.</summary>
		Public Property UseImage As Boolean
			Get
				Return Me._useImage
			End Get
			Set(value As Boolean)
				Me._useImage = value
				Me._owner.RaiseChanged()
			End Set
		End Property

	End Class

	''' <summary>
	''' How text is laid out: wrapping and alignment.
	''' </summary>
	Public Class TextOptions

		Private ReadOnly _owner As AppearanceObject
		Private _wordWrap As WordWrap = WordWrap.Default
		Private _vAlignment As VertAlignment = VertAlignment.Default
		Private _hAlignment As HorzAlignment = HorzAlignment.Default

		Friend Sub New(owner As AppearanceObject)
			Me._owner = owner
		End Sub

		''' <summary>Whether long text breaks onto more lines.</summary>
		Public Property WordWrap As WordWrap
			Get
				Return Me._wordWrap
			End Get
			Set(value As WordWrap)
				Me._wordWrap = value
				Me._owner.RaiseChanged()
			End Set
		End Property

		''' <summary>Where text sits from top to bottom.</summary>
		Public Property VAlignment As VertAlignment
			Get
				Return Me._vAlignment
			End Get
			Set(value As VertAlignment)
				Me._vAlignment = value
				Me._owner.RaiseChanged()
			End Set
		End Property

		''' <summary>Where text sits from left to right.</summary>
		Public Property HAlignment As HorzAlignment
			Get
				Return Me._hAlignment
			End Get
			Set(value As HorzAlignment)
				Me._hAlignment = value
				Me._owner.RaiseChanged()
			End Set
		End Property

	End Class

	''' <summary>
	''' The look of a control or part of one: font, colours, text layout and image. A control that
	''' owns one listens to <see cref="Changed"/> and applies the values to itself.
	''' </summary>
	Public Class AppearanceObject

		Private _font As Font
		Private _foreColor As Color = Color.Empty
		Private _backColor As Color = Color.Empty
		Private _image As Image
		Private _imageAlign As ContentAlignment = ContentAlignment.MiddleLeft
		Private _fontStyleDelta As FontStyle = FontStyle.Regular

		Public Sub New()
			Me.Options = New AppearanceOptions(Me)
			Me.TextOptions = New TextOptions(Me)
		End Sub

		''' <summary>Raised when any value of the appearance changes.</summary>
		Public Event Changed As EventHandler

		Friend Sub RaiseChanged()
			RaiseEvent Changed(Me, EventArgs.Empty)
		End Sub

		''' <summary>Which values are in use.</summary>
		Public ReadOnly Property Options As AppearanceOptions

		''' <summary>Wrapping and alignment of the text.</summary>
		Public ReadOnly Property TextOptions As TextOptions

		''' <summary>The font; Nothing leaves the control's own.</summary>
		Public Property Font As Font
			Get
				Return Me._font
			End Get
			Set(value As Font)
				Me._font = value
				Me.RaiseChanged()
			End Set
		End Property

		''' <summary>The text colour; Empty leaves the control's own.</summary>
		Public Property ForeColor As Color
			Get
				Return Me._foreColor
			End Get
			Set(value As Color)
				Me._foreColor = value
				Me.RaiseChanged()
			End Set
		End Property

		''' <summary>The background colour; Empty leaves the control's own.</summary>
		Public Property BackColor As Color
			Get
				Return Me._backColor
			End Get
			Set(value As Color)
				Me._backColor = value
				Me.RaiseChanged()
			End Set
		End Property

		''' <summary>An image shown beside the text.</summary>
		Public Property Image As Image
			Get
				Return Me._image
			End Get
			Set(value As Image)
				Me._image = value
				Me.RaiseChanged()
			End Set
		End Property

		''' <summary>Where the image sits.</summary>
		Public Property ImageAlign As ContentAlignment
			Get
				Return Me._imageAlign
			End Get
			Set(value As ContentAlignment)
				Me._imageAlign = value
				Me.RaiseChanged()
			End Set
		End Property

		''' <summary>A style added to the font (for example bold for special days).</summary>
		Public Property FontStyleDelta As FontStyle
			Get
				Return Me._fontStyleDelta
			End Get
			Set(value As FontStyle)
				Me._fontStyleDelta = value
				Me.RaiseChanged()
			End Set
		End Property

		''' <summary>
		''' Puts the font and colours that are set on a control.
		''' </summary>
		Friend Sub ApplyTo(target As Control)
			If target Is Nothing Then Return
			If Me._font IsNot Nothing Then target.Font = Me._font
			If Not Me._foreColor.IsEmpty Then target.ForeColor = Me._foreColor
			If Not Me._backColor.IsEmpty Then
				Try
					target.BackColor = Me._backColor
				Catch ex As ArgumentException
					' Some controls refuse a transparent background; they keep their own.
				End Try
			End If
		End Sub

		''' <summary>
		''' The text layout flags for drawing with TextRenderer.
		''' </summary>
		Friend Function GetTextFormatFlags() As TextFormatFlags
			Dim flags As TextFormatFlags = TextFormatFlags.NoPrefix
			If Me.TextOptions.WordWrap = WordWrap.Wrap Then flags = flags Or TextFormatFlags.WordBreak
			Select Case Me.TextOptions.VAlignment
				Case VertAlignment.Center
					flags = flags Or TextFormatFlags.VerticalCenter
				Case VertAlignment.Bottom
					flags = flags Or TextFormatFlags.Bottom
			End Select
			Select Case Me.TextOptions.HAlignment
				Case HorzAlignment.Center
					flags = flags Or TextFormatFlags.HorizontalCenter
				Case HorzAlignment.Far
					flags = flags Or TextFormatFlags.Right
			End Select
			Return flags
		End Function

	End Class

End Namespace

Namespace DevExpress.LookAndFeel

	''' <summary>
	''' The drawing style of a control.
	''' </summary>
	Public Enum LookAndFeelStyle
		Flat = 0
		UltraFlat = 1
		Style3D = 2
		Office2003 = 3
		Skin = 4
	End Enum

	''' <summary>
	''' A control's drawing style. Windows Forms draws every control its own way, so the stand-in
	''' only keeps the values.
	''' </summary>
	Public Class UserLookAndFeel

		''' <summary>The drawing style.</summary>
		Public Property Style As LookAndFeelStyle = LookAndFeelStyle.Skin

		''' <summary>Use the system's theme.</summary>
		Public Property UseWindowsXPTheme As Boolean

		''' <summary>Follow the application's default style.</summary>
		Public Property UseDefaultLookAndFeel As Boolean = True

		''' <summary>The name of the skin in use.</summary>
		Public ReadOnly Property ActiveSkinName As String
			Get
				Return Me._skinName
			End Get
		End Property
		Private _skinName As String = String.Empty

		''' <summary>Chooses a skin by name.</summary>
		Public Sub SetSkinStyle(skinName As String)
			Me._skinName = If(skinName, String.Empty)
			Me.Style = LookAndFeelStyle.Skin
			Me.UseDefaultLookAndFeel = False
		End Sub

	End Class

End Namespace
