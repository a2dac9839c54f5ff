''' <summary>
''' The base of every settings group. A group keeps no values of its own: each property reads
''' and writes the shared store (AppContext.Settings.Store) under its own key, so any two
''' instances of a group see the same values.
''' </summary>
Friend MustInherit Class SettingsBase2

	''' <summary>The store every group reads and writes.</summary>
	Protected ReadOnly Property Store As SettingsStore
		Get
			Return AppContext.Settings.Store
		End Get
	End Property

	''' <summary>
	''' Returns the value kept under the key, or defaultValue when none was ever set.
	''' </summary>
	Protected Function ReadValue(Of T)(ByVal key As String, ByVal defaultValue As T) As T
		If Not Me.Store.Contains(key) Then Return defaultValue
		Return Me.Store.GetValue(Of T)(key, False)
	End Function

	''' <summary>Keeps the value under the key; its change handlers are called once.</summary>
	Protected Sub WriteValue(Of T)(ByVal key As String, ByVal value As T)
		Me.Store.SetValue(Of T)(key, value, False)
	End Sub

End Class
