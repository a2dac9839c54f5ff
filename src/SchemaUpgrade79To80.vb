''' <summary>
''' Moves the schema from version 79 to 80 with one al call on first argument StringTable.a(3400).
''' It passes VistaDB Bit, False, StringTable.a(16984), and both trailing flags False.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class SchemaUpgrade79To80
	
	Inherits CatalogSchemaUpgradeStep
	
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(79)
		End Get
	End Property
	
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(80)
		End Get
	End Property
	
	Protected Overrides Sub ApplySchema(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
		
		editor.al(StringTable.a(3400), StringTable.a(3977), VistaDB.VistaDBType.Bit, False, StringTable.a(16984), False, False)
		
	End Sub
	
End Class
