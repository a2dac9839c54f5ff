' Defines nineteen catalog schema upgrade steps that take a catalog from version 148 to version
' 167, followed by a few generic base types for archivable collections, records and tables. Each
' step reports its source and target version, exactly one apart, and each target matches the next
' class's source, so the steps link end to end. ApplyChanges receives a SchemaEditor and an
' IMigrationLog. Some steps hand the editor to a single DataMigrator routine; others make direct
' editor calls (often through a TableBuilder cast) and log calls, sometimes followed by
' DataMigrator passes. The trailing types supply defaults that subclasses override or complete.
Imports System.ComponentModel
Imports VistaDB

''' <summary>
''' EditorBrowsable(Never) hides the class from IntelliSense listings, and Friend limits it to this
''' assembly. The 148 to 149 step leaves all of its work to DataMigrator.
''' </summary>
<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration148To149
	Inherits CatalogSchemaUpgradeStep

	''' <summary>
	''' A fresh SchemaVersion is built on every read. Across the chain, VersionTo is always
	''' VersionFrom plus one.
	''' </summary>
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(148)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(149)
		End Get
	End Property

	''' <summary>
	''' The log is unused in this step, so any effect on the catalog comes only from
	''' PushEarliestStartDates acting on the editor.
	''' </summary>
	Protected Overrides Sub ApplyChanges(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		DataMigrator.PushEarliestStartDates(schema)
	End Sub

End Class

<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration149To150
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(149)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(150)
		End Get
	End Property

	''' <summary>
	''' Same one-call shape as the previous step. The 149 to 150 work lies in PushListMembers.
	''' </summary>
	Protected Overrides Sub ApplyChanges(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		DataMigrator.PushListMembers(schema)
	End Sub

End Class

<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration150To151
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(150)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(151)
		End Get
	End Property

	Protected Overrides Sub ApplyChanges(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		' 150 to 151 delegates to PushTaskRemovals. The next step, PushFolderRemovals, follows the
		' same pattern.
		DataMigrator.PushTaskRemovals(schema)
	End Sub

End Class

<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration151To152
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(151)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(152)
		End Get
	End Property

	Protected Overrides Sub ApplyChanges(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		DataMigrator.PushFolderRemovals(schema)
	End Sub

End Class

<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration152To153
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(152)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(153)
		End Get
	End Property

	Protected Overrides Sub ApplyChanges(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		' Ends the run of steps that only forward to DataMigrator. The 153 to 154 step makes
		' direct editor calls instead.
		DataMigrator.GroupIdsByParent(schema)
	End Sub

End Class

<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration153To154
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(153)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(154)
		End Get
	End Property

	''' <summary>
	''' These three calls run in the written order with the log unused. Keys 19300 and 1011 reappear
	''' as table keys in the next two steps.
	''' </summary>
	Protected Overrides Sub ApplyChanges(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		schema.bf(StringTable.a(5782), StringTable.a(19300))
		schema.bf(StringTable.a(5142), StringTable.a(1011))
		schema.bg(StringTable.a(5744))
	End Sub

End Class

<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration154To155
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(154)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(155)
		End Get
	End Property

	Protected Overrides Sub ApplyChanges(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		' Each ao call passes three keys. The first argument is either 19300 or 1011, and 673,
		' 2766 and 607 recur as column keys in the al and an calls below.
		schema.ao(StringTable.a(19300), StringTable.a(6691), StringTable.a(673))
		schema.ao(StringTable.a(1011), StringTable.a(5127), StringTable.a(996))
		schema.ao(StringTable.a(1011), StringTable.a(2766), StringTable.a(607))

		' Key 2741 is passed to au once, then serves as the first argument of the ten al calls
		' that follow.
		schema.au(StringTable.a(2741))
		' DirectCast raises InvalidCastException unless the editor passed in really is a
		' TableBuilder, so this step requires one. Each al call takes a table key, a column key, a
		' VistaDBType, a Boolean, a default key or Nothing, and two Booleans. Within this group
		' only 2768 and 591 pass True in the sixth position.
		DirectCast(schema, TableBuilder).al(StringTable.a(2741), StringTable.a(2768), VistaDBType.UniqueIdentifier, False, Nothing, True, False)
		DirectCast(schema, TableBuilder).al(StringTable.a(2741), StringTable.a(1206), VistaDBType.NText, False, Nothing, False, False)
		DirectCast(schema, TableBuilder).al(StringTable.a(2741), StringTable.a(1197), VistaDBType.NText, False, Nothing, False, False)
		DirectCast(schema, TableBuilder).al(StringTable.a(2741), StringTable.a(673), VistaDBType.Int, False, Nothing, False, False)
		DirectCast(schema, TableBuilder).al(StringTable.a(2741), StringTable.a(2766), VistaDBType.NText, False, Nothing, False, False)
		DirectCast(schema, TableBuilder).al(StringTable.a(2741), StringTable.a(2755), VistaDBType.BigInt, False, StringTable.a(16984), False, False)
		DirectCast(schema, TableBuilder).al(StringTable.a(2741), StringTable.a(2801), VistaDBType.NText, True, StringTable.a(5278), False, False)
		DirectCast(schema, TableBuilder).al(StringTable.a(2741), StringTable.a(2796), VistaDBType.Int, False, Nothing, False, False)
		DirectCast(schema, TableBuilder).al(StringTable.a(2741), StringTable.a(2789), VistaDBType.DateTime, False, Nothing, False, False)
		' The 591 Bit entry with default 16984 and True in the sixth position also appears for
		' keys 3339 and 3382 in later steps.
		DirectCast(schema, TableBuilder).al(StringTable.a(2741), StringTable.a(591), VistaDBType.Bit, False, StringTable.a(16984), True, False)

		' These al calls target key 1011 instead. Of these three, only 557 passes True in the last
		' position, and a later step passes 1011 and 557 to an.
		DirectCast(schema, TableBuilder).al(StringTable.a(1011), StringTable.a(534), VistaDBType.BigInt, True, StringTable.a(5278), False, False)
		DirectCast(schema, TableBuilder).al(StringTable.a(1011), StringTable.a(514), VistaDBType.NText, True, StringTable.a(5278), False, False)
		DirectCast(schema, TableBuilder).al(StringTable.a(1011), StringTable.a(557), VistaDBType.Bit, False, StringTable.a(16984), False, True)
		' an mirrors al's leading arguments, but its final parameter receives Nothing here rather
		' than a Boolean.
		DirectCast(schema, TableBuilder).an(StringTable.a(1011), StringTable.a(572), VistaDBType.Image, True, Nothing, False, Nothing)
		DirectCast(schema, TableBuilder).an(StringTable.a(1011), StringTable.a(607), VistaDBType.NText, True, Nothing, False, Nothing)
		DirectCast(schema, TableBuilder).an(StringTable.a(19300), StringTable.a(673), VistaDBType.Int, False, Nothing, False, Nothing)

		' Two am calls use 1011 and one uses 19300, the two tables edited throughout this step.
		schema.am(StringTable.a(1011), StringTable.a(730))
		schema.am(StringTable.a(1011), StringTable.a(5855))
		schema.am(StringTable.a(19300), StringTable.a(5859))
	End Sub

End Class

<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration155To156
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(155)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(156)
		End Get
	End Property

	Protected Overrides Sub ApplyChanges(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		' PushFileBlobs runs before any log call in this step.
		DataMigrator.PushFileBlobs(schema)

		' log.a is called for 1011 and 19300, the tables edited in the previous step. log.d then
		' pairs 1011 with three keys and 19300 with twelve.
		log.a(StringTable.a(1011))
		log.a(StringTable.a(19300))

		log.d(StringTable.a(1011), StringTable.a(996))
		log.d(StringTable.a(1011), StringTable.a(561))
		log.d(StringTable.a(1011), StringTable.a(607))
		log.d(StringTable.a(19300), StringTable.a(696))
		log.d(StringTable.a(19300), StringTable.a(692))
		log.d(StringTable.a(19300), StringTable.a(673))
		log.d(StringTable.a(19300), StringTable.a(730))
		log.d(StringTable.a(19300), StringTable.a(19282))
		log.d(StringTable.a(19300), StringTable.a(19288))
		log.d(StringTable.a(19300), StringTable.a(735))
		log.d(StringTable.a(19300), StringTable.a(725))
		log.d(StringTable.a(19300), StringTable.a(705))
		log.d(StringTable.a(19300), StringTable.a(756))
		log.d(StringTable.a(19300), StringTable.a(1305))
		log.d(StringTable.a(19300), StringTable.a(1292))
	End Sub

End Class

<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration156To157
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(156)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(157)
		End Get
	End Property

	Protected Overrides Sub ApplyChanges(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		' 156 to 157 is a single data pass. The log is unused.
		DataMigrator.ProcessPendingChanges(schema)
	End Sub

End Class

<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration157To158
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(157)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(158)
		End Get
	End Property

	Protected Overrides Sub ApplyChanges(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		' ApplyRemoteChanges is called again by the 165 to 166 step, so a catalog upgraded across
		' both steps runs it twice.
		DataMigrator.ApplyRemoteChanges(schema)
	End Sub

End Class

<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration158To159
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(158)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(159)
		End Get
	End Property

	Protected Overrides Sub ApplyChanges(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		' Whatever NoOpCa does, the step still reports 159 as its target once it returns.
		DataMigrator.NoOpCa(schema)
	End Sub

End Class

<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration159To160
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(159)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(160)
		End Get
	End Property

	Protected Overrides Sub ApplyChanges(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		' au is called with 3339, which then heads the 2766 NText and 591 Bit al calls below. This
		' is the same pair of column keys used with 2741 two steps earlier.
		schema.au(StringTable.a(3339))

		' These three Bit al calls use default key 16990 rather than 16984, which most other Bit
		' and BigInt calls in this chain pass.
		DirectCast(schema, TableBuilder).al(StringTable.a(583), StringTable.a(1773), VistaDBType.Bit, False, StringTable.a(16990), False, False)
		DirectCast(schema, TableBuilder).al(StringTable.a(583), StringTable.a(2338), VistaDBType.Bit, False, StringTable.a(16990), False, False)
		DirectCast(schema, TableBuilder).al(StringTable.a(632), StringTable.a(2110), VistaDBType.Bit, False, StringTable.a(16990), False, False)
		DirectCast(schema, TableBuilder).al(StringTable.a(3339), StringTable.a(2766), VistaDBType.NText, False, Nothing, False, False)
		DirectCast(schema, TableBuilder).al(StringTable.a(3339), StringTable.a(591), VistaDBType.Bit, False, StringTable.a(16984), True, False)
		' an receives 1011 and 557, the pair added by al in the 154 to 155 step, this time with no
		' default.
		DirectCast(schema, TableBuilder).an(StringTable.a(1011), StringTable.a(557), VistaDBType.Bit, False, Nothing, False, Nothing)

		' The three log.e calls use keys 583 and 632, the same first keys as the Bit al calls
		' above.
		log.e(StringTable.a(583), StringTable.a(2335))
		log.e(StringTable.a(583), StringTable.a(2391))
		log.e(StringTable.a(632), StringTable.a(2089))
	End Sub

End Class

<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration160To161
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(160)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(161)
		End Get
	End Property

	Protected Overrides Sub ApplyChanges(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		' Both calls target 4192, passing True in the fourth position with default 5278. The 161
		' to 162 step repeats this shape with column keys 4957 and 4942.
		DirectCast(schema, TableBuilder).al(StringTable.a(4192), StringTable.a(4868), VistaDBType.NText, True, StringTable.a(5278), False, False)
		DirectCast(schema, TableBuilder).al(StringTable.a(4192), StringTable.a(4919), VistaDBType.DateTime, True, StringTable.a(5278), False, False)
	End Sub

End Class

<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration161To162
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(161)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(162)
		End Get
	End Property

	Protected Overrides Sub ApplyChanges(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		DirectCast(schema, TableBuilder).al(StringTable.a(4192), StringTable.a(4957), VistaDBType.NText, True, StringTable.a(5278), False, False)
		DirectCast(schema, TableBuilder).al(StringTable.a(4192), StringTable.a(4942), VistaDBType.DateTime, True, StringTable.a(5278), False, False)
	End Sub

End Class

<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration162To163
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(162)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(163)
		End Get
	End Property

	Protected Overrides Sub ApplyChanges(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		' Three BigInt al calls on 3400 with default 16984. Each is followed below by a log.d call
		' with the same key pair.
		DirectCast(schema, TableBuilder).al(StringTable.a(3400), StringTable.a(3827), VistaDBType.BigInt, False, StringTable.a(16984), False, False)
		DirectCast(schema, TableBuilder).al(StringTable.a(3400), StringTable.a(3813), VistaDBType.BigInt, False, StringTable.a(16984), False, False)
		DirectCast(schema, TableBuilder).al(StringTable.a(3400), StringTable.a(4361), VistaDBType.BigInt, False, StringTable.a(16984), False, False)

		log.d(StringTable.a(3400), StringTable.a(3827))
		log.d(StringTable.a(3400), StringTable.a(3813))
		log.d(StringTable.a(3400), StringTable.a(4361))

		' an receives 3400 and 3612 as an Int with default 16984.
		DirectCast(schema, TableBuilder).an(StringTable.a(3400), StringTable.a(3612), VistaDBType.Int, False, StringTable.a(16984), False, Nothing)

		' ShiftDatesForward runs last, after every editor and log call in this step.
		DataMigrator.ShiftDatesForward(schema)
	End Sub

End Class

<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration163To164
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(163)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(164)
		End Get
	End Property

	Protected Overrides Sub ApplyChanges(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		' 3382 is passed first to au and then to log.a, before the three al calls that use it as
		' table key.
		schema.au(StringTable.a(3382))
		log.a(StringTable.a(3382))

		' Both UniqueIdentifier calls pass True in the sixth position, as the 2768 call on 2741
		' does.
		DirectCast(schema, TableBuilder).al(StringTable.a(3382), StringTable.a(3361), VistaDBType.UniqueIdentifier, False, Nothing, True, False)
		DirectCast(schema, TableBuilder).al(StringTable.a(3382), StringTable.a(3423), VistaDBType.UniqueIdentifier, False, Nothing, True, False)
		DirectCast(schema, TableBuilder).al(StringTable.a(3382), StringTable.a(591), VistaDBType.Bit, False, StringTable.a(16984), True, False)

		' Three al calls on 1613. Only 1652 and 1638 pass True in the last position.
		DirectCast(schema, TableBuilder).al(StringTable.a(1613), StringTable.a(1947), VistaDBType.NText, True, StringTable.a(5278), False, False)
		DirectCast(schema, TableBuilder).al(StringTable.a(1613), StringTable.a(1652), VistaDBType.NText, True, StringTable.a(5278), False, True)
		DirectCast(schema, TableBuilder).al(StringTable.a(1613), StringTable.a(1638), VistaDBType.Int, False, StringTable.a(16984), False, True)

		' One log.d call follows for each of the three 1613 column keys, in the same order.
		log.d(StringTable.a(1613), StringTable.a(1947))
		log.d(StringTable.a(1613), StringTable.a(1652))
		log.d(StringTable.a(1613), StringTable.a(1638))

		' BuildSummaryRows runs before PushChangedRecords, and both run after the editor and log
		' calls on 3382 and 1613.
		DataMigrator.BuildSummaryRows(schema)
		DataMigrator.PushChangedRecords(schema)

		' log.e and am receive the identical pair 632 and 6150, with the log call first.
		log.e(StringTable.a(632), StringTable.a(6150))
		schema.am(StringTable.a(632), StringTable.a(6150))
	End Sub

End Class

<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration164To165
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(164)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(165)
		End Get
	End Property

	Protected Overrides Sub ApplyChanges(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		' 164 to 165 is a single data pass through ClearEmptyGuidParents.
		DataMigrator.ClearEmptyGuidParents(schema)
	End Sub

End Class

<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration165To166
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(165)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(166)
		End Get
	End Property

	Protected Overrides Sub ApplyChanges(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		' This is the second call to ApplyRemoteChanges in the chain; the first is in the 157 to
		' 158 step.
		DataMigrator.ApplyRemoteChanges(schema)
	End Sub

End Class

<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration166To167
	Inherits CatalogSchemaUpgradeStep

	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(166)
		End Get
	End Property

	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(167)
		End Get
	End Property

	Protected Overrides Sub ApplyChanges(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		' An Int al call on 3400 with default 5278 and True in the fourth position, matched by a
		' log.d call for the same pair.
		DirectCast(schema, TableBuilder).al(StringTable.a(3400), StringTable.a(4406), VistaDBType.Int, True, StringTable.a(5278), False, False)
		log.d(StringTable.a(3400), StringTable.a(4406))
	End Sub

End Class

''' <summary>
''' An archive step for TaskItem2 collections. It declares archiving supported and reports each
''' item's own archived flag.
''' </summary>
Friend Class ArchiveItemsStep
	Inherits ArchivableCollection(Of TaskItem2).ArchiveStepBase

	Public Overrides ReadOnly Property IsArchiveImplemented() As Boolean
		Get
			' A constant, so this step always claims archiving is implemented.
			Return True
		End Get
	End Property

	Public Sub New(ByVal collection As ArchivableCollection(Of TaskItem2))
		MyBase.New(collection)
	End Sub

	Public Overrides Function ArchiveItem(ByVal item As TaskItem2) As Boolean
		' ArgumentGuard.c receives the item together with a message key from StringTable.
		ArgumentGuard.c(item, StringTable.a(7560))
		' Returns the item's current IsArchived value. The shown code does not change that flag;
		' it only reports it.
		Return item.IsArchived
	End Function

End Class

''' <summary>
''' A base for tables of ArchivableRecord types. It adds only the requirement that a subclass supply
''' a default position column.
''' </summary>
Friend MustInherit Class PositionedTable(Of K As ArchivableRecord)
	Inherits PositionedTableBase(Of K)

	''' <summary>
	''' Each concrete subclass must return the column used as its default position. There is no
	''' fallback here.
	''' </summary>
	Public MustOverride ReadOnly Property DefaultPositionColumn() As IColumn

	''' <summary>
	''' Context and provider go straight to PositionedTableBase. Nothing else is stored.
	''' </summary>
	Public Sub New(ByVal context As ConnectionContext, ByVal provider As ItemProvider)
		MyBase.New(context, provider)
	End Sub

End Class

''' <summary>
''' A base record whose owner accessors default to having no owner. Only subclasses can construct
''' it, through the protected constructor.
''' </summary>
Friend MustInherit Class ArchivableRecord
	Inherits EntityBase

	Protected Sub New(ByVal context As ConnectionContext)
		MyBase.New(context)
	End Sub

	Public Overridable Function GetOwnerId() As Guid?
		' Nothing here means no owner. Callers must accept Nothing unless a subclass overrides
		' this.
		Return Nothing
	End Function

	''' <summary>
	''' The base implementation discards the value. After setting an owner on a record that does not
	''' override this, GetOwnerId still returns Nothing.
	''' </summary>
	Public Overridable Sub SetOwnerId(ByVal ownerId As Guid?)
	End Sub

	Public Overridable Function GetOwnerVersion() As Integer?
		' Like GetOwnerId, this defaults to Nothing until overridden.
		Return Nothing
	End Function

End Class

''' <summary>
''' A collection of FilterRecord types that resolves its first record from the data set table
''' matching its Name.
''' </summary>
Friend MustInherit Class KeyedCollection(Of K As FilterRecord)
	Inherits ArchivableCollection(Of K)

	Public Sub New(ByVal context As ConnectionContext, ByVal provider As ItemProvider)
		MyBase.New(context, provider)
	End Sub

	Protected Overrides Function FindFirstByName(ByVal dataSet As IDataSet(Of Guid, FilterRecord), ByRef found As Boolean) As K
		' The table is chosen by this collection's Name, so the data set must contain a table
		' under that name.
		Dim table As DataTable(Of Guid, FilterRecord) = dataSet.Tables(Name)
		' found is ByRef, so this write reaches the caller immediately. If First or the cast below
		' throws, the caller's flag is already False.
		found = False
		' Passing through CObj makes the conversion to K a runtime check. A FilterRecord that is
		' not a K raises InvalidCastException, and found stays False.
		Dim record As K = DirectCast(CObj(table.First()), K)
		found = True
		Return record
	End Function

	''' <summary>
	''' Returns the collection's own First result, without the data set lookup or the found flag
	''' that FindFirstByName provides.
	''' </summary>
	Public Function GetFirst() As K
		Return Me.First()
	End Function

End Class
