''' <summary>
''' Moves the schema from version 86 to 87 with one al call on first argument StringTable.a(3400).
''' It passes UniqueIdentifier with True and StringTable.a(5278), and both trailing flags False.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class SchemaUpgrade86To87
	
	Inherits CatalogSchemaUpgradeStep
	
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(86)
		End Get
	End Property
	
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(87)
		End Get
	End Property
	
	Protected Overrides Sub ApplySchema(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
		
		editor.al(StringTable.a(3400), StringTable.a(4047), VistaDB.VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, False)
		
	End Sub
	
End Class
