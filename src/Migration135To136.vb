<System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
Class Migration135To136
	Inherits CatalogSchemaUpgradeStep
	''' <summary>
	''' The version this update applies to.
	''' </summary>
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(135)
		End Get
	End Property

	''' <summary>
	''' The version this update updates the database to.
	''' </summary>
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(136)
		End Get
	End Property

	Protected Overrides Sub ApplySchemaChanges(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
		' This step changes no schema; the version moves from 135 to 136 through this data sync
		' alone.
		DataMigrator.SyncSimpleIds(editor)
	End Sub
End Class
