''' <summary>
''' Moves the schema from version 84 to 85 with one DateTime al call on first argument
''' StringTable.a(632), followed by DataMigrator.ApplyPrune on the same editor.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class SchemaUpgrade84To85
	
	Inherits CatalogSchemaUpgradeStep
	
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(84)
		End Get
	End Property
	
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(85)
		End Get
	End Property
	
	Protected Overrides Sub ApplySchema(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
		
		editor.al(StringTable.a(632), StringTable.a(2548), VistaDB.VistaDBType.DateTime, True, StringTable.a(5278), True, False)
		' This runs after the al call above, so it works on the editor with that call already
		' applied.
		DataMigrator.ApplyPrune(editor)
		
	End Sub
	
End Class
