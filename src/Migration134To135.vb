' Advances the schema from 134 to 135 by adding four NChar columns to table 632. It then hands the
' editor to DataMigrator.SyncRecordIdsWithFlags for a data pass.
Imports VistaDB

<System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
Class Migration134To135
	Inherits CatalogSchemaUpgradeStep
	''' <summary>
	''' The version this update applies to.
	''' </summary>
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(134)
		End Get
	End Property

	''' <summary>
	''' The version this update updates the database to.
	''' </summary>
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(135)
		End Get
	End Property

	Protected Overrides Sub ApplySchemaChanges(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
		' Unlike every AddColumn call in the steps from 132 to 134, these four pass False as the
		' sixth argument.
		editor.AddColumn(StringTable.Get(632), StringTable.Get(2981), VistaDBType.NChar, True, Nothing, False, Nothing)
		editor.AddColumn(StringTable.Get(632), StringTable.Get(3023), VistaDBType.NChar, True, Nothing, False, Nothing)
		editor.AddColumn(StringTable.Get(632), StringTable.Get(3057), VistaDBType.NChar, True, Nothing, False, Nothing)
		editor.AddColumn(StringTable.Get(632), StringTable.Get(2578), VistaDBType.NChar, True, Nothing, False, Nothing)
		' The data pass is called last, so all four new columns already exist when it runs.
		DataMigrator.SyncRecordIdsWithFlags(editor)
	End Sub
End Class
