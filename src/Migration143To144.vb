Imports VistaDB

<System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
Class Migration143To144
	Inherits CatalogSchemaUpgradeStep
	''' <summary>
	''' The version this update applies to.
	''' </summary>
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(143)
		End Get
	End Property

	''' <summary>
	''' The version this update updates the database to.
	''' </summary>
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(144)
		End Get
	End Property

	Protected Overrides Sub ApplySchemaChanges(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
		' Table 4192 gained column 4239 in step 136→137 and loses column 6775 in step 147→148.
		editor.EnsureColumn(StringTable.Get(4192), StringTable.Get(4308), VistaDBType.NChar, True, StringTable.Get(5278), False, False)
		editor.AddColumn(StringTable.Get(4396), StringTable.Get(673), VistaDBType.NChar, False, Nothing, False, Nothing)
	End Sub
End Class
