''' <summary>
''' The part of SettingsOptions that uses the classes of GeneratedSettings.vb; it joins the build
''' with them.
''' </summary>
Partial Friend NotInheritable Class SettingsOptions

	''' <summary>Database file, hiding, startup, hotkeys and work amounts (SettingsValues.General).</summary>
	Public ReadOnly Property General As GeneralOptions
		Get
			Return Me._values.General
		End Get
	End Property

	''' <summary>The defaults of new tasks (SettingsValues.Tasks).</summary>
	Public ReadOnly Property Defaults As NewTaskDefaults
		Get
			Return Me._values.Tasks
		End Get
	End Property

End Class
