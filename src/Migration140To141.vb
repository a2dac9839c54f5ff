' Advances the schema from 140 to 141. It ensures one NChar column with default 16984 on each of
' tables 583 and 632, notes both columns in the log, and then runs DataMigrator.SyncDual.
Imports VistaDB

<System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
Class Migration140To141
	Inherits CatalogSchemaUpgradeStep
	''' <summary>
	''' The version this update applies to.
	''' </summary>
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(140)
		End Get
	End Property

	''' <summary>
	''' The version this update updates the database to.
	''' </summary>
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(141)
		End Get
	End Property

	Protected Overrides Sub ApplySchemaChanges(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
		editor.EnsureColumn(StringTable.Get(583), StringTable.Get(2356), VistaDBType.NChar, False, StringTable.Get(16984), False, False)
		editor.EnsureColumn(StringTable.Get(632), StringTable.Get(2117), VistaDBType.NChar, False, StringTable.Get(16984), False, False)

		' Unlike the step from 132 to 133, the notes here come after the columns are in place.
		log.NoteColumn(StringTable.Get(583), StringTable.Get(2356))
		log.NoteColumn(StringTable.Get(632), StringTable.Get(2117))
		DataMigrator.SyncDual(editor)
	End Sub

End Class
