Imports System.ComponentModel

''' <summary>
''' The global hotkeys as the options dialog offers and keeps them: the choices of its key and
''' modifier boxes, and a hotkey written as text ("Ctrl+Alt+T") for the settings and read back.
''' The modifier boxes hold the modifiers as a sum of flags: Alt 1, Ctrl 2, Shift 4, Windows 8.
''' </summary>
Friend NotInheritable Class HotkeyFormatter

	Private Const AltFlag As Integer = 1
	Private Const ControlFlag As Integer = 2
	Private Const ShiftFlag As Integer = 4
	Private Const WindowsFlag As Integer = 8

	Private Shared ReadOnly ModifierNames As String() = {"Ctrl", "Alt", "Shift", "Win"}

	Private Sub New()
	End Sub

	''' <summary>The keys the hotkey to show the program can use.</summary>
	Public Shared ReadOnly Property aexh As Object
		Get
			Return CreateKeyList()
		End Get
	End Property

	''' <summary>The keys the hotkey to add a task can use.</summary>
	Public Shared ReadOnly Property aexi As Object
		Get
			Return CreateKeyList()
		End Get
	End Property

	''' <summary>The keys the hotkey to add a task from the selected text can use.</summary>
	Public Shared ReadOnly Property n As Object
		Get
			Return CreateKeyList()
		End Get
	End Property

	''' <summary>The keys the hotkey to show or hide the sticky notes can use.</summary>
	Public Shared ReadOnly Property o As Object
		Get
			Return CreateKeyList()
		End Get
	End Property

	''' <summary>
	''' A new list of the key choices (none, A to Z, 0 to 9, F1 to F12), each a
	''' <see cref="ComboItem"/> whose value is the key code. Each box gets its own list, so the boxes
	''' keep their own selection.
	''' </summary>
	Private Shared Function CreateKeyList() As ArrayList
		Dim keys As New ArrayList()
		keys.Add(New ComboItem(CInt(Windows.Forms.Keys.None), "(None)"))
		For code As Integer = CInt(Windows.Forms.Keys.A) To CInt(Windows.Forms.Keys.Z)
			keys.Add(New ComboItem(code, ChrW(code).ToString()))
		Next
		For code As Integer = CInt(Windows.Forms.Keys.D0) To CInt(Windows.Forms.Keys.D9)
			keys.Add(New ComboItem(code, ChrW(code).ToString()))
		Next
		For code As Integer = CInt(Windows.Forms.Keys.F1) To CInt(Windows.Forms.Keys.F12)
			keys.Add(New ComboItem(code, CType(code, Windows.Forms.Keys).ToString()))
		Next
		Return keys
	End Function

	''' <summary>A new list of the modifier choices; each value is a sum of modifier flags.</summary>
	Public Shared Function k() As ArrayList
		Dim modifiers As New ArrayList()
		For Each flags As Integer In New Integer() {0, ControlFlag, AltFlag, ShiftFlag, WindowsFlag, ControlFlag Or AltFlag, ControlFlag Or ShiftFlag, AltFlag Or ShiftFlag,
			ControlFlag Or AltFlag Or ShiftFlag, ControlFlag Or WindowsFlag, AltFlag Or WindowsFlag, ShiftFlag Or WindowsFlag}
			modifiers.Add(New ComboItem(flags, If(flags = 0, "(None)", String.Join("+", GetModifierNames(flags)))))
		Next
		Return modifiers
	End Function

	Private Shared Function GetModifierNames(ByVal flags As Integer) As List(Of String)
		Dim names As New List(Of String)()
		If (flags And ControlFlag) <> 0 Then names.Add(ModifierNames(0))
		If (flags And AltFlag) <> 0 Then names.Add(ModifierNames(1))
		If (flags And ShiftFlag) <> 0 Then names.Add(ModifierNames(2))
		If (flags And WindowsFlag) <> 0 Then names.Add(ModifierNames(3))
		Return names
	End Function

	''' <summary>The modifiers of a hotkey as the sum of flags the modifier boxes hold.</summary>
	Public Shared Function GetModifiers(ByVal hotkey As HotkeyInfo) As Object
		Dim flags As Integer = 0
		If hotkey.Control Then flags = flags Or ControlFlag
		If hotkey.Alt Then flags = flags Or AltFlag
		If hotkey.Shift Then flags = flags Or ShiftFlag
		If hotkey.Windows Then flags = flags Or WindowsFlag
		Return flags
	End Function

	''' <summary>The hotkey as text: the modifiers and the key joined with "+" ("Ctrl+Alt+T"); empty without a key.</summary>
	Public Shared Function CreateStringFromHotkey(ByVal hotkey As HotkeyInfo) As String
		If hotkey.KeyCode = Windows.Forms.Keys.None Then Return String.Empty
		Dim parts As List(Of String) = GetModifierNames(CInt(GetModifiers(hotkey)))
		parts.Add(hotkey.KeyCode.ToString())
		Return String.Join("+", parts)
	End Function

	''' <summary>Reads a hotkey written by <see cref="CreateStringFromHotkey"/>; empty or unreadable text gives no key.</summary>
	Public Shared Function ParseHotkey(ByVal text As String) As HotkeyInfo
		Dim key As Windows.Forms.Keys = Windows.Forms.Keys.None
		Dim parts As String() = If(text, String.Empty).Split(New Char() {"+"c}, StringSplitOptions.RemoveEmptyEntries)
		Dim names As New List(Of String)()
		For Each part As String In parts
			Dim name As String = part.Trim()
			If ModifierNames.Contains(name, StringComparer.OrdinalIgnoreCase) Then
				names.Add(name)
			ElseIf Not [Enum].TryParse(Of Windows.Forms.Keys)(name, True, key) Then
				key = Windows.Forms.Keys.None
			End If
		Next
		Dim has As Func(Of String, Boolean) = Function(modifier) names.Contains(modifier, StringComparer.OrdinalIgnoreCase)
		Return New HotkeyInfo(key, has(ModifierNames(0)), has(ModifierNames(1)), has(ModifierNames(2)), has(ModifierNames(3)))
	End Function

	''' <summary>Shows the font dialog over its owner.</summary>
	Public Shared Sub g(ByVal fontDialog As FontDialog, ByVal owner As IWin32Window)
		fontDialog.ShowDialog(owner)
	End Sub

	''' <summary>
	''' An entry of a choice box: a value and its text. A box binds to it by the names the dialog
	''' gives its value and text members (hidden strings, see StringTable) as well as by Value and
	''' Text.
	''' </summary>
	<TypeDescriptionProvider(GetType(ComboItemDescriptionProvider))>
	Friend Class ComboItem

		Private ReadOnly _value As Object
		Private ReadOnly _text As String

		Public Sub New(ByVal value As Integer, ByVal text As String)
			Me._value = value
			Me._text = text
		End Sub

		''' <summary>The value.</summary>
		Public ReadOnly Property Value As Object
			Get
				Return Me._value
			End Get
		End Property

		''' <summary>The text shown.</summary>
		Public ReadOnly Property Text As String
			Get
				Return Me._text
			End Get
		End Property

		Public Overrides Function ToString() As String
			Return Me._text
		End Function

	End Class

	''' <summary>Describes a <see cref="ComboItem"/> with its Text and Value also under the dialog's member names.</summary>
	Private NotInheritable Class ComboItemDescriptionProvider
		Inherits TypeDescriptionProvider

		Public Sub New()
			MyBase.New(TypeDescriptor.GetProvider(GetType(Object)))
		End Sub

		Public Overrides Function GetTypeDescriptor(ByVal objectType As Type, ByVal instance As Object) As ICustomTypeDescriptor
			Return New AliasTypeDescriptor(MyBase.GetTypeDescriptor(objectType, instance),
				New KeyValuePair(Of String, String)("Text", StringTable.a(85157)), New KeyValuePair(Of String, String)("Value", StringTable.a(85201)))
		End Function

	End Class

	''' <summary>A type's properties, with some of them also under other names (property name, other name).</summary>
	Friend NotInheritable Class AliasTypeDescriptor
		Inherits CustomTypeDescriptor

		Private ReadOnly _aliases As KeyValuePair(Of String, String)()

		Public Sub New(ByVal parent As ICustomTypeDescriptor, ByVal ParamArray aliases As KeyValuePair(Of String, String)())
			MyBase.New(parent)
			Me._aliases = aliases
		End Sub

		Public Overrides Function GetProperties() As PropertyDescriptorCollection
			Return Me.GetProperties(Nothing)
		End Function

		Public Overrides Function GetProperties(ByVal attributes As Attribute()) As PropertyDescriptorCollection
			Dim own As List(Of PropertyDescriptor) = MyBase.GetProperties(attributes).Cast(Of PropertyDescriptor)().ToList()
			For Each pair As KeyValuePair(Of String, String) In Me._aliases
				Dim target As PropertyDescriptor = own.FirstOrDefault(Function(p) p.Name = pair.Key)
				If target IsNot Nothing Then own.Add(New AliasPropertyDescriptor(pair.Value, target))
			Next
			Return New PropertyDescriptorCollection(own.ToArray())
		End Function

	End Class

	''' <summary>A read-only property under another name.</summary>
	Friend NotInheritable Class AliasPropertyDescriptor
		Inherits PropertyDescriptor

		Private ReadOnly _target As PropertyDescriptor

		Public Sub New(ByVal name As String, ByVal target As PropertyDescriptor)
			MyBase.New(name, Nothing)
			Me._target = target
		End Sub

		Public Overrides ReadOnly Property ComponentType As Type
			Get
				Return Me._target.ComponentType
			End Get
		End Property

		Public Overrides ReadOnly Property IsReadOnly As Boolean
			Get
				Return True
			End Get
		End Property

		Public Overrides ReadOnly Property PropertyType As Type
			Get
				Return Me._target.PropertyType
			End Get
		End Property

		Public Overrides Function CanResetValue(ByVal component As Object) As Boolean
			Return False
		End Function

		Public Overrides Function GetValue(ByVal component As Object) As Object
			Return Me._target.GetValue(component)
		End Function

		Public Overrides Sub ResetValue(ByVal component As Object)
			Throw New NotSupportedException()
		End Sub

		Public Overrides Sub SetValue(ByVal component As Object, ByVal value As Object)
			Throw New NotSupportedException()
		End Sub

		Public Overrides Function ShouldSerializeValue(ByVal component As Object) As Boolean
			Return False
		End Function

	End Class

End Class

''' <summary>A global hotkey: its key and its modifiers.</summary>
Friend Class HotkeyInfo

	''' <summary>A hotkey of the key code (a <see cref="Keys"/> value; Nothing for none) with the given modifiers.</summary>
	Public Sub New(ByVal keyCode As Object, ByVal control As Boolean, ByVal alt As Boolean, ByVal shift As Boolean, ByVal windows As Boolean)
		Me.KeyCode = If(keyCode Is Nothing, System.Windows.Forms.Keys.None, CType(CInt(keyCode), System.Windows.Forms.Keys))
		Me.Control = control
		Me.Alt = alt
		Me.Shift = shift
		Me.Windows = windows
	End Sub

	Public ReadOnly Property KeyCode As System.Windows.Forms.Keys
	Public ReadOnly Property Control As Boolean
	Public ReadOnly Property Alt As Boolean
	Public ReadOnly Property Shift As Boolean
	Public ReadOnly Property Windows As Boolean

End Class
