''' <summary>
''' Moves the schema from version 73 to 74 with one al call on first argument StringTable.a(632). It
''' passes VistaDB Bit with True and StringTable.a(5278), and both trailing flags False.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class SchemaUpgrade73To74
	
	Inherits MigrationStep
	
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(73)
		End Get
	End Property
	
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(74)
		End Get
	End Property
	
	Protected Overrides Sub ApplySchema(ByVal schema As DatabaseSchema, ByVal log As IMigrationLog)
		
		schema.al(StringTable.a(632), StringTable.a(1759), VistaDB.VistaDBType.Bit, True, StringTable.a(5278), False, False)
		
	End Sub
	
End Class
