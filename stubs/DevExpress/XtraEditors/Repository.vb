' Stand-in for the DevExpress library (DevExpress.XtraEditors.Repository and
' DevExpress.XtraEditors.Controls: editor settings, their items and enums), written from this
' program's calls on plain Windows Forms.

Imports DevExpress.Utils

Namespace DevExpress.XtraEditors.Controls

	''' <summary>
	''' The border drawn around an editor.
	''' </summary>
	Public Enum BorderStyles
		[Default] = 0
		NoBorder = 1
		Simple = 2
		Flat = 3
		HotFlat = 4
		UltraFlat = 5
		Style3D = 6
		Office2003 = 7
	End Enum

	''' <summary>
	''' The picture on an editor's button.
	''' </summary>
	Public Enum ButtonPredefines
		Glyph = 0
		Close = 1
		Right = 2
		Left = 3
		Up = 4
		Down = 5
		Ok = 6
		Plus = 7
		Minus = 8
		Redo = 9
		Undo = 10
		Delete = 11
		Search = 12
		Clear = 13
		SpinUp = 14
		SpinDown = 15
		SpinRight = 16
		SpinLeft = 17
		Combo = 18
		Ellipsis = 19
		DropDown = 20
	End Enum

	''' <summary>
	''' How clicking a calendar selects dates.
	''' </summary>
	Public Enum CalendarSelectionBehavior
		Simple = 0
		OutlookStyle = 1
	End Enum

	''' <summary>
	''' A button inside an editor.
	''' </summary>
	Public Class EditorButton

		Public Sub New()
			Me.New(ButtonPredefines.Ellipsis)
		End Sub

		Public Sub New(kind As ButtonPredefines)
			Me.Kind = kind
		End Sub

		''' <summary>The button's picture.</summary>
		Public Property Kind As ButtonPredefines

		''' <summary>Whether the button shows.</summary>
		Public Property Visible As Boolean = True

	End Class

	''' <summary>
	''' The buttons of an editor.
	''' </summary>
	Public Class EditorButtonCollection
		Inherits System.Collections.ObjectModel.Collection(Of EditorButton)

		''' <summary>Adds buttons.</summary>
		Public Sub AddRange(buttons As EditorButton())
			For Each button As EditorButton In buttons
				Me.Add(button)
			Next
		End Sub

	End Class

	''' <summary>
	''' One choice of a radio group: its value and the text shown.
	''' </summary>
	Public Class RadioGroupItem

		Private _description As String = String.Empty
		Private _enabled As Boolean = True

		Public Sub New()
		End Sub

		Public Sub New(value As Object, description As String)
			Me.Value = value
			Me._description = If(description, String.Empty)
		End Sub

		Public Sub New(value As Object, description As String, enabled As Boolean)
			Me.New(value, description)
			Me._enabled = enabled
		End Sub

		''' <summary>Raised (inside this library) when the text or enabled state changes.</summary>
		Friend Event Changed As EventHandler

		''' <summary>The value the group takes when this choice is picked.</summary>
		Public Property Value As Object

		''' <summary>Any object the program keeps with the choice.</summary>
		Public Property Tag As Object

		''' <summary>The text shown.</summary>
		Public Property Description As String
			Get
				Return Me._description
			End Get
			Set(value As String)
				Me._description = If(value, String.Empty)
				RaiseEvent Changed(Me, EventArgs.Empty)
			End Set
		End Property

		''' <summary>Whether the choice can be picked.</summary>
		Public Property Enabled As Boolean
			Get
				Return Me._enabled
			End Get
			Set(value As Boolean)
				Me._enabled = value
				RaiseEvent Changed(Me, EventArgs.Empty)
			End Set
		End Property

	End Class

	''' <summary>
	''' The choices of a radio group, in order.
	''' </summary>
	Public Class RadioGroupItemCollection
		Inherits System.Collections.ObjectModel.Collection(Of RadioGroupItem)

		''' <summary>Raised (inside this library) when choices are added, removed or changed.</summary>
		Friend Event Changed As EventHandler

		Private Sub OnItemChanged(sender As Object, e As EventArgs)
			RaiseEvent Changed(Me, EventArgs.Empty)
		End Sub

		''' <summary>Adds choices.</summary>
		Public Sub AddRange(items As RadioGroupItem())
			For Each item As RadioGroupItem In items
				Me.Add(item)
			Next
		End Sub

		''' <summary>Adds a choice.</summary>
		Public Overloads Function Add(value As Object, description As String) As RadioGroupItem
			Dim item As New RadioGroupItem(value, description)
			Me.Add(item)
			Return item
		End Function

		''' <summary>The position of the first choice with this value, or -1.</summary>
		Public Function GetItemIndexByValue(value As Object) As Integer
			For i As Integer = 0 To Me.Count - 1
				If Object.Equals(Me(i).Value, value) Then Return i
			Next
			Return -1
		End Function

		Protected Overrides Sub InsertItem(index As Integer, item As RadioGroupItem)
			MyBase.InsertItem(index, item)
			AddHandler item.Changed, AddressOf Me.OnItemChanged
			RaiseEvent Changed(Me, EventArgs.Empty)
		End Sub

		Protected Overrides Sub RemoveItem(index As Integer)
			RemoveHandler Me(index).Changed, AddressOf Me.OnItemChanged
			MyBase.RemoveItem(index)
			RaiseEvent Changed(Me, EventArgs.Empty)
		End Sub

		Protected Overrides Sub ClearItems()
			For Each item As RadioGroupItem In Me
				RemoveHandler item.Changed, AddressOf Me.OnItemChanged
			Next
			MyBase.ClearItems()
			RaiseEvent Changed(Me, EventArgs.Empty)
		End Sub

		Protected Overrides Sub SetItem(index As Integer, item As RadioGroupItem)
			RemoveHandler Me(index).Changed, AddressOf Me.OnItemChanged
			MyBase.SetItem(index, item)
			AddHandler item.Changed, AddressOf Me.OnItemChanged
			RaiseEvent Changed(Me, EventArgs.Empty)
		End Sub

	End Class

	''' <summary>
	''' An entry of an image list box: a value shown as text, and the number of its image.
	''' </summary>
	Public Class ImageListBoxItem

		Public Sub New()
		End Sub

		Public Sub New(value As Object)
			Me.Value = value
		End Sub

		Public Sub New(value As Object, imageIndex As Integer)
			Me.Value = value
			Me.ImageIndex = imageIndex
		End Sub

		Public Sub New(value As Object, description As String, imageIndex As Integer)
			Me.Value = value
			Me.Description = description
			Me.ImageIndex = imageIndex
		End Sub

		''' <summary>The entry's value.</summary>
		Public Property Value As Object

		''' <summary>The text shown; the value's text when empty.</summary>
		Public Property Description As String

		''' <summary>The number of the entry's image in the list box's image list; -1 for none.</summary>
		Public Property ImageIndex As Integer = -1

		''' <summary>Any object the program keeps with the entry.</summary>
		Public Property Tag As Object

		Public Overrides Function ToString() As String
			If Not String.IsNullOrEmpty(Me.Description) Then Return Me.Description
			Return If(Me.Value Is Nothing, String.Empty, Me.Value.ToString())
		End Function

	End Class

End Namespace

Namespace DevExpress.XtraEditors.Repository

	''' <summary>
	''' How many dates a calendar lets the user pick.
	''' </summary>
	Public Enum CalendarSelectionMode
		[Single] = 0
		Multiple = 1
	End Enum

	''' <summary>
	''' The settings of an editor, kept apart from the control that shows it.
	''' </summary>
	Public Class RepositoryItem
		Inherits Component
		Implements ISupportInitialize

		Private _borderStyle As DevExpress.XtraEditors.Controls.BorderStyles = DevExpress.XtraEditors.Controls.BorderStyles.Default

		Public Sub New()
		End Sub

		''' <summary>Raised (inside this library) when a setting that shows changes.</summary>
		Friend Event PropertiesChanged As EventHandler

		Friend Sub RaisePropertiesChanged()
			RaiseEvent PropertiesChanged(Me, EventArgs.Empty)
		End Sub

		''' <summary>The editor's look.</summary>
		Public ReadOnly Property Appearance As New AppearanceObject()

		''' <summary>The editor's border.</summary>
		Public Property BorderStyle As DevExpress.XtraEditors.Controls.BorderStyles
			Get
				Return Me._borderStyle
			End Get
			Set(value As DevExpress.XtraEditors.Controls.BorderStyles)
				Me._borderStyle = value
				Me.RaisePropertiesChanged()
			End Set
		End Property

		''' <summary>The editor's name.</summary>
		Public Property Name As String = String.Empty

		''' <summary>Any object the program keeps with the settings.</summary>
		Public Property Tag As Object

		Public Sub BeginInit() Implements ISupportInitialize.BeginInit
		End Sub

		Public Sub EndInit() Implements ISupportInitialize.EndInit
		End Sub

	End Class

	''' <summary>
	''' The settings of a radio group: its choices.
	''' </summary>
	Public Class RepositoryItemRadioGroup
		Inherits RepositoryItem

		Public Sub New()
		End Sub

		''' <summary>The choices, in order.</summary>
		Public ReadOnly Property Items As New DevExpress.XtraEditors.Controls.RadioGroupItemCollection()

		''' <summary>The number of columns the choices are laid out in; 0 for one column.</summary>
		Public Property Columns As Integer

	End Class

	''' <summary>
	''' The settings of a time editor.
	''' </summary>
	Public Class RepositoryItemTimeEdit
		Inherits RepositoryItem

		Public Sub New()
		End Sub

		''' <summary>The editor's buttons.</summary>
		Public ReadOnly Property Buttons As New DevExpress.XtraEditors.Controls.EditorButtonCollection()

	End Class

	''' <summary>
	''' The settings of a font picker.
	''' </summary>
	Public Class RepositoryItemFontEdit
		Inherits RepositoryItem

		Public Sub New()
		End Sub

	End Class

	''' <summary>
	''' The settings of a gallery picker.
	''' </summary>
	Public Class RepositoryItemPopupGalleryEdit
		Inherits RepositoryItem

		Public Sub New()
		End Sub

	End Class

End Namespace
