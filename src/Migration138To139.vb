Imports VistaDB

<System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
Class Migration138To139
	Inherits CatalogSchemaUpgradeStep
	''' <summary>
	''' The version this update applies to.
	''' </summary>
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(138)
		End Get
	End Property

	''' <summary>
	''' The version this update updates the database to.
	''' </summary>
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(139)
		End Get
	End Property

	Protected Overrides Sub ApplySchemaChanges(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
		' Both tables get the same Timestamp column 1089 before the id sync runs. The sync follows
		' both adds so that neither table is missing the column.
		editor.AddColumn(StringTable.Get(1156), StringTable.Get(1089), VistaDBType.Timestamp, True, Nothing, False, Nothing)
		editor.AddColumn(StringTable.Get(1851), StringTable.Get(1089), VistaDBType.Timestamp, True, Nothing, False, Nothing)
		DataMigrator.SyncAllIds(editor)
	End Sub

End Class
