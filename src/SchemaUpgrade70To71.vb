''' <summary>
''' Moves the schema from version 70 to 71 through two al calls on first argument
''' StringTable.a(632). Each passes VistaDB Bit, False, StringTable.a(16984), and both trailing
''' flags False.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class SchemaUpgrade70To71
	
	Inherits MigrationStep
	
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(70)
		End Get
	End Property
		
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(71)
		End Get
	End Property
	
	Protected Overrides Sub ApplySchema(ByVal schema As DatabaseSchema, ByVal log As IMigrationLog)
		
		schema.al(StringTable.a(632), StringTable.a(2298), VistaDB.VistaDBType.Bit, False, StringTable.a(16984), False, False)
		schema.al(StringTable.a(632), StringTable.a(6566), VistaDB.VistaDBType.Bit, False, StringTable.a(16984), False, False)
		
	End Sub
	
End Class
