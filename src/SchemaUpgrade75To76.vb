''' <summary>
''' Moves the schema from version 75 to 76 through two al calls on first argument
''' StringTable.a(4396). It derives from CatalogSchemaUpgradeStep, so ApplySchema works on a
''' SchemaEditor.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class SchemaUpgrade75To76
	
	Inherits CatalogSchemaUpgradeStep
	
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(75)
		End Get
	End Property
	
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(76)
		End Get
	End Property
	
	Protected Overrides Sub ApplySchema(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
		
		' SchemaUpgrade76To77 passes this same pair, (4396, 7015), to am one version later.
		editor.al(StringTable.a(4396), StringTable.a(7015), VistaDB.VistaDBType.Bit, False, StringTable.a(16990), False, False)
		editor.al(StringTable.a(4396), StringTable.a(7057), VistaDB.VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, False)
		
	End Sub
	
End Class
