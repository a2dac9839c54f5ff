''' <summary>
''' Moves the schema from version 77 to 78 with one al call on first argument StringTable.a(3400).
''' It is the only call in these steps that passes VistaDB BigInt.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class SchemaUpgrade77To78
	
	Inherits CatalogSchemaUpgradeStep
	
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(77)
		End Get
	End Property
	
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(78)
		End Get
	End Property
	
	Protected Overrides Sub ApplySchema(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
		
		editor.al(StringTable.a(3400), StringTable.a(3505), VistaDB.VistaDBType.BigInt, False, StringTable.a(16984), False, False)
		
	End Sub
	
End Class
