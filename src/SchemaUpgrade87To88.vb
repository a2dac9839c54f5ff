''' <summary>
''' Moves the schema from version 87 to 88 with two al calls on a(632), a Bit and an Int, both with
''' False and a(16984).
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class SchemaUpgrade87To88
	
	Inherits CatalogSchemaUpgradeStep
	
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(87)
		End Get
	End Property
	
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(88)
		End Get
	End Property
	
	Protected Overrides Sub ApplySchema(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
		
		' This call ends with False, False, while the call below is the only one in these steps
		' that passes True as the sixth argument.
		editor.al(StringTable.a(632), StringTable.a(1748), VistaDB.VistaDBType.Bit, False, StringTable.a(16984), False, False)
		' SchemaUpgrade88To89 passes a(632)/a(7078) to am. The a(632)/a(1748) pair above has no
		' matching am call.
		editor.al(StringTable.a(632), StringTable.a(7078), VistaDB.VistaDBType.Int, False, StringTable.a(16984), True, False)
		
	End Sub
	
End Class
