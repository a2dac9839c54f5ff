''' <summary>
''' Moves the schema from version 71 to 72 with one al call on first argument StringTable.a(3400).
''' It passes VistaDB DateTime with True and StringTable.a(5278), the pairing that every True fourth
''' argument uses in these steps.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class SchemaUpgrade71To72
	
	Inherits MigrationStep
	
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(71)
		End Get
	End Property
		
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(72)
		End Get
	End Property
	
	Protected Overrides Sub ApplySchema(ByVal schema As DatabaseSchema, ByVal log As IMigrationLog)
		
		schema.al(StringTable.a(3400), StringTable.a(4024), VistaDB.VistaDBType.DateTime, True, StringTable.a(5278), False, False)
		
	End Sub
	
End Class
