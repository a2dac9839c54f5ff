' Moves the catalog schema from version 132 to 133 by adding columns only; no data pass runs. The
' class overrides the three members of CatalogSchemaUpgradeStep: the two version properties and
' ApplySchemaChanges. ApplySchemaChanges makes every edit through the SchemaEditor it is passed
' and makes one note through the IMigrationLog.
Imports VistaDB

''' <summary>
''' EditorBrowsableState.Never keeps the class out of IntelliSense listings in other projects. It
''' does not limit how the class can be used.
''' </summary>
<System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
Class Migration132To133
	Inherits CatalogSchemaUpgradeStep
	''' <summary>
	''' The version this update applies to.
	''' </summary>
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			' The version pairs form a chain. This step goes from 132 to 133, the next one starts
			' at 133, and each later step starts where the one before it ends, up to 148.
			Return New SchemaVersion(132)
		End Get
	End Property

	''' <summary>
	''' The version this update updates the database to.
	''' </summary>
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(133)
		End Get
	End Property

	Protected Overrides Sub ApplySchemaChanges(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
		' The note is made before any column is added, so it has already been made if one of the
		' AddColumn calls below throws.
		log.NoteColumn(StringTable.Get(632), StringTable.Get(2189))

		' Most tables get two columns here: an NChar 1345 column with no default, then a
		' SmallMoney 591 column. Tables 5744, 5142, 5782, 1461, 1904, 2028, 1884, 1976 and 4396
		' get only the SmallMoney column.
		editor.AddColumn(StringTable.Get(583), StringTable.Get(1345), VistaDBType.NChar, False, Nothing, True, Nothing)
		' Column 591 gets identical arguments on every table: SmallMoney, fourth argument False,
		' default 16984 and sixth argument True.
		editor.AddColumn(StringTable.Get(583), StringTable.Get(591), VistaDBType.SmallMoney, False, StringTable.Get(16984), True, Nothing)
		editor.AddColumn(StringTable.Get(632), StringTable.Get(1345), VistaDBType.NChar, False, Nothing, True, Nothing)
		editor.AddColumn(StringTable.Get(632), StringTable.Get(591), VistaDBType.SmallMoney, False, StringTable.Get(16984), True, Nothing)
		editor.AddColumn(StringTable.Get(5744), StringTable.Get(591), VistaDBType.SmallMoney, False, StringTable.Get(16984), True, Nothing)
		editor.AddColumn(StringTable.Get(5142), StringTable.Get(591), VistaDBType.SmallMoney, False, StringTable.Get(16984), True, Nothing)
		editor.AddColumn(StringTable.Get(5782), StringTable.Get(591), VistaDBType.SmallMoney, False, StringTable.Get(16984), True, Nothing)
		editor.AddColumn(StringTable.Get(1624), StringTable.Get(1345), VistaDBType.NChar, False, Nothing, True, Nothing)
		editor.AddColumn(StringTable.Get(1624), StringTable.Get(591), VistaDBType.SmallMoney, False, StringTable.Get(16984), True, Nothing)
		editor.AddColumn(StringTable.Get(1495), StringTable.Get(1345), VistaDBType.NChar, False, Nothing, True, Nothing)
		editor.AddColumn(StringTable.Get(1495), StringTable.Get(591), VistaDBType.SmallMoney, False, StringTable.Get(16984), True, Nothing)
		editor.AddColumn(StringTable.Get(1461), StringTable.Get(591), VistaDBType.SmallMoney, False, StringTable.Get(16984), True, Nothing)
		editor.AddColumn(StringTable.Get(1588), StringTable.Get(1345), VistaDBType.NChar, False, Nothing, True, Nothing)
		editor.AddColumn(StringTable.Get(1588), StringTable.Get(591), VistaDBType.SmallMoney, False, StringTable.Get(16984), True, Nothing)
		editor.AddColumn(StringTable.Get(1571), StringTable.Get(1345), VistaDBType.NChar, False, Nothing, True, Nothing)
		editor.AddColumn(StringTable.Get(1571), StringTable.Get(591), VistaDBType.SmallMoney, False, StringTable.Get(16984), True, Nothing)
		editor.AddColumn(StringTable.Get(1713), StringTable.Get(1345), VistaDBType.NChar, False, Nothing, True, Nothing)
		editor.AddColumn(StringTable.Get(1713), StringTable.Get(591), VistaDBType.SmallMoney, False, StringTable.Get(16984), True, Nothing)
		editor.AddColumn(StringTable.Get(1904), StringTable.Get(591), VistaDBType.SmallMoney, False, StringTable.Get(16984), True, Nothing)
		editor.AddColumn(StringTable.Get(2028), StringTable.Get(591), VistaDBType.SmallMoney, False, StringTable.Get(16984), True, Nothing)
		editor.AddColumn(StringTable.Get(1884), StringTable.Get(591), VistaDBType.SmallMoney, False, StringTable.Get(16984), True, Nothing)
		editor.AddColumn(StringTable.Get(1976), StringTable.Get(591), VistaDBType.SmallMoney, False, StringTable.Get(16984), True, Nothing)
		editor.AddColumn(StringTable.Get(4396), StringTable.Get(591), VistaDBType.SmallMoney, False, StringTable.Get(16984), True, Nothing)
		editor.AddColumn(StringTable.Get(1342), StringTable.Get(1345), VistaDBType.NChar, False, Nothing, True, Nothing)
		editor.AddColumn(StringTable.Get(1342), StringTable.Get(591), VistaDBType.SmallMoney, False, StringTable.Get(16984), True, Nothing)
	End Sub

End Class
