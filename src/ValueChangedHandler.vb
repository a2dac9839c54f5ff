''' <summary>
''' Handles the change of one stored setting. The settings store calls it after the new value is
''' kept, once for each change.
''' </summary>
Friend Delegate Sub ValueChangedHandler(Of T)(ByVal sender As Object, ByVal e As ValueChangedEventArgs(Of T))

''' <summary>
''' Tells a ValueChangedHandler which setting changed, and its value before and after.
''' </summary>
Friend Class ValueChangedEventArgs(Of T)
	Inherits EventArgs

	Private ReadOnly _key As String
	Private ReadOnly _oldValue As T
	Private ReadOnly _newValue As T

	Public Sub New(ByVal key As String, ByVal oldValue As T, ByVal newValue As T)
		Me._key = key
		Me._oldValue = oldValue
		Me._newValue = newValue
	End Sub

	''' <summary>The store key of the setting that changed.</summary>
	Public ReadOnly Property Key As String
		Get
			Return Me._key
		End Get
	End Property

	''' <summary>The value the setting had before the change.</summary>
	Public ReadOnly Property OldValue As T
		Get
			Return Me._oldValue
		End Get
	End Property

	''' <summary>The value the setting has now.</summary>
	Public ReadOnly Property NewValue As T
		Get
			Return Me._newValue
		End Get
	End Property

End Class
