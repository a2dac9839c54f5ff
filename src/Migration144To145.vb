' Advances the schema from 144 to 145 in three phases. It first ensures four columns on tables 632
' and 4396, then runs two DataMigrator passes, and finally notes and drops four columns of table
' 4396.
Imports VistaDB

<System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
Class Migration144To145
	Inherits CatalogSchemaUpgradeStep
	''' <summary>
	''' The version this update applies to.
	''' </summary>
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(144)
		End Get
	End Property

	''' <summary>
	''' The version this update updates the database to.
	''' </summary>
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(145)
		End Get
	End Property

	Protected Overrides Sub ApplySchemaChanges(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
		editor.EnsureColumn(StringTable.Get(632), StringTable.Get(2270), VistaDBType.SmallMoney, False, StringTable.Get(16984), False, False)
		editor.EnsureColumn(StringTable.Get(632), StringTable.Get(2298), VistaDBType.SmallMoney, False, StringTable.Get(16984), False, False)
		editor.EnsureColumn(StringTable.Get(4396), StringTable.Get(4475), VistaDBType.SmallMoney, False, StringTable.Get(16984), False, False)
		' The step from 143 to 144 added column 673 to table 4396 with this same type and these
		' same arguments.
		editor.EnsureColumn(StringTable.Get(4396), StringTable.Get(673), VistaDBType.NChar, False, Nothing, False, Nothing)
		' Both data passes run before any DropColumn below, so the columns being dropped still
		' exist while the passes run.
		DataMigrator.ApplyTimestampNow(editor)
		DataMigrator.SyncDeletedFlags(editor)

		' Notes are made for 5267, 4178 and 4161; 7057 is dropped below without a note.
		log.NoteRemoval(StringTable.Get(4396), StringTable.Get(5267))
		log.NoteRemoval(StringTable.Get(4396), StringTable.Get(4178))
		log.NoteRemoval(StringTable.Get(4396), StringTable.Get(4161))
		editor.DropColumn(StringTable.Get(4396), StringTable.Get(5267))
		editor.DropColumn(StringTable.Get(4396), StringTable.Get(7057))
		editor.DropColumn(StringTable.Get(4396), StringTable.Get(4178))
		editor.DropColumn(StringTable.Get(4396), StringTable.Get(4161))

	End Sub
End Class
