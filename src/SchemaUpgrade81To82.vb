''' <summary>
''' Moves the schema from version 81 to 82 with one al call on first argument StringTable.a(1342),
''' followed by DataMigrator.ApplyCompaction on the same editor.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class SchemaUpgrade81To82
	
	Inherits CatalogSchemaUpgradeStep
	
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(81)
		End Get
	End Property
	
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(82)
		End Get
	End Property
	
	Protected Overrides Sub ApplySchema(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
		
		editor.al(StringTable.a(1342), StringTable.a(673), VistaDB.VistaDBType.Int, False, StringTable.a(16984), False, True)
		' This is called after the al call above, so it receives the editor with that call already
		' applied.
		DataMigrator.ApplyCompaction(editor)
		
	End Sub
	
End Class
