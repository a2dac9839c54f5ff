''' <summary>
''' The part of SettingsValues that uses the classes of GeneratedSettings.vb and the plain change
''' handlers; it joins the build with them.
''' </summary>
Partial Friend NotInheritable Class SettingsValues

	Private ReadOnly _general As New GeneralOptions()
	Private ReadOnly _tasks As New NewTaskDefaults()

	''' <summary>Database file, hiding, startup, hotkeys and work-amount formatting.</summary>
	Public ReadOnly Property General As GeneralOptions
		Get
			Return Me._general
		End Get
	End Property

	''' <summary>The short name of General.</summary>
	Public ReadOnly Property ca As GeneralOptions
		Get
			Return Me._general
		End Get
	End Property

	''' <summary>The defaults of new tasks.</summary>
	Public ReadOnly Property Tasks As NewTaskDefaults
		Get
			Return Me._tasks
		End Get
	End Property

	''' <summary>The same as SettingsStore.AddChangedHandler for a map.</summary>
	Public Sub AddChangedHandler(ByVal key As String, ByVal handler As ChangedHandler)
		Me._store.AddChangedHandler(key, handler)
	End Sub

	''' <summary>The same as SettingsStore.RemoveChangedHandler for a map.</summary>
	Public Sub RemoveChangedHandler(ByVal key As String, ByVal handler As ChangedHandler)
		Me._store.RemoveChangedHandler(key, handler)
	End Sub

End Class
