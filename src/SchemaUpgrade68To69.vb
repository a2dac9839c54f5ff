''' <summary>
''' Moves a database schema from version 68 to 69 by overriding the two version properties and
''' ApplySchema of MigrationStep. ApplySchema makes one bl call and eleven al calls on the passed
''' schema, all on a(6440). Each al call gives a VistaDB data type, a True or False flag and a fifth
''' argument.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class SchemaUpgrade68To69
	
	Inherits MigrationStep
	
	''' <summary>
	''' VersionFrom and VersionTo build a new SchemaVersion on each read, 68 and 69, one apart.
	''' </summary>
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(68)
		End Get
	End Property
		
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(69)
		End Get
	End Property
	
	Protected Overrides Sub ApplySchema(ByVal schema As DatabaseSchema, ByVal log As IMigrationLog)
		
		' The bl call on a(6440) comes before the eleven al calls on that name.
		schema.bl(StringTable.a(6440))
		' This DateTime call passes False and Nothing, while the DateTime call for a(6489) passes
		' True and a(5278).
		schema.al(StringTable.a(6440), StringTable.a(1089), VistaDB.VistaDBType.DateTime, False, Nothing, False, False)
		schema.al(StringTable.a(6440), StringTable.a(6433), VistaDB.VistaDBType.Int, False, Nothing, False, False)
		' This follows the True/a(5278) pairing. The False calls pass Nothing or another entry.
		schema.al(StringTable.a(6440), StringTable.a(1206), VistaDB.VistaDBType.NText, True, StringTable.a(5278), False, False)
		schema.al(StringTable.a(6440), StringTable.a(1197), VistaDB.VistaDBType.NText, True, StringTable.a(5278), False, False)
		schema.al(StringTable.a(6440), StringTable.a(6489), VistaDB.VistaDBType.DateTime, True, StringTable.a(5278), False, False)
		' This is the first Int call with a(16984); the Int calls for a(6433) and a(6470) pass
		' Nothing instead.
		schema.al(StringTable.a(6440), StringTable.a(5315), VistaDB.VistaDBType.Int, False, StringTable.a(16984), False, False)
		' SchemaUpgrade74To75 passes a(6440)/a(6473) and a(6440)/a(6496) to am.
		schema.al(StringTable.a(6440), StringTable.a(6473), VistaDB.VistaDBType.Int, False, StringTable.a(16984), False, False)
		schema.al(StringTable.a(6440), StringTable.a(6470), VistaDB.VistaDBType.Int, False, Nothing, False, False)
		schema.al(StringTable.a(6440), StringTable.a(6524), VistaDB.VistaDBType.NText, True, StringTable.a(5278), False, False)
		schema.al(StringTable.a(6440), StringTable.a(6516), VistaDB.VistaDBType.NText, True, StringTable.a(5278), False, False)
		schema.al(StringTable.a(6440), StringTable.a(6496), VistaDB.VistaDBType.Int, False, StringTable.a(16984), False, False)
		' Every al call in this step ends with False, False.
		schema.al(StringTable.a(6440), StringTable.a(6547), VistaDB.VistaDBType.Int, False, StringTable.a(16984), False, False)
		
	End Sub
	
End Class
