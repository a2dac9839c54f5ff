' The option groups that OptionsRoot (GeneratedSettings.vb) creates and that no code reads an
' option of yet. Each keeps its values, once it has some, in the shared store like every group.

''' <summary>The options of cloud synchronization.</summary>
Friend Class SyncOptions
	Inherits SettingsBase2
End Class

''' <summary>The options of the main window.</summary>
Friend Class WindowOptions
	Inherits SettingsBase2
End Class

''' <summary>The options of keyboard shortcuts.</summary>
Friend Class ShortcutOptions
	Inherits SettingsBase2
End Class

''' <summary>The options of notifications.</summary>
Friend Class NotificationOptions
	Inherits SettingsBase2
End Class

''' <summary>The options of the to-do lists.</summary>
Friend Class ListOptions
	Inherits SettingsBase2
End Class

''' <summary>The options of reports.</summary>
Friend Class ReportOptions
	Inherits SettingsBase2
End Class

''' <summary>The options of the color theme.</summary>
Friend Class ThemeOptions
	Inherits SettingsBase2
End Class
