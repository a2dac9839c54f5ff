''' <summary>
''' Defines the step from schema version 74 to 75. It derives from DocumentSchemaUpgradeStep, so
''' ApplySchema receives a DatabaseSchemaContext instead of a DatabaseSchema. The method runs three
''' phases in fixed order: 35 al calls, then DataMigrator.ForwardRecord on the same context, then 29
''' am calls. Most al calls pass VistaDB UniqueIdentifier. Several am calls take
''' first-and-second-argument pairs that SchemaUpgrade67To68 and SchemaUpgrade72To73 passed to al.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class SchemaUpgrade74To75
	
	Inherits DocumentSchemaUpgradeStep
	
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(74)
		End Get
	End Property
	
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(75)
		End Get
	End Property
	
	Protected Overrides Sub ApplySchema(ByVal context As DatabaseSchemaContext, ByVal log As IMigrationLog)
		
		' StringTable.a(696) is the second argument here and again for first argument 5782 below.
		' In the am phase, 5832 is passed for both 583 and 5782.
		context.al(StringTable.a(583), StringTable.a(696), VistaDB.VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, True)
		context.al(StringTable.a(632), StringTable.a(2421), VistaDB.VistaDBType.UniqueIdentifier, True, StringTable.a(5278), True, True)
		context.al(StringTable.a(632), StringTable.a(2403), VistaDB.VistaDBType.UniqueIdentifier, True, StringTable.a(5278), True, False)
		' Every call here that passes UniqueIdentifier with False as the fourth argument pairs it
		' with StringTable.a(6639). Those passing True use StringTable.a(5278).
		context.al(StringTable.a(632), StringTable.a(2453), VistaDB.VistaDBType.UniqueIdentifier, False, StringTable.a(6639), False, True)
		context.al(StringTable.a(632), StringTable.a(2433), VistaDB.VistaDBType.UniqueIdentifier, False, StringTable.a(6639), False, True)
		context.al(StringTable.a(632), StringTable.a(2483), VistaDB.VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, False)
		context.al(StringTable.a(632), StringTable.a(6150), VistaDB.VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, False)
		context.al(StringTable.a(632), StringTable.a(2473), VistaDB.VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, False)
		context.al(StringTable.a(632), StringTable.a(6199), VistaDB.VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, False)
		' This is one of five calls in this step whose type is not UniqueIdentifier. It shares
		' Int, StringTable.a(16984) and a True seventh argument with the Int call on first
		' argument 3400 further down.
		context.al(StringTable.a(632), StringTable.a(6231), VistaDB.VistaDBType.Int, False, StringTable.a(16984), False, True)
		context.al(StringTable.a(5744), StringTable.a(6222), VistaDB.VistaDBType.UniqueIdentifier, False, StringTable.a(6639), True, True)
		context.al(StringTable.a(5782), StringTable.a(696), VistaDB.VistaDBType.UniqueIdentifier, False, StringTable.a(6639), True, True)
		context.al(StringTable.a(5782), StringTable.a(705), VistaDB.VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, False)
		context.al(StringTable.a(5782), StringTable.a(756), VistaDB.VistaDBType.UniqueIdentifier, True, StringTable.a(5278), True, False)
		' The sixteen calls with first argument StringTable.a(3400) form the largest group here.
		' The am phase below also uses 3400 more often than any other first argument, eleven
		' times.
		context.al(StringTable.a(3400), StringTable.a(3471), VistaDB.VistaDBType.UniqueIdentifier, False, StringTable.a(6639), False, True)
		context.al(StringTable.a(3400), StringTable.a(3547), VistaDB.VistaDBType.UniqueIdentifier, False, StringTable.a(6639), False, True)
		context.al(StringTable.a(3400), StringTable.a(3535), VistaDB.VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, True)
		context.al(StringTable.a(3400), StringTable.a(3571), VistaDB.VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, True)
		context.al(StringTable.a(3400), StringTable.a(3557), VistaDB.VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, True)
		context.al(StringTable.a(3400), StringTable.a(3310), VistaDB.VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, False)
		context.al(StringTable.a(3400), StringTable.a(3865), VistaDB.VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, False)
		context.al(StringTable.a(3400), StringTable.a(3854), VistaDB.VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, False)
		context.al(StringTable.a(3400), StringTable.a(3900), VistaDB.VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, False)
		context.al(StringTable.a(3400), StringTable.a(3887), VistaDB.VistaDBType.Bit, False, StringTable.a(16990), False, False)
		context.al(StringTable.a(3400), StringTable.a(3920), VistaDB.VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, False)
		context.al(StringTable.a(3400), StringTable.a(3909), VistaDB.VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, False)
		context.al(StringTable.a(3400), StringTable.a(3947), VistaDB.VistaDBType.Bit, False, StringTable.a(16990), False, False)
		' This is the only NText call in this step, and the only call in these steps that passes
		' StringTable.a(5976) as the fifth argument.
		context.al(StringTable.a(3400), StringTable.a(6268), VistaDB.VistaDBType.NText, False, StringTable.a(5976), False, False)
		context.al(StringTable.a(3400), StringTable.a(6296), VistaDB.VistaDBType.Int, False, StringTable.a(16984), False, True)
		context.al(StringTable.a(3400), StringTable.a(4007), VistaDB.VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, False)
		context.al(StringTable.a(4396), StringTable.a(4442), VistaDB.VistaDBType.UniqueIdentifier, False, StringTable.a(6639), True, True)
		' This call and the next pass the same second argument, StringTable.a(1241), to first
		' arguments 5369 and 5983. The am phase mirrors them by passing 5355 for both.
		context.al(StringTable.a(5369), StringTable.a(1241), VistaDB.VistaDBType.UniqueIdentifier, False, StringTable.a(6639), False, True)
		context.al(StringTable.a(5983), StringTable.a(1241), VistaDB.VistaDBType.UniqueIdentifier, False, StringTable.a(6639), False, True)
		context.al(StringTable.a(6440), StringTable.a(6281), VistaDB.VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, False)
		context.al(StringTable.a(6440), StringTable.a(6276), VistaDB.VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, False)
		
		' It runs after all 35 al calls and before any am call, on the same context. Whatever it
		' reads or writes therefore sees every al call applied and no am call yet made.
		DataMigrator.ForwardRecord(context)
		
		context.am(StringTable.a(583), StringTable.a(5832))
		context.am(StringTable.a(632), StringTable.a(6325))
		context.am(StringTable.a(632), StringTable.a(6652))
		context.am(StringTable.a(632), StringTable.a(6317))
		context.am(StringTable.a(632), StringTable.a(6363))
		context.am(StringTable.a(632), StringTable.a(6359))
		context.am(StringTable.a(632), StringTable.a(6351))
		context.am(StringTable.a(632), StringTable.a(6398))
		' SchemaUpgrade67To68 passed (632, 5773) to al, as it did the next four am pairs. The pair
		' (632, 6652) above came from SchemaUpgrade72To73.
		context.am(StringTable.a(632), StringTable.a(5773))
		context.am(StringTable.a(5744), StringTable.a(5807))
		context.am(StringTable.a(5782), StringTable.a(5832))
		context.am(StringTable.a(5782), StringTable.a(5874))
		context.am(StringTable.a(5782), StringTable.a(6420))
		context.am(StringTable.a(3400), StringTable.a(6389))
		context.am(StringTable.a(3400), StringTable.a(6937))
		context.am(StringTable.a(3400), StringTable.a(6927))
		context.am(StringTable.a(3400), StringTable.a(6973))
		context.am(StringTable.a(3400), StringTable.a(5603))
		context.am(StringTable.a(3400), StringTable.a(6945))
		context.am(StringTable.a(3400), StringTable.a(6994))
		context.am(StringTable.a(3400), StringTable.a(6531))
		context.am(StringTable.a(3400), StringTable.a(6989))
		context.am(StringTable.a(3400), StringTable.a(6579))
		context.am(StringTable.a(3400), StringTable.a(7038))
		context.am(StringTable.a(4396), StringTable.a(7022))
		context.am(StringTable.a(5369), StringTable.a(5355))
		context.am(StringTable.a(5983), StringTable.a(5355))
		context.am(StringTable.a(6440), StringTable.a(6473))
		context.am(StringTable.a(6440), StringTable.a(6496))
		
	End Sub
	
End Class
