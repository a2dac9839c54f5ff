''' <summary>
''' Moves the schema from version 80 to 81 with one al call on first argument StringTable.a(1713).
''' It passes Bit with StringTable.a(16984) and True as the seventh argument.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class SchemaUpgrade80To81
	
	Inherits CatalogSchemaUpgradeStep
	
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(80)
		End Get
	End Property
	
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(81)
		End Get
	End Property
	
	Protected Overrides Sub ApplySchema(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
		
		editor.al(StringTable.a(1713), StringTable.a(7097), VistaDB.VistaDBType.Bit, False, StringTable.a(16984), False, True)
		
	End Sub
	
End Class
