' Advances the schema from 137 to 138. It ensures three Float columns with default 5278, two on
' table 583 and one on table 632, and then runs DataMigrator.SyncPair over the editor.
Imports VistaDB

<System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
Class Migration137To138
	Inherits CatalogSchemaUpgradeStep
	''' <summary>
	''' The version this update applies to.
	''' </summary>
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(137)
		End Get
	End Property

	''' <summary>
	''' The version this update updates the database to.
	''' </summary>
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(138)
		End Get
	End Property

	Protected Overrides Sub ApplySchemaChanges(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
		editor.EnsureColumn(StringTable.Get(583), StringTable.Get(2325), VistaDBType.Float, True, StringTable.Get(5278), False, False)
		editor.EnsureColumn(StringTable.Get(583), StringTable.Get(2372), VistaDBType.Float, True, StringTable.Get(5278), False, False)
		editor.EnsureColumn(StringTable.Get(632), StringTable.Get(2084), VistaDBType.Float, True, StringTable.Get(5278), False, False)

		' This is called only after all three EnsureColumn calls return, so it runs against a
		' schema that already has those columns.
		DataMigrator.SyncPair(editor)
	End Sub
End Class
