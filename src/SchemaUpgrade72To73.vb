''' <summary>
''' Moves the schema from version 72 to 73 through three al calls: two on first argument
''' StringTable.a(583) with Bit, and one on StringTable.a(632) with Int.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class SchemaUpgrade72To73
	
	Inherits MigrationStep
	
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(72)
		End Get
	End Property
	
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(73)
		End Get
	End Property
	
	Protected Overrides Sub ApplySchema(ByVal schema As DatabaseSchema, ByVal log As IMigrationLog)
		
		schema.al(StringTable.a(583), StringTable.a(1728), VistaDB.VistaDBType.Bit, False, StringTable.a(16990), False, False)
		schema.al(StringTable.a(583), StringTable.a(1776), VistaDB.VistaDBType.Bit, False, StringTable.a(16984), False, False)
		' SchemaUpgrade74To75 later passes this same pair, (632, 6652), to am.
		schema.al(StringTable.a(632), StringTable.a(6652), VistaDB.VistaDBType.Int, False, StringTable.a(16984), True, False)
		
	End Sub
	
End Class
