' Defines a chain of catalog schema upgrade steps. Each one is a CatalogSchemaUpgradeStep subclass
' that names the schema version it starts from and the version it produces, and its Upgrade
' override applies the changes through the SchemaEditor it is given. The versions run without a
' gap from 89 to 112, and each step's VersionTo equals the next step's VersionFrom, so a catalog
' at any version in that range can be brought forward by running the steps in turn. No table,
' column or index name is written inline; every one comes from StringTable.Get by numeric key, and
' the same key in two steps yields the same name. Steps that call DataMigrator pass it the same
' SchemaEditor, so its work lands at a fixed point between the surrounding edits. Only the
' 110-to-111 step uses the IMigrationLog argument.
Imports VistaDB

#Region "Version 89 changes"

''' <summary>
''' EditorBrowsableState.Never keeps the class out of IntelliSense listings, and Friend limits it to
''' this assembly. Every step class in this file carries the same pair.
''' </summary>
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
Friend Class CreateInitialSchema
	Inherits CatalogSchemaUpgradeStep

	''' <summary>
	''' VersionFrom and VersionTo build a new SchemaVersion on each read. The pair 89 to 90 is the
	''' lowest link in the chain, so no step here starts below 89.
	''' </summary>
	Public Overrides ReadOnly Property VersionFrom As SchemaVersion
		Get
			Return New SchemaVersion(89)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo As SchemaVersion
		Get
			Return New SchemaVersion(90)
		End Get
	End Property

	''' <summary>
	''' The four AddTable calls must come before any AddColumn that targets those tables, or the
	''' column additions would name tables that do not yet exist. Table 1713 is not created here, so
	''' this step needs it to be present already at version 89.
	''' </summary>
	Protected Overrides Sub Upgrade(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		schema.AddTable(StringTable.Get(1904))
		schema.AddTable(StringTable.Get(2028))
		schema.AddTable(StringTable.Get(1884))
		schema.AddTable(StringTable.Get(1976))
		' Both columns added to 1713 use the fifth argument from key 5278, which recurs on most
		' nullable-looking additions below. This call is the only AddColumn in this step whose
		' seventh argument is True. The column name from key 7125 is renamed to key 1861 in the
		' 107-to-108 step.
		schema.AddColumn(StringTable.Get(1713), StringTable.Get(7125), VistaDBType.UniqueIdentifier, True, StringTable.Get(5278), False, True)
		schema.AddColumn(StringTable.Get(1713), StringTable.Get(1292), VistaDBType.DateTime, True, StringTable.Get(5278), False, False)
		' Column key 1861 goes onto all four new tables as a UniqueIdentifier. Only on table 1904
		' is the fourth argument True; the other three pass False. The 97-to-98 step redefines
		' this column on all four tables and keeps that difference.
		schema.AddColumn(StringTable.Get(1904), StringTable.Get(1861), VistaDBType.UniqueIdentifier, True, Nothing, False, False)
		schema.AddColumn(StringTable.Get(1904), StringTable.Get(1666), VistaDBType.Int, False, Nothing, False, False)
		schema.AddColumn(StringTable.Get(1904), StringTable.Get(1725), VistaDBType.Int, True, Nothing, False, False)
		' A Bit column with key 591, fifth argument 16984 and sixth argument True is the last
		' column added to each of the four new tables. It is the only column in this step with
		' that sixth argument set.
		schema.AddColumn(StringTable.Get(1904), StringTable.Get(591), VistaDBType.Bit, False, StringTable.Get(16984), True, False)
		schema.AddColumn(StringTable.Get(2028), StringTable.Get(1861), VistaDBType.UniqueIdentifier, False, Nothing, False, False)
		schema.AddColumn(StringTable.Get(2028), StringTable.Get(1901), VistaDBType.Int, False, Nothing, False, False)
		schema.AddColumn(StringTable.Get(2028), StringTable.Get(1556), VistaDBType.NText, True, Nothing, False, False)
		schema.AddColumn(StringTable.Get(2028), StringTable.Get(1595), VistaDBType.UniqueIdentifier, True, Nothing, False, False)
		' Column key 19392 is an Image column on both 2028 and 1884, each time with True and no
		' fifth argument.
		schema.AddColumn(StringTable.Get(2028), StringTable.Get(19392), VistaDBType.Image, True, Nothing, False, False)
		schema.AddColumn(StringTable.Get(2028), StringTable.Get(1618), VistaDBType.NText, True, StringTable.Get(5278), False, False)
		schema.AddColumn(StringTable.Get(2028), StringTable.Get(591), VistaDBType.Bit, False, StringTable.Get(16984), True, False)
		schema.AddColumn(StringTable.Get(1884), StringTable.Get(1861), VistaDBType.UniqueIdentifier, False, Nothing, False, False)
		schema.AddColumn(StringTable.Get(1884), StringTable.Get(1901), VistaDBType.Int, False, Nothing, False, False)
		' The NText columns from keys 7163 and 7156 on 1884, and 7137 on 1976, keep these names
		' only until the 109-to-110 step. That step renames them to keys 1947, 1920 and 1959.
		schema.AddColumn(StringTable.Get(1884), StringTable.Get(7163), VistaDBType.NText, False, Nothing, False, False)
		schema.AddColumn(StringTable.Get(1884), StringTable.Get(1939), VistaDBType.Int, False, StringTable.Get(16984), False, False)
		schema.AddColumn(StringTable.Get(1884), StringTable.Get(7156), VistaDBType.NText, True, StringTable.Get(5278), False, False)
		schema.AddColumn(StringTable.Get(1884), StringTable.Get(19392), VistaDBType.Image, True, Nothing, False, False)
		schema.AddColumn(StringTable.Get(1884), StringTable.Get(591), VistaDBType.Bit, False, StringTable.Get(16984), True, False)
		schema.AddColumn(StringTable.Get(1976), StringTable.Get(1861), VistaDBType.UniqueIdentifier, False, Nothing, False, False)
		schema.AddColumn(StringTable.Get(1976), StringTable.Get(7137), VistaDBType.NText, False, Nothing, False, False)
		schema.AddColumn(StringTable.Get(1976), StringTable.Get(2014), VistaDBType.DateTime, True, StringTable.Get(5278), False, False)
		schema.AddColumn(StringTable.Get(1976), StringTable.Get(2005), VistaDBType.Int, False, Nothing, False, False)
		schema.AddColumn(StringTable.Get(1976), StringTable.Get(1987), VistaDBType.Bit, False, StringTable.Get(16984), False, False)
		schema.AddColumn(StringTable.Get(1976), StringTable.Get(2044), VistaDBType.Bit, False, StringTable.Get(16984), False, False)
		schema.AddColumn(StringTable.Get(1976), StringTable.Get(591), VistaDBType.Bit, False, StringTable.Get(16984), True, False)
		' ApplyReindex runs after every table and column of this step exists and before the four
		' indexes on 1713 are created. Whatever it does sees the new columns but not those
		' indexes; moving it below the AddIndex calls would change that.
		DataMigrator.ApplyReindex(schema)
		' All four indexes in this step go on table 1713, the one table here that this step does
		' not create.
		schema.AddIndex(StringTable.Get(1713), StringTable.Get(6685))
		schema.AddIndex(StringTable.Get(1713), StringTable.Get(5548))
		schema.AddIndex(StringTable.Get(1713), StringTable.Get(7097))
		schema.AddIndex(StringTable.Get(1713), StringTable.Get(6715))
	End Sub

End Class

#End Region

#Region "Version 90 changes"

<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
Friend Class AddPageTables
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom As SchemaVersion
		Get
			Return New SchemaVersion(90)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo As SchemaVersion
		Get
			Return New SchemaVersion(91)
		End Get
	End Property

	''' <summary>
	''' Adds two NText columns to table 1461 with the same argument shape (True, key 5278, False,
	''' False) used for the optional text columns of the previous step.
	''' </summary>
	Protected Overrides Sub Upgrade(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		schema.AddColumn(StringTable.Get(1461), StringTable.Get(1442), VistaDBType.NText, True, StringTable.Get(5278), False, False)
		schema.AddColumn(StringTable.Get(1461), StringTable.Get(1496), VistaDBType.NText, True, StringTable.Get(5278), False, False)
	End Sub
End Class

#End Region

#Region "Version 91 changes"

<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
Friend Class AddMetadataColumn
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom As SchemaVersion
		Get
			Return New SchemaVersion(91)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo As SchemaVersion
		Get
			Return New SchemaVersion(92)
		End Get
	End Property

	Protected Overrides Sub Upgrade(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		' Adds the key 1292 DateTime column to table 5782 with the same arguments it was given on
		' 1713 in the 89-to-90 step. The 102-to-103 step later redefines it with the fourth
		' argument False and no fifth argument.
		schema.AddColumn(StringTable.Get(5782), StringTable.Get(1292), VistaDBType.DateTime, True, StringTable.Get(5278), False, False)
	End Sub
End Class

#End Region

#Region "Version 92 changes"

<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
Friend Class ApplyStepNineteen
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom As SchemaVersion
		Get
			Return New SchemaVersion(92)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo As SchemaVersion
		Get
			Return New SchemaVersion(93)
		End Get
	End Property

	''' <summary>
	''' Makes no direct schema edits; the whole change for 92 to 93 is whatever
	''' DataMigrator.ApplyRetention does with the editor.
	''' </summary>
	Protected Overrides Sub Upgrade(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		DataMigrator.ApplyRetention(schema)
	End Sub
End Class

#End Region

#Region "Version 93 changes"

<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
Friend Class ApplyStepTwenty
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom As SchemaVersion
		Get
			Return New SchemaVersion(93)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo As SchemaVersion
		Get
			Return New SchemaVersion(94)
		End Get
	End Property

	''' <summary>
	''' Like the previous step, the 93-to-94 change is delegated entirely to DataMigrator, here
	''' ApplySnapshot.
	''' </summary>
	Protected Overrides Sub Upgrade(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		DataMigrator.ApplySnapshot(schema)
	End Sub
End Class

#End Region

#Region "Version 94 changes"

<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
Friend Class ReplaceLegacyColumn
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom As SchemaVersion
		Get
			Return New SchemaVersion(94)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo As SchemaVersion
		Get
			Return New SchemaVersion(95)
		End Get
	End Property

	''' <summary>
	''' Both UniqueIdentifier columns are added to table 632 before ApplyCheckpoint runs, so that
	''' call sees them. The column from key 2224 is redefined in the 98-to-99 step.
	''' </summary>
	Protected Overrides Sub Upgrade(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		schema.AddColumn(StringTable.Get(632), StringTable.Get(2189), VistaDBType.UniqueIdentifier, True, StringTable.Get(5278), False, False)
		schema.AddColumn(StringTable.Get(632), StringTable.Get(2224), VistaDBType.UniqueIdentifier, True, StringTable.Get(5278), False, False)
		DataMigrator.ApplyCheckpoint(schema)
	End Sub
End Class

#End Region

#Region "Version 95 changes"

<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
Friend Class ApplyStepTwentyTwo
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom As SchemaVersion
		Get
			Return New SchemaVersion(95)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo As SchemaVersion
		Get
			Return New SchemaVersion(96)
		End Get
	End Property

	''' <summary>
	''' The 95-to-96 change is only the DataMigrator.ApplyBatch call.
	''' </summary>
	Protected Overrides Sub Upgrade(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		DataMigrator.ApplyBatch(schema)
	End Sub
End Class

#End Region

#Region "Version 96 changes"

<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
Friend Class ApplyStepTwentyThree
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom As SchemaVersion
		Get
			Return New SchemaVersion(96)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo As SchemaVersion
		Get
			Return New SchemaVersion(97)
		End Get
	End Property

	''' <summary>
	''' The 96-to-97 step consists of a single call to DataMigrator.NoOpCa with the editor.
	''' </summary>
	Protected Overrides Sub Upgrade(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		DataMigrator.NoOpCa(schema)
	End Sub
End Class

#End Region

#Region "Version 97 changes"

<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
Friend Class AddNullableIndexes
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom As SchemaVersion
		Get
			Return New SchemaVersion(97)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo As SchemaVersion
		Get
			Return New SchemaVersion(98)
		End Get
	End Property

	''' <summary>
	''' Redefines the key 1861 column on each table created at 89 to 90. Each keeps its type and its
	''' fourth argument (True on 1904, False on the others), but the sixth argument changes from
	''' False to True. AlterColumn takes a seventh argument that is Nothing in every call in this
	''' file.
	''' </summary>
	Protected Overrides Sub Upgrade(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		schema.AlterColumn(StringTable.Get(1904), StringTable.Get(1861), VistaDBType.UniqueIdentifier, True, Nothing, True, Nothing)
		schema.AlterColumn(StringTable.Get(2028), StringTable.Get(1861), VistaDBType.UniqueIdentifier, False, Nothing, True, Nothing)
		schema.AlterColumn(StringTable.Get(1884), StringTable.Get(1861), VistaDBType.UniqueIdentifier, False, Nothing, True, Nothing)
		schema.AlterColumn(StringTable.Get(1976), StringTable.Get(1861), VistaDBType.UniqueIdentifier, False, Nothing, True, Nothing)
	End Sub
End Class

#End Region

#Region "Version 98 changes"

<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
Friend Class AddDefaultLengthColumn
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom As SchemaVersion
		Get
			Return New SchemaVersion(98)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo As SchemaVersion
		Get
			Return New SchemaVersion(99)
		End Get
	End Property

	Protected Overrides Sub Upgrade(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		' Repeats the 94-to-95 definition of column 2224 on table 632, type, True and key 5278,
		' but with the sixth argument switched from False to True.
		schema.AlterColumn(StringTable.Get(632), StringTable.Get(2224), VistaDBType.UniqueIdentifier, True, StringTable.Get(5278), True, Nothing)
	End Sub
End Class

#End Region

#Region "Version 99 changes"

<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
Friend Class AddStatusColumn
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom As SchemaVersion
		Get
			Return New SchemaVersion(99)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo As SchemaVersion
		Get
			Return New SchemaVersion(100)
		End Get
	End Property

	''' <summary>
	''' The order is column, then ApplyReplicate, then index, all on table 1484. The migrator
	''' therefore runs with the new column present and before index 6711 exists. Key 6639 as the
	''' fifth argument occurs only here.
	''' </summary>
	Protected Overrides Sub Upgrade(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		schema.AddColumn(StringTable.Get(1484), StringTable.Get(1514), VistaDBType.UniqueIdentifier, False, StringTable.Get(6639), False, True)
		DataMigrator.ApplyReplicate(schema)
		schema.AddIndex(StringTable.Get(1484), StringTable.Get(6711))
	End Sub
End Class

#End Region

#Region "Version 100 changes"

<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
Friend Class AddSecondaryTable
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom As SchemaVersion
		Get
			Return New SchemaVersion(100)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo As SchemaVersion
		Get
			Return New SchemaVersion(101)
		End Get
	End Property

	''' <summary>
	''' Adds the 1292 DateTime column to table 4396 with the same arguments as its other additions,
	''' then calls ApplyTimestamped once the column is in place.
	''' </summary>
	Protected Overrides Sub Upgrade(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		schema.AddColumn(StringTable.Get(4396), StringTable.Get(1292), VistaDBType.DateTime, True, StringTable.Get(5278), False, False)
		DataMigrator.ApplyTimestamped(schema)
	End Sub
End Class

#End Region

#Region "Version 101 changes"

<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
Friend Class ApplyStepTwentyEight
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom As SchemaVersion
		Get
			Return New SchemaVersion(101)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo As SchemaVersion
		Get
			Return New SchemaVersion(102)
		End Get
	End Property

	''' <summary>
	''' The 101-to-102 change is delegated to DataMigrator.ApplyDispatch.
	''' </summary>
	Protected Overrides Sub Upgrade(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		DataMigrator.ApplyDispatch(schema)
	End Sub
End Class

#End Region

#Region "Version 102 changes"

<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
Friend Class AddCounterColumns
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom As SchemaVersion
		Get
			Return New SchemaVersion(102)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo As SchemaVersion
		Get
			Return New SchemaVersion(103)
		End Get
	End Property

	''' <summary>
	''' Redefines the key 1292 DateTime column on ten tables, each time with the fourth argument
	''' False and no fifth argument. On 1713, 5782 and 4396, where earlier steps added this column
	''' with True and key 5278, this replaces those settings.
	''' </summary>
	Protected Overrides Sub Upgrade(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		schema.AlterColumn(StringTable.Get(583), StringTable.Get(1292), VistaDBType.DateTime, False, Nothing, False, Nothing)
		schema.AlterColumn(StringTable.Get(632), StringTable.Get(1292), VistaDBType.DateTime, False, Nothing, False, Nothing)
		schema.AlterColumn(StringTable.Get(5782), StringTable.Get(1292), VistaDBType.DateTime, False, Nothing, False, Nothing)
		schema.AlterColumn(StringTable.Get(1624), StringTable.Get(1292), VistaDBType.DateTime, False, Nothing, False, Nothing)
		schema.AlterColumn(StringTable.Get(1495), StringTable.Get(1292), VistaDBType.DateTime, False, Nothing, False, Nothing)
		schema.AlterColumn(StringTable.Get(1461), StringTable.Get(1292), VistaDBType.DateTime, False, Nothing, False, Nothing)
		schema.AlterColumn(StringTable.Get(1588), StringTable.Get(1292), VistaDBType.DateTime, False, Nothing, False, Nothing)
		schema.AlterColumn(StringTable.Get(1571), StringTable.Get(1292), VistaDBType.DateTime, False, Nothing, False, Nothing)
		schema.AlterColumn(StringTable.Get(1713), StringTable.Get(1292), VistaDBType.DateTime, False, Nothing, False, Nothing)
		schema.AlterColumn(StringTable.Get(4396), StringTable.Get(1292), VistaDBType.DateTime, False, Nothing, False, Nothing)
	End Sub
End Class

#End Region

#Region "Version 103 changes"

<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
Friend Class AddTextColumns
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom As SchemaVersion
		Get
			Return New SchemaVersion(103)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo As SchemaVersion
		Get
			Return New SchemaVersion(104)
		End Get
	End Property

	Protected Overrides Sub Upgrade(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		schema.RenameColumn(StringTable.Get(5782), StringTable.Get(673), StringTable.Get(6691))
		schema.AlterColumn(StringTable.Get(5782), StringTable.Get(5830), VistaDBType.Int, False, Nothing, True, Nothing)
		schema.AlterColumn(StringTable.Get(5782), StringTable.Get(6691), VistaDBType.Int, False, Nothing, False, Nothing)
	End Sub
End Class
#End Region

#Region "Version 104 changes"

<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
Friend Class AddSizeColumns
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom As SchemaVersion
		Get
			Return New SchemaVersion(104)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo As SchemaVersion
		Get
			Return New SchemaVersion(105)
		End Get
	End Property

	''' <summary>
	''' Redefines columns on tables 5369 and 5983, both dropped at the end of the 110-to-111 step,
	''' so these definitions last only until then. The same column keys 1206, 1197, 1241 with the
	''' same types reappear on the new table 1156 in that step, and 1206 and 1241 on table 1851.
	''' </summary>
	Protected Overrides Sub Upgrade(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		schema.AlterColumn(StringTable.Get(5369), StringTable.Get(1206), VistaDBType.NText, False, Nothing, True, Nothing)
		schema.AlterColumn(StringTable.Get(5369), StringTable.Get(1197), VistaDBType.NText, False, Nothing, True, Nothing)
		schema.AlterColumn(StringTable.Get(5369), StringTable.Get(1241), VistaDBType.UniqueIdentifier, False, Nothing, True, Nothing)
		schema.AlterColumn(StringTable.Get(5369), StringTable.Get(5967), VistaDBType.Int, False, Nothing, True, Nothing)
		schema.AlterColumn(StringTable.Get(5983), StringTable.Get(1206), VistaDBType.NText, False, Nothing, True, Nothing)
		schema.AlterColumn(StringTable.Get(5983), StringTable.Get(1241), VistaDBType.UniqueIdentifier, False, Nothing, True, Nothing)
		schema.AlterColumn(StringTable.Get(5983), StringTable.Get(5967), VistaDBType.Int, False, Nothing, True, Nothing)
	End Sub
End Class
#End Region

#Region "Version 105 changes"

<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
Friend Class ApplyStepThirtyTwo
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom As SchemaVersion
		Get
			Return New SchemaVersion(105)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo As SchemaVersion
		Get
			Return New SchemaVersion(106)
		End Get
	End Property

	''' <summary>
	''' The 105-to-106 change is the single DataMigrator.ApplyPurge call.
	''' </summary>
	Protected Overrides Sub Upgrade(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		DataMigrator.ApplyPurge(schema)
	End Sub
End Class

#End Region

#Region "Version 106 changes"

<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
Friend Class ClearCacheFlag
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom As SchemaVersion
		Get
			Return New SchemaVersion(106)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo As SchemaVersion
		Get
			Return New SchemaVersion(107)
		End Get
	End Property

	''' <summary>
	''' The 106-to-107 step drops table 6440 and does nothing else.
	''' </summary>
	Protected Overrides Sub Upgrade(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		schema.DropTable(StringTable.Get(6440))
	End Sub
End Class
#End Region

#Region "Version 107 changes"

<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
Friend Class RenameLegacyColumn
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom As SchemaVersion
		Get
			Return New SchemaVersion(107)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo As SchemaVersion
		Get
			Return New SchemaVersion(108)
		End Get
	End Property

	''' <summary>
	''' Renames the column added to 1713 under key 7125 in the 89-to-90 step to key 1861. That is
	''' the key the four tables created in that step use for their UniqueIdentifier column.
	''' </summary>
	Protected Overrides Sub Upgrade(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		schema.RenameColumn(StringTable.Get(1713), StringTable.Get(7125), StringTable.Get(1861))
	End Sub
End Class

#End Region

#Region "Version 108 changes"

<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
Friend Class ApplyStepThirtyFive
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom As SchemaVersion
		Get
			Return New SchemaVersion(108)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo As SchemaVersion
		Get
			Return New SchemaVersion(109)
		End Get
	End Property

	''' <summary>
	''' The 108-to-109 change is delegated to DataMigrator.ApplyArchive.
	''' </summary>
	Protected Overrides Sub Upgrade(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		DataMigrator.ApplyArchive(schema)
	End Sub
End Class

#End Region

#Region "Version 109 to 110"
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
Friend Class AddPageIndexes
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom As SchemaVersion
		Get
			Return New SchemaVersion(109)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo As SchemaVersion
		Get
			Return New SchemaVersion(110)
		End Get
	End Property

	Protected Overrides Sub Upgrade(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		schema.RenameColumn(StringTable.Get(1884), StringTable.Get(7163), StringTable.Get(1947))
		schema.RenameColumn(StringTable.Get(1884), StringTable.Get(7156), StringTable.Get(1920))
		schema.RenameColumn(StringTable.Get(1976), StringTable.Get(7137), StringTable.Get(1959))
		schema.AddColumn(StringTable.Get(1904), StringTable.Get(1206), VistaDBType.NText, True, StringTable.Get(5278), False, False)
		schema.AddColumn(StringTable.Get(1904), StringTable.Get(1684), VistaDBType.Int, False, StringTable.Get(16984), False, False)
		schema.AddColumn(StringTable.Get(2028), StringTable.Get(1959), VistaDBType.NText, False, StringTable.Get(5976), False, True)
		' The three DataMigrator calls run after every rename and addition of this step, in this
		' fixed order. Each starts from the schema the one before it left.
		DataMigrator.ApplyRestore(schema)
		DataMigrator.ApplyFlush(schema)
		DataMigrator.ApplySeal(schema)
	End Sub
End Class
#End Region

#Region "Version 110 to 111"
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
Friend Class AddLookupTables
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom As SchemaVersion
		Get
			Return New SchemaVersion(110)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo As SchemaVersion
		Get
			Return New SchemaVersion(111)
		End Get
	End Property

	''' <summary>
	''' The order here is to create the three new tables, log eight existing tables, add columns to
	''' the new tables, log columns of the existing ones, call ApplyVerify, add indexes, and drop
	''' two tables last. The drops at the end mean 5369 and 5983 still exist while ApplyVerify and
	''' the index creation run.
	''' </summary>
	Protected Overrides Sub Upgrade(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		schema.AddTable(StringTable.Get(1156))
		schema.AddTable(StringTable.Get(1851))
		schema.AddTable(StringTable.Get(4192))
		' Passes eight table keys to the IMigrationLog. The same eight later receive indexes under
		' keys 5315 and 1292 in this method.
		log.LogTable(StringTable.Get(583))
		log.LogTable(StringTable.Get(632))
		log.LogTable(StringTable.Get(1624))
		log.LogTable(StringTable.Get(1495))
		log.LogTable(StringTable.Get(1461))
		log.LogTable(StringTable.Get(1588))
		log.LogTable(StringTable.Get(1571))
		log.LogTable(StringTable.Get(4396))
		' Table 1156 gets five columns and 1851 gets five. The first two or three columns on each
		' pass True as the sixth argument, as the matching columns on the later-dropped tables
		' 5369 and 5983 were given in the 104-to-105 step. Both tables end with a DateTime column
		' (1089) and a BigInt column (1223).
		schema.AddColumn(StringTable.Get(1156), StringTable.Get(1206), VistaDBType.NText, False, Nothing, True, False)
		schema.AddColumn(StringTable.Get(1156), StringTable.Get(1197), VistaDBType.NText, False, Nothing, True, False)
		schema.AddColumn(StringTable.Get(1156), StringTable.Get(1241), VistaDBType.UniqueIdentifier, False, Nothing, True, False)
		schema.AddColumn(StringTable.Get(1156), StringTable.Get(1089), VistaDBType.DateTime, False, Nothing, False, False)
		schema.AddColumn(StringTable.Get(1156), StringTable.Get(1223), VistaDBType.BigInt, False, Nothing, False, False)
		schema.AddColumn(StringTable.Get(1851), StringTable.Get(1206), VistaDBType.NText, False, Nothing, True, False)
		schema.AddColumn(StringTable.Get(1851), StringTable.Get(1241), VistaDBType.UniqueIdentifier, False, Nothing, True, False)
		schema.AddColumn(StringTable.Get(1851), StringTable.Get(1089), VistaDBType.DateTime, False, Nothing, False, False)
		schema.AddColumn(StringTable.Get(1851), StringTable.Get(1223), VistaDBType.BigInt, False, Nothing, False, False)
		schema.AddColumn(StringTable.Get(1851), StringTable.Get(1824), VistaDBType.Int, False, Nothing, False, False)
		' Table 4192 gets six columns: a UniqueIdentifier, two DateTime columns with key 5278, and
		' three BigInt columns with key 16984. The 111-to-112 step adds a seventh.
		schema.AddColumn(StringTable.Get(4192), StringTable.Get(4242), VistaDBType.UniqueIdentifier, True, Nothing, False, False)
		schema.AddColumn(StringTable.Get(4192), StringTable.Get(4284), VistaDBType.DateTime, True, StringTable.Get(5278), False, False)
		schema.AddColumn(StringTable.Get(4192), StringTable.Get(4257), VistaDBType.DateTime, True, StringTable.Get(5278), False, False)
		schema.AddColumn(StringTable.Get(4192), StringTable.Get(4289), VistaDBType.BigInt, False, StringTable.Get(16984), False, False)
		schema.AddColumn(StringTable.Get(4192), StringTable.Get(4327), VistaDBType.BigInt, False, StringTable.Get(16984), False, False)
		schema.AddColumn(StringTable.Get(4192), StringTable.Get(4884), VistaDBType.BigInt, False, StringTable.Get(16984), False, False)
		' Column logging is grouped by table in the same order as the LogTable calls above. Key
		' 730 is logged for every one of those tables except 4396, and key 1345 for all but 1461
		' and 4396.
		log.LogColumn(StringTable.Get(583), StringTable.Get(696))
		log.LogColumn(StringTable.Get(583), StringTable.Get(730))
		log.LogColumn(StringTable.Get(583), StringTable.Get(6739))
		log.LogColumn(StringTable.Get(583), StringTable.Get(673))
		log.LogColumn(StringTable.Get(583), StringTable.Get(1748))
		log.LogColumn(StringTable.Get(583), StringTable.Get(2335))
		log.LogColumn(StringTable.Get(583), StringTable.Get(6740))
		log.LogColumn(StringTable.Get(583), StringTable.Get(1345))
		log.LogColumn(StringTable.Get(632), StringTable.Get(2421))
		log.LogColumn(StringTable.Get(632), StringTable.Get(2403))
		log.LogColumn(StringTable.Get(632), StringTable.Get(730))
		log.LogColumn(StringTable.Get(632), StringTable.Get(2448))
		log.LogColumn(StringTable.Get(632), StringTable.Get(2453))
		log.LogColumn(StringTable.Get(632), StringTable.Get(2433))
		log.LogColumn(StringTable.Get(632), StringTable.Get(2483))
		log.LogColumn(StringTable.Get(632), StringTable.Get(6150))
		log.LogColumn(StringTable.Get(632), StringTable.Get(2473))
		log.LogColumn(StringTable.Get(632), StringTable.Get(2522))
		log.LogColumn(StringTable.Get(632), StringTable.Get(2515))
		log.LogColumn(StringTable.Get(632), StringTable.Get(2500))
		log.LogColumn(StringTable.Get(632), StringTable.Get(2532))
		log.LogColumn(StringTable.Get(632), StringTable.Get(2070))
		log.LogColumn(StringTable.Get(632), StringTable.Get(2061))
		log.LogColumn(StringTable.Get(632), StringTable.Get(2089))
		log.LogColumn(StringTable.Get(632), StringTable.Get(2084))
		log.LogColumn(StringTable.Get(632), StringTable.Get(6727))
		log.LogColumn(StringTable.Get(632), StringTable.Get(6044))
		log.LogColumn(StringTable.Get(632), StringTable.Get(6019))
		log.LogColumn(StringTable.Get(632), StringTable.Get(2156))
		log.LogColumn(StringTable.Get(632), StringTable.Get(2195))
		log.LogColumn(StringTable.Get(632), StringTable.Get(1345))
		log.LogColumn(StringTable.Get(1624), StringTable.Get(730))
		log.LogColumn(StringTable.Get(1624), StringTable.Get(1501))
		log.LogColumn(StringTable.Get(1624), StringTable.Get(1345))
		log.LogColumn(StringTable.Get(1495), StringTable.Get(730))
		log.LogColumn(StringTable.Get(1495), StringTable.Get(1501))
		log.LogColumn(StringTable.Get(1495), StringTable.Get(1345))
		log.LogColumn(StringTable.Get(1461), StringTable.Get(730))
		log.LogColumn(StringTable.Get(1461), StringTable.Get(19288))
		log.LogColumn(StringTable.Get(1461), StringTable.Get(1501))
		log.LogColumn(StringTable.Get(1588), StringTable.Get(730))
		log.LogColumn(StringTable.Get(1588), StringTable.Get(1501))
		log.LogColumn(StringTable.Get(1588), StringTable.Get(1345))
		log.LogColumn(StringTable.Get(1571), StringTable.Get(730))
		log.LogColumn(StringTable.Get(1571), StringTable.Get(1501))
		log.LogColumn(StringTable.Get(1571), StringTable.Get(1345))
		log.LogColumn(StringTable.Get(4396), StringTable.Get(4442))
		log.LogColumn(StringTable.Get(4396), StringTable.Get(673))
		log.LogColumn(StringTable.Get(4396), StringTable.Get(5267))
		log.LogColumn(StringTable.Get(4396), StringTable.Get(4433))
		log.LogColumn(StringTable.Get(4396), StringTable.Get(4431))
		log.LogColumn(StringTable.Get(4396), StringTable.Get(6064))
		' ApplyVerify runs after the new tables and columns exist and every log call has been
		' made, but before any index is added or table dropped.
		DataMigrator.ApplyVerify(schema)
		' Eleven tables get an index from key 5315. All but 5142 and 5782 also get one from key
		' 1292, the same key used for the DateTime column redefined on nine of these tables in the
		' 102-to-103 step. For 4396 the two are added in the reverse order.
		schema.AddIndex(StringTable.Get(583), StringTable.Get(5315))
		schema.AddIndex(StringTable.Get(583), StringTable.Get(1292))
		schema.AddIndex(StringTable.Get(632), StringTable.Get(5315))
		schema.AddIndex(StringTable.Get(632), StringTable.Get(1292))
		schema.AddIndex(StringTable.Get(5142), StringTable.Get(5315))
		schema.AddIndex(StringTable.Get(5782), StringTable.Get(5315))
		schema.AddIndex(StringTable.Get(1624), StringTable.Get(5315))
		schema.AddIndex(StringTable.Get(1624), StringTable.Get(1292))
		schema.AddIndex(StringTable.Get(1495), StringTable.Get(5315))
		schema.AddIndex(StringTable.Get(1495), StringTable.Get(1292))
		schema.AddIndex(StringTable.Get(1461), StringTable.Get(5315))
		schema.AddIndex(StringTable.Get(1461), StringTable.Get(1292))
		schema.AddIndex(StringTable.Get(1588), StringTable.Get(5315))
		schema.AddIndex(StringTable.Get(1588), StringTable.Get(1292))
		schema.AddIndex(StringTable.Get(1571), StringTable.Get(5315))
		schema.AddIndex(StringTable.Get(1571), StringTable.Get(1292))
		schema.AddIndex(StringTable.Get(1713), StringTable.Get(5315))
		schema.AddIndex(StringTable.Get(1713), StringTable.Get(1292))
		schema.AddIndex(StringTable.Get(4396), StringTable.Get(1292))
		schema.AddIndex(StringTable.Get(4396), StringTable.Get(5315))
		' The drops come after all other work so nothing earlier in this step loses 5369 or 5983
		' while it runs. After this step, no upgrade in this file references either table again.
		schema.DropTable(StringTable.Get(5369))
		schema.DropTable(StringTable.Get(5983))
	End Sub
End Class
#End Region

#Region "Version 111 to 112"
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
Friend Class AddFinalFlagColumn
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom As SchemaVersion
		Get
			Return New SchemaVersion(111)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo As SchemaVersion
		Get
			Return New SchemaVersion(112)
		End Get
	End Property

	''' <summary>
	''' Adds a DateTime column from key 4339 to table 4192, which the previous step created. The
	''' seventh argument is True, as on the other columns in this file that set it.
	''' </summary>
	Protected Overrides Sub Upgrade(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		schema.AddColumn(StringTable.Get(4192), StringTable.Get(4339), VistaDBType.DateTime, True, StringTable.Get(5278), False, True)
	End Sub
End Class
#End Region
