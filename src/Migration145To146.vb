Imports VistaDB

<System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
Class Migration145To146
	Inherits CatalogSchemaUpgradeStep
	''' <summary>
	''' The version this update applies to.
	''' </summary>
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(145)
		End Get
	End Property

	''' <summary>
	''' The version this update updates the database to.
	''' </summary>
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(146)
		End Get
	End Property

	Protected Overrides Sub ApplySchemaChanges(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
		' Both columns pass False as the sixth argument, except 1861, which passes True as it did
		' in step 133→134.
		editor.AddColumn(StringTable.Get(5782), StringTable.Get(6691), VistaDBType.NChar, False, Nothing, False, Nothing)
		editor.AddColumn(StringTable.Get(1713), StringTable.Get(1861), VistaDBType.VarChar, False, Nothing, True, Nothing)
		' The rebuild runs last, after both columns on tables 5782 and 1713 are added.
		DataMigrator.RebuildAll(editor)
	End Sub
End Class
