''' <summary>Stores the settings kept in the database (the one record of its settings table).</summary>
Friend NotInheritable Class SettingsSaver

	Private Sub New()
	End Sub

	''' <summary>Stores the settings record in its database.</summary>
	Public Shared Sub Save(ByVal settings As RecurrenceSettings)
		ArgumentGuard.c(settings, StringTable.a(7220))
		settings.Repository.Settings.InternalTable.AddRange({settings})
	End Sub

End Class
