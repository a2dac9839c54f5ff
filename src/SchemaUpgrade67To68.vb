''' <summary>
''' Defines the step from schema version 67 to 68, whose ApplySchema works on a DatabaseSchema. It
''' runs in a fixed order: two bl calls, then 22 al calls grouped mostly by their first argument,
''' then DataMigrator.ApplyBackfill on the same schema, and finally four am calls. Every table and
''' column argument comes from a StringTable.a index rather than a literal.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class SchemaUpgrade67To68
	
	Inherits MigrationStep
	
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(67)
		End Get
	End Property
		
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(68)
		End Get
	End Property
	
	Protected Overrides Sub ApplySchema(ByVal schema As DatabaseSchema, ByVal log As IMigrationLog)
		
		' Both bl arguments, 5744 and 5782, are also first arguments of the al calls below, and
		' these two calls run before any of those al calls.
		schema.bl(StringTable.a(5744))
		schema.bl(StringTable.a(5782))
		' SchemaUpgrade74To75 later passes this pair, (632, 5773), to am. It does the same with
		' four pairs from the calls below: (5744, 5807), (5782, 5832), (5782, 5874) and (5782,
		' 6420).
		schema.al(StringTable.a(632), StringTable.a(5773), VistaDB.VistaDBType.Int, False, StringTable.a(16984), False, False)
		
		schema.al(StringTable.a(5744), StringTable.a(5807), VistaDB.VistaDBType.Int, False, Nothing, True, False)
		schema.al(StringTable.a(5744), StringTable.a(673), VistaDB.VistaDBType.Int, False, Nothing, False, False)
		schema.al(StringTable.a(5744), StringTable.a(19282), VistaDB.VistaDBType.NText, False, Nothing, False, False)
		' In every al call across these steps, True as the fourth argument comes with
		' StringTable.a(5278) as the fifth. False comes with Nothing or some other index.
		schema.al(StringTable.a(5744), StringTable.a(16488), VistaDB.VistaDBType.NText, True, StringTable.a(5278), False, False)
		schema.al(StringTable.a(5744), StringTable.a(591), VistaDB.VistaDBType.Bit, False, StringTable.a(16984), True, False)
		schema.al(StringTable.a(5142), StringTable.a(5315), VistaDB.VistaDBType.Int, False, StringTable.a(16984), False, False)
		schema.al(StringTable.a(5142), StringTable.a(5855), VistaDB.VistaDBType.Bit, False, StringTable.a(16990), False, False)
		
		schema.al(StringTable.a(5782), StringTable.a(5832), VistaDB.VistaDBType.Int, False, Nothing, True, False)
		schema.al(StringTable.a(5782), StringTable.a(5830), VistaDB.VistaDBType.Int, False, Nothing, False, False)
		schema.al(StringTable.a(5782), StringTable.a(673), VistaDB.VistaDBType.Int, False, Nothing, False, False)
		schema.al(StringTable.a(5782), StringTable.a(730), VistaDB.VistaDBType.NText, True, StringTable.a(5278), False, False)
		schema.al(StringTable.a(5782), StringTable.a(19282), VistaDB.VistaDBType.NText, True, StringTable.a(5278), False, False)
		schema.al(StringTable.a(5782), StringTable.a(19288), VistaDB.VistaDBType.NText, True, StringTable.a(5278), False, False)
		schema.al(StringTable.a(5782), StringTable.a(735), VistaDB.VistaDBType.NText, True, StringTable.a(5278), False, False)
		schema.al(StringTable.a(5782), StringTable.a(725), VistaDB.VistaDBType.NText, True, StringTable.a(5278), False, False)
		schema.al(StringTable.a(5782), StringTable.a(5874), VistaDB.VistaDBType.Int, False, StringTable.a(16984), False, False)
		schema.al(StringTable.a(5782), StringTable.a(5859), VistaDB.VistaDBType.Int, False, StringTable.a(5205), False, False)
		schema.al(StringTable.a(5782), StringTable.a(6420), VistaDB.VistaDBType.Int, False, StringTable.a(16984), True, False)
		schema.al(StringTable.a(5782), StringTable.a(1305), VistaDB.VistaDBType.NText, True, StringTable.a(5278), False, False)
		schema.al(StringTable.a(5782), StringTable.a(5315), VistaDB.VistaDBType.Int, False, StringTable.a(16984), False, False)
		schema.al(StringTable.a(5782), StringTable.a(591), VistaDB.VistaDBType.Bit, False, StringTable.a(16984), True, False)
		
		' It runs after every al call above and before any am call below, and it receives the same
		' schema, so it sees the schema with all 22 al calls applied and no am call yet made.
		DataMigrator.ApplyBackfill(schema)
		
		schema.am(StringTable.a(583), StringTable.a(6459))
		schema.am(StringTable.a(583), StringTable.a(5176))
		schema.am(StringTable.a(632), StringTable.a(19300))
		schema.am(StringTable.a(632), StringTable.a(5153))
		
	End Sub
	
End Class
