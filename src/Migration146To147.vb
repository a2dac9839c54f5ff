' Advances the schema from 146 to 147 in a fixed order. It creates tables 1613 and 4448, ensures
' columns on tables 632, 1613, 3400 and 4448, and logs the new tables and some of the columns. It
' then runs three DataMigrator passes and finally drops seventeen columns from table 632. Because
' the passes sit between the column edits and the drops, they see the new tables and columns
' alongside the old table 632 columns that are about to be removed.
Imports VistaDB

<System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
Class Migration146To147
	Inherits CatalogSchemaUpgradeStep
	''' <summary>
	''' The version this update applies to.
	''' </summary>
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(146)
		End Get
	End Property

	''' <summary>
	''' The version this update updates the database to.
	''' </summary>
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(147)
		End Get
	End Property

	Protected Overrides Sub ApplySchemaChanges(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
		' Both tables are created before any EnsureColumn call names them, and each is noted in
		' the log right after creation.
		editor.CreateTable(StringTable.Get(1613))
		editor.CreateTable(StringTable.Get(4448))
		log.NoteTable(StringTable.Get(1613))
		log.NoteTable(StringTable.Get(4448))

		' Table 632 gets seven columns. Three are Timestamp and three VarChar, each with fourth
		' argument True and default 5278; the last is SmallMoney with default 16984.
		editor.EnsureColumn(StringTable.Get(632), StringTable.Get(2510), VistaDBType.Timestamp, True, StringTable.Get(5278), False, False)
		editor.EnsureColumn(StringTable.Get(632), StringTable.Get(2834), VistaDBType.VarChar, True, StringTable.Get(5278), False, False)
		editor.EnsureColumn(StringTable.Get(632), StringTable.Get(2822), VistaDBType.Timestamp, True, StringTable.Get(5278), False, False)
		editor.EnsureColumn(StringTable.Get(632), StringTable.Get(2861), VistaDBType.VarChar, True, StringTable.Get(5278), False, False)
		editor.EnsureColumn(StringTable.Get(632), StringTable.Get(2903), VistaDBType.Timestamp, True, StringTable.Get(5278), False, False)
		editor.EnsureColumn(StringTable.Get(632), StringTable.Get(2937), VistaDBType.VarChar, True, StringTable.Get(5278), False, False)
		' Column 2917 is the one column of table 632 ensured here that gets no log note below.
		editor.EnsureColumn(StringTable.Get(632), StringTable.Get(2917), VistaDBType.SmallMoney, False, StringTable.Get(16984), False, False)

		' Table 1613 starts with five columns. Its 1861 and 1556 columns have the same types as
		' the same-named columns the step from 133 to 134 gave tables 1713 and 2028.
		editor.EnsureColumn(StringTable.Get(1613), StringTable.Get(1861), VistaDBType.VarChar, False, Nothing, True, False)
		editor.EnsureColumn(StringTable.Get(1613), StringTable.Get(1901), VistaDBType.NChar, False, Nothing, False, False)
		editor.EnsureColumn(StringTable.Get(1613), StringTable.Get(1556), VistaDBType.Float, True, Nothing, True, False)
		editor.EnsureColumn(StringTable.Get(1613), StringTable.Get(1618), VistaDBType.Float, True, StringTable.Get(5278), False, False)
		' Column 591 repeats the type, default and flags the step from 132 to 133 used for it on
		' every table.
		editor.EnsureColumn(StringTable.Get(1613), StringTable.Get(591), VistaDBType.SmallMoney, False, StringTable.Get(16984), True, False)

		' All eight of table 3400's new columns take fourth argument False. Six use default 16990,
		' column 3763 uses 16984, and the NChar column 3612 uses 6806.
		editor.EnsureColumn(StringTable.Get(3400), StringTable.Get(4086), VistaDBType.SmallMoney, False, StringTable.Get(16990), False, False)
		editor.EnsureColumn(StringTable.Get(3400), StringTable.Get(3612), VistaDBType.NChar, False, StringTable.Get(6806), False, False)
		editor.EnsureColumn(StringTable.Get(3400), StringTable.Get(3641), VistaDBType.SmallMoney, False, StringTable.Get(16990), False, False)
		editor.EnsureColumn(StringTable.Get(3400), StringTable.Get(3678), VistaDBType.SmallMoney, False, StringTable.Get(16990), False, False)
		editor.EnsureColumn(StringTable.Get(3400), StringTable.Get(3704), VistaDBType.SmallMoney, False, StringTable.Get(16990), False, False)
		editor.EnsureColumn(StringTable.Get(3400), StringTable.Get(3684), VistaDBType.SmallMoney, False, StringTable.Get(16990), False, False)
		editor.EnsureColumn(StringTable.Get(3400), StringTable.Get(3763), VistaDBType.SmallMoney, False, StringTable.Get(16984), False, False)
		editor.EnsureColumn(StringTable.Get(3400), StringTable.Get(3796), VistaDBType.SmallMoney, False, StringTable.Get(16990), False, False)

		' Table 4448 receives twenty-one columns, including the BigInt one. None of them gets its
		' own log note, only the table note above.
		editor.EnsureColumn(StringTable.Get(4448), StringTable.Get(4508), VistaDBType.NChar, False, StringTable.Get(16984), False, False)
		editor.EnsureColumn(StringTable.Get(4448), StringTable.Get(4490), VistaDBType.NChar, False, StringTable.Get(16990), False, False)
		editor.EnsureColumn(StringTable.Get(4448), StringTable.Get(4483), VistaDBType.NChar, False, StringTable.Get(16984), False, False)
		editor.EnsureColumn(StringTable.Get(4448), StringTable.Get(4484), VistaDBType.SmallMoney, False, StringTable.Get(16984), False, False)
		' This is the only Float column on table 4448, and the only call in these steps that uses
		' default 5976.
		editor.EnsureColumn(StringTable.Get(4448), StringTable.Get(4533), VistaDBType.Float, False, StringTable.Get(5976), False, False)
		editor.EnsureColumn(StringTable.Get(4448), StringTable.Get(4515), VistaDBType.NChar, False, StringTable.Get(16990), False, False)
		editor.EnsureColumn(StringTable.Get(4448), StringTable.Get(4569), VistaDBType.NChar, False, StringTable.Get(16984), False, False)
		editor.EnsureColumn(StringTable.Get(4448), StringTable.Get(4561), VistaDBType.NChar, False, StringTable.Get(16984), False, False)
		' Column 1292 is a Timestamp with fourth argument False and no default. The six Timestamp
		' columns further down take True and default 5278 instead.
		editor.EnsureColumn(StringTable.Get(4448), StringTable.Get(1292), VistaDBType.Timestamp, False, Nothing, False, False)
		' This is the only BigInt column added in these steps.
		editor.EnsureColumn(StringTable.Get(4448), StringTable.Get(4555), VistaDBType.BigInt, False, StringTable.Get(16984), False, False)
		editor.EnsureColumn(StringTable.Get(4448), StringTable.Get(4551), VistaDBType.Timestamp, True, StringTable.Get(5278), False, False)
		editor.EnsureColumn(StringTable.Get(4448), StringTable.Get(2515), VistaDBType.Timestamp, True, StringTable.Get(5278), False, False)
		editor.EnsureColumn(StringTable.Get(4448), StringTable.Get(4587), VistaDBType.Timestamp, True, StringTable.Get(5278), False, False)
		editor.EnsureColumn(StringTable.Get(4448), StringTable.Get(4576), VistaDBType.Timestamp, True, StringTable.Get(5278), False, False)
		editor.EnsureColumn(StringTable.Get(4448), StringTable.Get(4117), VistaDBType.Timestamp, True, StringTable.Get(5278), False, False)
		editor.EnsureColumn(StringTable.Get(4448), StringTable.Get(4155), VistaDBType.Timestamp, True, StringTable.Get(5278), False, False)
		editor.EnsureColumn(StringTable.Get(4448), StringTable.Get(3361), VistaDBType.VarChar, False, Nothing, True, False)
		editor.EnsureColumn(StringTable.Get(4448), StringTable.Get(4187), VistaDBType.NChar, False, StringTable.Get(16984), False, False)
		' Columns 4178 and 4161 are ensured here on table 4448 as SmallMoney with default 16984.
		' The step from 144 to 145 dropped columns of the same names from table 4396.
		editor.EnsureColumn(StringTable.Get(4448), StringTable.Get(4178), VistaDBType.SmallMoney, False, StringTable.Get(16984), False, False)
		editor.EnsureColumn(StringTable.Get(4448), StringTable.Get(4161), VistaDBType.SmallMoney, False, StringTable.Get(16984), False, False)
		editor.EnsureColumn(StringTable.Get(4448), StringTable.Get(591), VistaDBType.SmallMoney, False, StringTable.Get(16984), True, False)

		' Notes are made only for the six Timestamp and VarChar columns of table 632 and all eight
		' columns of table 3400. Tables 1613 and 4448 get nothing beyond their table notes.
		log.NoteColumn(StringTable.Get(632), StringTable.Get(2510))
		log.NoteColumn(StringTable.Get(632), StringTable.Get(2834))
		log.NoteColumn(StringTable.Get(632), StringTable.Get(2822))
		log.NoteColumn(StringTable.Get(632), StringTable.Get(2861))
		log.NoteColumn(StringTable.Get(632), StringTable.Get(2903))
		log.NoteColumn(StringTable.Get(632), StringTable.Get(2937))
		log.NoteColumn(StringTable.Get(3400), StringTable.Get(4086))
		log.NoteColumn(StringTable.Get(3400), StringTable.Get(3612))
		log.NoteColumn(StringTable.Get(3400), StringTable.Get(3641))
		log.NoteColumn(StringTable.Get(3400), StringTable.Get(3678))
		log.NoteColumn(StringTable.Get(3400), StringTable.Get(3704))
		log.NoteColumn(StringTable.Get(3400), StringTable.Get(3684))
		log.NoteColumn(StringTable.Get(3400), StringTable.Get(3763))
		log.NoteColumn(StringTable.Get(3400), StringTable.Get(3796))

		DataMigrator.PushTaskReminders(editor)
		DataMigrator.PushTaskEntries(editor)
		DataMigrator.PushTaskSettings(editor)

		' None of the seventeen columns dropped here is added by any step from 132 onward. An
		' eighteenth column of table 632, 6199, was already dropped by the step from 142 to 143.
		editor.DropColumn(StringTable.Get(632), StringTable.Get(5561))
		editor.DropColumn(StringTable.Get(632), StringTable.Get(6804))
		editor.DropColumn(StringTable.Get(632), StringTable.Get(6843))
		editor.DropColumn(StringTable.Get(632), StringTable.Get(5281))
		editor.DropColumn(StringTable.Get(632), StringTable.Get(6566))
		editor.DropColumn(StringTable.Get(632), StringTable.Get(6825))
		editor.DropColumn(StringTable.Get(632), StringTable.Get(6873))
		editor.DropColumn(StringTable.Get(632), StringTable.Get(6854))
		editor.DropColumn(StringTable.Get(632), StringTable.Get(6889))
		editor.DropColumn(StringTable.Get(632), StringTable.Get(7447))
		editor.DropColumn(StringTable.Get(632), StringTable.Get(7475))
		editor.DropColumn(StringTable.Get(632), StringTable.Get(7460))
		editor.DropColumn(StringTable.Get(632), StringTable.Get(7497))
		editor.DropColumn(StringTable.Get(632), StringTable.Get(7548))
		editor.DropColumn(StringTable.Get(632), StringTable.Get(5192))
		editor.DropColumn(StringTable.Get(632), StringTable.Get(5240))
		editor.DropColumn(StringTable.Get(632), StringTable.Get(7533))
	End Sub
End Class
