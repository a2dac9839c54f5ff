''' <summary>
''' Moves the schema from version 83 to 84 with one al call on first argument StringTable.a(1713),
''' the same as in SchemaUpgrade80To81. It passes Int with True and StringTable.a(5278).
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class SchemaUpgrade83To84
	
	Inherits CatalogSchemaUpgradeStep
	
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(83)
		End Get
	End Property
	
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(84)
		End Get
	End Property
	
	Protected Overrides Sub ApplySchema(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
		
		editor.al(StringTable.a(1713), StringTable.a(1705), VistaDB.VistaDBType.Int, True, StringTable.a(5278), False, False)
		
	End Sub
	
End Class
