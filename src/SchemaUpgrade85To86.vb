''' <summary>
''' Moves the schema from version 85 to 86 with three al calls on a(3400) through the SchemaEditor:
''' a Bit, an Int and a UniqueIdentifier.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class SchemaUpgrade85To86
	
	Inherits CatalogSchemaUpgradeStep
	
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(85)
		End Get
	End Property
	
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(86)
		End Get
	End Property
	
	Protected Overrides Sub ApplySchema(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
		
		' This Bit call passes a(16990), unlike the SchemaUpgrade79To80 Bit call on the same
		' table, which passes a(16984).
		editor.al(StringTable.a(3400), StringTable.a(3139), VistaDB.VistaDBType.Bit, False, StringTable.a(16990), False, False)
		' This Int call passes False and a(16984), the same flag and fifth argument as the Int
		' call in SchemaUpgrade78To79.
		editor.al(StringTable.a(3400), StringTable.a(3208), VistaDB.VistaDBType.Int, False, StringTable.a(16984), False, False)
		' It is the only call in this step that passes True as the fourth argument.
		editor.al(StringTable.a(3400), StringTable.a(3289), VistaDB.VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, False)
		
	End Sub
	
End Class
