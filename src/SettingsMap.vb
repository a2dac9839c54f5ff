Imports System.ComponentModel

''' <summary>
''' A map of settings kept in the shared store under one key: each entry is stored under the
''' map's key followed by the entry's key. Setting an entry to a new value calls the map handlers
''' and the plain change handlers registered under the map's key, once.
''' </summary>
Friend Class SettingsMap(Of TKey, TValue)

	Private ReadOnly _key As String

	''' <summary>Makes the map kept under the given store key.</summary>
	Public Sub New(ByVal key As String)
		ArgumentGuard.c(key, NameOf(key))
		Me._key = key
	End Sub

	''' <summary>
	''' The value of an entry; an entry never set reads as the default of its type.
	''' </summary>
	Default Public Property Item(ByVal key As TKey) As TValue
		Get
			Return AppContext.Settings.Store.GetValue(Of TValue)(Me.EntryKey(key), False)
		End Get
		Set(ByVal value As TValue)
			Dim store As SettingsStore = AppContext.Settings.Store
			Dim entryKey As String = Me.EntryKey(key)
			Dim oldValue As TValue = store.GetValue(Of TValue)(entryKey, False)
			store.SetValue(Of TValue)(entryKey, value, True)
			If Not Object.Equals(oldValue, value) Then
				store.RaiseMapChanged(Me._key, New MapChangedEventArgs(Of TKey, TValue)(Me._key, key, oldValue, value))
			End If
		End Set
	End Property

	Private Function EntryKey(ByVal key As TKey) As String
		Return Me._key & "[" & TypeDescriptor.GetConverter(GetType(TKey)).ConvertToInvariantString(key) & "]"
	End Function

End Class
