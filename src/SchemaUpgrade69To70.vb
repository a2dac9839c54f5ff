''' <summary>
''' Moves the schema from version 69 to 70 with two al calls on a(3400), each an Int with False and
''' a(5205) as the fourth and fifth arguments.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class SchemaUpgrade69To70
	
	Inherits MigrationStep
	
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(69)
		End Get
	End Property
		
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(70)
		End Get
	End Property
	
	Protected Overrides Sub ApplySchema(ByVal schema As DatabaseSchema, ByVal log As IMigrationLog)
		
		' Both pairs, a(3400) with a(6531) and with a(6579), are passed to am in
		' SchemaUpgrade74To75.
		schema.al(StringTable.a(3400), StringTable.a(6531), VistaDB.VistaDBType.Int, False, StringTable.a(5205), False, False)
		' This call differs from the one above only in its second argument, a(6579) instead of
		' a(6531).
		schema.al(StringTable.a(3400), StringTable.a(6579), VistaDB.VistaDBType.Int, False, StringTable.a(5205), False, False)
		
	End Sub
	
End Class
