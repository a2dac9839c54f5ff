''' <summary>
''' Handles the change of one entry of a settings map (SettingsMap). The store calls it after the
''' entry is kept.
''' </summary>
Friend Delegate Sub MapChangedHandler(Of TKey, TValue)(ByVal sender As Object, ByVal e As MapChangedEventArgs(Of TKey, TValue))

''' <summary>
''' Tells a MapChangedHandler which entry of which map changed, and its value before and after.
''' </summary>
Friend Class MapChangedEventArgs(Of TKey, TValue)
	Inherits EventArgs

	Private ReadOnly _mapKey As String
	Private ReadOnly _key As TKey
	Private ReadOnly _oldValue As TValue
	Private ReadOnly _newValue As TValue

	Public Sub New(ByVal mapKey As String, ByVal key As TKey, ByVal oldValue As TValue, ByVal newValue As TValue)
		Me._mapKey = mapKey
		Me._key = key
		Me._oldValue = oldValue
		Me._newValue = newValue
	End Sub

	''' <summary>The store key of the map.</summary>
	Public ReadOnly Property MapKey As String
		Get
			Return Me._mapKey
		End Get
	End Property

	''' <summary>The key of the entry that changed.</summary>
	Public ReadOnly Property Key As TKey
		Get
			Return Me._key
		End Get
	End Property

	''' <summary>The entry's value before the change.</summary>
	Public ReadOnly Property OldValue As TValue
		Get
			Return Me._oldValue
		End Get
	End Property

	''' <summary>The entry's value now.</summary>
	Public ReadOnly Property NewValue As TValue
		Get
			Return Me._newValue
		End Get
	End Property

End Class
