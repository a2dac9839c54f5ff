''' <summary>
''' What a bar item, menu item or combo entry stands for: either a list value (a type, context,
''' contact, priority, status or filter) by its id, or one of the fixed entries named by the three
''' flags (a command such as "New...", the default entry, or a command that picks several values).
''' Two tags are equal when they hold the same id and the same flags, so a tag can be used as a
''' dictionary key and found again from a copy.
''' </summary>
Friend NotInheritable Class BarItemTag

	Private ReadOnly _value As Guid?
	Private ReadOnly _isCommand As Boolean
	Private ReadOnly _isDefault As Boolean
	Private ReadOnly _isMultiple As Boolean

	''' <summary>A fixed entry that stands for no list value.</summary>
	Public Sub New(ByVal isCommand As Boolean, ByVal isDefault As Boolean, ByVal isMultiple As Boolean)
		Me._isCommand = isCommand
		Me._isDefault = isDefault
		Me._isMultiple = isMultiple
	End Sub

	''' <summary>The entry of a list value; Nothing stands for the empty value ("none").</summary>
	Public Sub New(ByVal id As Guid?)
		Me._value = id
	End Sub

	''' <summary>The id of the list value; Nothing for the empty value and the fixed entries.</summary>
	Public ReadOnly Property Id As Guid?
		Get
			Return Me._value
		End Get
	End Property

	''' <summary>The same as <see cref="Id"/>.</summary>
	Public ReadOnly Property Value As Guid?
		Get
			Return Me._value
		End Get
	End Property

	''' <summary>True for an entry that runs a command (such as "New...") instead of naming a value.</summary>
	Public ReadOnly Property IsCommand As Boolean
		Get
			Return Me._isCommand
		End Get
	End Property

	''' <summary>True for the default entry.</summary>
	Public ReadOnly Property IsDefault As Boolean
		Get
			Return Me._isDefault
		End Get
	End Property

	''' <summary>True for a command that picks several values.</summary>
	Public ReadOnly Property IsMultiple As Boolean
		Get
			Return Me._isMultiple
		End Get
	End Property

	''' <summary>The name shown for the entry.</summary>
	Public Property Name As String = String.Empty

	''' <summary>The same as <see cref="Name"/>.</summary>
	Public Property Text As String
		Get
			Return Me.Name
		End Get
		Set(ByVal value As String)
			Me.Name = value
		End Set
	End Property

	Public Overrides Function Equals(ByVal obj As Object) As Boolean
		Dim other As BarItemTag = TryCast(obj, BarItemTag)
		If other Is Nothing Then Return False
		Return Nullable.Equals(Me._value, other._value) AndAlso Me._isCommand = other._isCommand _
			AndAlso Me._isDefault = other._isDefault AndAlso Me._isMultiple = other._isMultiple
	End Function

	Public Overrides Function GetHashCode() As Integer
		Dim hash As Integer = If(Me._value.HasValue, Me._value.Value.GetHashCode(), 0)
		If Me._isCommand Then hash = hash Xor 1
		If Me._isDefault Then hash = hash Xor 2
		If Me._isMultiple Then hash = hash Xor 4
		Return hash
	End Function

	''' <summary>The name, so a combo box shows the entry by its name.</summary>
	Public Overrides Function ToString() As String
		Return Me.Name
	End Function

End Class
