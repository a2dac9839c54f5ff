Imports VistaDB

<System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
Class Migration136To137
	Inherits CatalogSchemaUpgradeStep
	''' <summary>
	''' The version this update applies to.
	''' </summary>
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(136)
		End Get
	End Property

	''' <summary>
	''' The version this update updates the database to.
	''' </summary>
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(137)
		End Get
	End Property

	Protected Overrides Sub ApplySchemaChanges(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
		' From here on most columns are added with EnsureColumn, which takes a Boolean seventh
		' argument where AddColumn took Nothing. Table 4192 gains more columns in step 143→144.
		editor.EnsureColumn(StringTable.Get(4192), StringTable.Get(4239), VistaDBType.SmallMoney, False, StringTable.Get(16984), False, False)
	End Sub
End Class
