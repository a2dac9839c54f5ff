''' <summary>
''' Moves the schema from version 76 to 77 with one am call on the pair (4396, 7015), which
''' SchemaUpgrade75To76 passed to al one version earlier.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class SchemaUpgrade76To77
	
	Inherits CatalogSchemaUpgradeStep
	
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(76)
		End Get
	End Property
	
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(77)
		End Get
	End Property
	
	Protected Overrides Sub ApplySchema(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
		
		editor.am(StringTable.a(4396), StringTable.a(7015))
		
	End Sub
	
End Class
