''' <summary>
''' Moves the schema from version 78 to 79 through CatalogSchemaUpgradeStep, whose ApplySchema takes
''' a SchemaEditor rather than a DatabaseSchema. It makes three al calls on a(3400).
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class SchemaUpgrade78To79
	
	Inherits CatalogSchemaUpgradeStep
	
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(78)
		End Get
	End Property
	
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(79)
		End Get
	End Property
	
	Protected Overrides Sub ApplySchema(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
		
		' One Int and two UniqueIdentifier calls on a(3400). The UniqueIdentifier calls keep the
		' True/a(5278) pairing.
		editor.al(StringTable.a(3400), StringTable.a(3086), VistaDB.VistaDBType.Int, False, StringTable.a(16984), False, False)
		editor.al(StringTable.a(3400), StringTable.a(3126), VistaDB.VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, False)
		' This call matches the one above except for the second argument, a(3166) instead of
		' a(3126), and both end with False, False.
		editor.al(StringTable.a(3400), StringTable.a(3166), VistaDB.VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, False)
		
	End Sub
	
End Class
