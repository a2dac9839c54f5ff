' Defines a chain of CatalogSchemaUpgradeStep subclasses, one for each schema version from 112
' through 131. Each subclass moves a catalog schema up by exactly one version. Every step reports
' its range through VersionFrom and VersionTo, and each VersionTo equals the next class's
' VersionFrom, so the steps run from 112 to 132 with no gap or overlap. The work happens in Apply,
' which receives a SchemaEditor and an IMigrationLog and calls them in a fixed order, sometimes
' between DataMigrator routines that take the same editor. No step declares fields, so all state
' passes through the editor and log arguments.
Imports System.ComponentModel
Imports VistaDB

''' <summary>
''' Friend scope keeps this class inside its assembly, and EditorBrowsable(Never) hides it from
''' editor member lists; every step in this file carries the same two markers.
''' </summary>
<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration112To113
    Inherits CatalogSchemaUpgradeStep

    ''' <summary>
    ''' Builds a new SchemaVersion on each read; 112 here and 113 in VersionTo give a span of one
    ''' version, the same span every class below declares.
    ''' </summary>
    Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
        Get
            Return New SchemaVersion(112)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo() As SchemaVersion
        Get
            Return New SchemaVersion(113)
        End Get
    End Property

    ''' <summary>
    ''' Runs the al call first, then DataMigrator.ApplyLock, then the am call; both editor calls
    ''' take StringTable.a(5782) as first argument, so ApplyLock sees the editor after the first
    ''' call and before the second.
    ''' </summary>
    Protected Overrides Sub Apply(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
        With editor
            ' VistaDBType.NVarChar picks the enum member by its underlying value. The same holds
            ' for the 10, 17, 20 and 22 casts below. If the VistaDB enum numbering differs, each
            ' of these casts names a different column type.
            .al(StringTable.a(5782), StringTable.a(692), VistaDBType.NVarChar, False, StringTable.a(5976), True, True)
        End With
        DataMigrator.ApplyLock(editor)
        ' Shares the first argument a(5782) with the al call above but takes a(5830) as second
        ' argument where that call took a(692).
        editor.am(StringTable.a(5782), StringTable.a(5830))
    End Sub

End Class

''' <summary>
''' Makes a single editor call in Apply and writes nothing to the log.
''' </summary>
<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration113To114
    Inherits CatalogSchemaUpgradeStep

    Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
        Get
            Return New SchemaVersion(113)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo() As SchemaVersion
        Get
            Return New SchemaVersion(114)
        End Get
    End Property

    Protected Overrides Sub Apply(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
        ' Passes True and a(5278) as fourth and fifth arguments, the same pairing used by later
        ' NVarChar and UniqueIdentifier calls, where the previous step passed False and a(5976).
        editor.al(StringTable.a(4192), StringTable.a(6775), VistaDBType.NVarChar, True, StringTable.a(5278), False, True)
    End Sub

End Class

''' <summary>
''' Ten editor.am calls, all with a(3400) as first argument and a different second argument each;
''' the step touches neither the log nor DataMigrator.
''' </summary>
<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration114To115
    Inherits CatalogSchemaUpgradeStep

    Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
        Get
            Return New SchemaVersion(114)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo() As SchemaVersion
        Get
            Return New SchemaVersion(115)
        End Get
    End Property

    Protected Overrides Sub Apply(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
        With editor
            ' The calls run in this listed order, so if one throws, the remaining calls in this
            ' Apply do not run.
            .am(StringTable.a(3400), StringTable.a(5906))
            .am(StringTable.a(3400), StringTable.a(5896))
            .am(StringTable.a(3400), StringTable.a(5951))
            .am(StringTable.a(3400), StringTable.a(5928))
            .am(StringTable.a(3400), StringTable.a(6107))
            .am(StringTable.a(3400), StringTable.a(6100))
            .am(StringTable.a(3400), StringTable.a(6137))
            .am(StringTable.a(3400), StringTable.a(6116))
            .am(StringTable.a(3400), StringTable.a(5695))
            .am(StringTable.a(3400), StringTable.a(6268))
        End With
    End Sub

End Class

''' <summary>
''' Two am calls with different first arguments; the a(3400) call continues the previous step's list
''' with another second argument, a(6296).
''' </summary>
<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration115To116
    Inherits CatalogSchemaUpgradeStep

    Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
        Get
            Return New SchemaVersion(115)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo() As SchemaVersion
        Get
            Return New SchemaVersion(116)
        End Get
    End Property

    Protected Overrides Sub Apply(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
        ' a(632) is the first argument that later steps use most often, for am, ao, log.d and
        ' log.f calls alike.
        editor.am(StringTable.a(632), StringTable.a(6231))
        editor.am(StringTable.a(3400), StringTable.a(6296))
    End Sub

End Class

<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration116To117
    Inherits CatalogSchemaUpgradeStep

    Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
        Get
            Return New SchemaVersion(116)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo() As SchemaVersion
        Get
            Return New SchemaVersion(117)
        End Get
    End Property

    ''' <summary>
    ''' Both calls take identical arguments apart from the first, so a(2028) and a(1884) receive the
    ''' same NVarChar call with a(6757); the next two steps keep this pairing of the two entries.
    ''' </summary>
    Protected Overrides Sub Apply(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
        With editor
            .al(StringTable.a(2028), StringTable.a(6757), VistaDBType.NVarChar, True, StringTable.a(5278), False, True)
            .al(StringTable.a(1884), StringTable.a(6757), VistaDBType.NVarChar, True, StringTable.a(5278), False, True)
        End With
        ' Runs after both editor calls; this and ApplyLock in Migration112To113 are the only lock
        ' and unlock calls in the chain, so the steps for 113 through 116 run between them when
        ' the chain is applied in order.
        DataMigrator.ApplyUnlock(editor)
    End Sub

End Class

''' <summary>
''' Gives a(2028) and a(1884) a single am call each, with the shared second argument a(19392).
''' </summary>
<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration117To118
    Inherits CatalogSchemaUpgradeStep

    Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
        Get
            Return New SchemaVersion(117)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo() As SchemaVersion
        Get
            Return New SchemaVersion(118)
        End Get
    End Property

    Protected Overrides Sub Apply(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
        With editor
            ' a(19392) is passed again with these same two first arguments to ao in the next step
            ' and to log.d in Migration120To121.
            .am(StringTable.a(2028), StringTable.a(19392))
            .am(StringTable.a(1884), StringTable.a(19392))
        End With
    End Sub

End Class

<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration118To119
    Inherits CatalogSchemaUpgradeStep

    Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
        Get
            Return New SchemaVersion(118)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo() As SchemaVersion
        Get
            Return New SchemaVersion(119)
        End Get
    End Property

    ''' <summary>
    ''' Combines the a(6757) entry from the al calls of Migration116To117 with the a(19392) entry
    ''' from the am calls of Migration117To118, for the same two first arguments. Here a(1884) comes
    ''' before a(2028).
    ''' </summary>
    Protected Overrides Sub Apply(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
        editor.ao(StringTable.a(1884), StringTable.a(6757), StringTable.a(19392))
        editor.ao(StringTable.a(2028), StringTable.a(6757), StringTable.a(19392))
    End Sub

End Class

<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration119To120
    Inherits CatalogSchemaUpgradeStep

    Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
        Get
            Return New SchemaVersion(119)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo() As SchemaVersion
        Get
            Return New SchemaVersion(120)
        End Get
    End Property

    Protected Overrides Sub Apply(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
        ' The whole step is this one call with the editor; the log argument goes unused.
        DataMigrator.ApplyMigrate(editor)
    End Sub

End Class

<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration120To121
    Inherits CatalogSchemaUpgradeStep

    Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
        Get
            Return New SchemaVersion(120)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo() As SchemaVersion
        Get
            Return New SchemaVersion(121)
        End Get
    End Property

    ''' <summary>
    ''' Makes all of its log calls before any editor call: seven log.a, then the log.d block, then
    ''' three log.e, and only then four editor.am calls. If a log call throws, this step has made no
    ''' editor call.
    ''' </summary>
    Protected Overrides Sub Apply(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
        With log
            ' The seven log.a arguments each reappear as a first argument in the log.d block
            ' below.
            .a(StringTable.a(1713))
            .a(StringTable.a(1904))
            .a(StringTable.a(2028))
            .a(StringTable.a(1884))
            .a(StringTable.a(1976))
            .a(StringTable.a(3400))
            .a(StringTable.a(1342))

            ' log.d pairs are grouped by first argument; the pairs (2028, 19392) and (1884, 19392)
            ' reuse entries passed to editor.am in Migration117To118.
            .d(StringTable.a(583), StringTable.a(1759))
            .d(StringTable.a(583), StringTable.a(1313))
            .d(StringTable.a(583), StringTable.a(1728))
            .d(StringTable.a(583), StringTable.a(1776))
            .d(StringTable.a(583), StringTable.a(2307))
            ' The pair (632, 1759) is also the pair given to editor.an in Migration127To128, after
            ' SyncRecordIds.
            .d(StringTable.a(632), StringTable.a(1759))
            .d(StringTable.a(632), StringTable.a(1748))
            .d(StringTable.a(632), StringTable.a(2548))
            .d(StringTable.a(632), StringTable.a(2131))
            .d(StringTable.a(632), StringTable.a(2224))
            .d(StringTable.a(1461), StringTable.a(1442))
            .d(StringTable.a(1461), StringTable.a(1496))
            .d(StringTable.a(1713), StringTable.a(730))
            .d(StringTable.a(1713), StringTable.a(1861))
            .d(StringTable.a(1713), StringTable.a(1705))
            ' The pair (1713, 1345), like (1342, 1345) and (1342, 1388) further down, is passed to
            ' log.e in Migration128To129.
            .d(StringTable.a(1713), StringTable.a(1345))
            .d(StringTable.a(1904), StringTable.a(1861))
            .d(StringTable.a(1904), StringTable.a(1206))
            .d(StringTable.a(1904), StringTable.a(1684))
            .d(StringTable.a(1904), StringTable.a(1666))
            .d(StringTable.a(1904), StringTable.a(1725))
            .d(StringTable.a(2028), StringTable.a(1861))
            .d(StringTable.a(2028), StringTable.a(1901))
            .d(StringTable.a(2028), StringTable.a(1959))
            .d(StringTable.a(2028), StringTable.a(1556))
            .d(StringTable.a(2028), StringTable.a(1595))
            .d(StringTable.a(2028), StringTable.a(19392))
            .d(StringTable.a(2028), StringTable.a(1618))
            .d(StringTable.a(1884), StringTable.a(1861))
            .d(StringTable.a(1884), StringTable.a(1901))
            .d(StringTable.a(1884), StringTable.a(1947))
            .d(StringTable.a(1884), StringTable.a(1939))
            .d(StringTable.a(1884), StringTable.a(1920))
            .d(StringTable.a(1884), StringTable.a(19392))
            .d(StringTable.a(1976), StringTable.a(1861))
            .d(StringTable.a(1976), StringTable.a(1959))
            .d(StringTable.a(1976), StringTable.a(2014))
            .d(StringTable.a(1976), StringTable.a(2005))
            .d(StringTable.a(1976), StringTable.a(1987))
            .d(StringTable.a(1976), StringTable.a(2044))
            .d(StringTable.a(3400), StringTable.a(3393))
            .d(StringTable.a(3400), StringTable.a(3445))
            .d(StringTable.a(3400), StringTable.a(3471))
            .d(StringTable.a(3400), StringTable.a(3505))
            .d(StringTable.a(3400), StringTable.a(3547))
            .d(StringTable.a(3400), StringTable.a(3535))
            .d(StringTable.a(3400), StringTable.a(3571))
            .d(StringTable.a(3400), StringTable.a(3557))
            .d(StringTable.a(3400), StringTable.a(3086))
            .d(StringTable.a(3400), StringTable.a(3126))
            .d(StringTable.a(3400), StringTable.a(3166))
            .d(StringTable.a(3400), StringTable.a(3139))
            .d(StringTable.a(3400), StringTable.a(3208))
            .d(StringTable.a(3400), StringTable.a(3289))
            .d(StringTable.a(3400), StringTable.a(3310))
            .d(StringTable.a(3400), StringTable.a(3865))
            .d(StringTable.a(3400), StringTable.a(3854))
            .d(StringTable.a(3400), StringTable.a(3900))
            .d(StringTable.a(3400), StringTable.a(3887))
            .d(StringTable.a(3400), StringTable.a(3920))
            .d(StringTable.a(3400), StringTable.a(3909))
            .d(StringTable.a(3400), StringTable.a(3947))
            .d(StringTable.a(3400), StringTable.a(3987))
            .d(StringTable.a(3400), StringTable.a(3977))
            .d(StringTable.a(3400), StringTable.a(4007))
            .d(StringTable.a(3400), StringTable.a(4047))
            .d(StringTable.a(1342), StringTable.a(730))
            .d(StringTable.a(1342), StringTable.a(673))
            .d(StringTable.a(1342), StringTable.a(1334))
            .d(StringTable.a(1342), StringTable.a(1313))
            .d(StringTable.a(1342), StringTable.a(1367))
            .d(StringTable.a(1342), StringTable.a(1345))
            .d(StringTable.a(1342), StringTable.a(1388))

            ' Each of these three pairs is passed again to editor.am below, in the same order.
            .e(StringTable.a(583), StringTable.a(6740))
            .e(StringTable.a(632), StringTable.a(2084))
            .e(StringTable.a(632), StringTable.a(6727))
        End With
        ' (583, 2325) is the only am pair in this step with no matching log.e call above; the
        ' other three mirror the log.e list one for one.
        editor.am(StringTable.a(583), StringTable.a(2325))
        editor.am(StringTable.a(583), StringTable.a(6740))
        editor.am(StringTable.a(632), StringTable.a(2084))
        editor.am(StringTable.a(632), StringTable.a(6727))
    End Sub

End Class

''' <summary>
''' Pairs each ao call with a log.f call on the same arguments, then runs a DataMigrator routine.
''' </summary>
<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration121To122
    Inherits CatalogSchemaUpgradeStep

    Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
        Get
            Return New SchemaVersion(121)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo() As SchemaVersion
        Get
            Return New SchemaVersion(122)
        End Get
    End Property

    Protected Overrides Sub Apply(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
        ' The log.f calls list these two ao calls in reverse, a(6044) first, and each log.f call
        ' gets exactly the three arguments of one ao call; ApplyResync runs last, after all four
        ' calls.
        editor.ao(StringTable.a(632), StringTable.a(6019), StringTable.a(2160))
        editor.ao(StringTable.a(632), StringTable.a(6044), StringTable.a(1292))
        log.f(StringTable.a(632), StringTable.a(6044), StringTable.a(1292))
        log.f(StringTable.a(632), StringTable.a(6019), StringTable.a(2160))
        DataMigrator.ApplyResync(editor)
    End Sub

End Class

<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration122To123
    Inherits CatalogSchemaUpgradeStep

    Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
        Get
            Return New SchemaVersion(122)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo() As SchemaVersion
        Get
            Return New SchemaVersion(123)
        End Get
    End Property

    ''' <summary>
    ''' Inside the With editor block only the dot-prefixed calls go to the editor; log.d and
    ''' DataMigrator.ApplyExport are plain calls that the With does not affect. The order is two al
    ''' calls, two matching log.d calls, ApplyExport, then two am calls on a(632).
    ''' </summary>
    Protected Overrides Sub Apply(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
        With editor
            ' Bit type, False and a(16984) as fourth and fifth arguments, and False for both
            ' trailing Booleans, where Migration112To113 passes True, True.
            .al(StringTable.a(4396), StringTable.a(4178), VistaDBType.Bit, False, StringTable.a(16984), False, False)
            .al(StringTable.a(4396), StringTable.a(4161), VistaDBType.Bit, False, StringTable.a(16984), False, False)
            log.d(StringTable.a(4396), StringTable.a(4178))
            log.d(StringTable.a(4396), StringTable.a(4161))
            DataMigrator.ApplyExport(editor)
            .am(StringTable.a(632), StringTable.a(2270))
            .am(StringTable.a(632), StringTable.a(2298))
        End With
    End Sub

End Class

<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration123To124
    Inherits CatalogSchemaUpgradeStep

    Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
        Get
            Return New SchemaVersion(123)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo() As SchemaVersion
        Get
            Return New SchemaVersion(124)
        End Get
    End Property

    Protected Overrides Sub Apply(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
        ' Same ao-then-log.f pairing as Migration121To122 with identical arguments, here on
        ' a(4396), the first argument of the al calls in the previous step.
        editor.ao(StringTable.a(4396), StringTable.a(6064), StringTable.a(1292))
        log.f(StringTable.a(4396), StringTable.a(6064), StringTable.a(1292))
    End Sub

End Class

<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration124To125
    Inherits CatalogSchemaUpgradeStep

    Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
        Get
            Return New SchemaVersion(124)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo() As SchemaVersion
        Get
            Return New SchemaVersion(125)
        End Get
    End Property

    Protected Overrides Sub Apply(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
        ' The sole call in this step; ApplyExport ran two steps earlier, with only
        ' Migration123To124 in between.
        DataMigrator.ApplyImport(editor)
    End Sub

End Class

<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration125To126
    Inherits CatalogSchemaUpgradeStep

    Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
        Get
            Return New SchemaVersion(125)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo() As SchemaVersion
        Get
            Return New SchemaVersion(126)
        End Get
    End Property

    Protected Overrides Sub Apply(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
        With editor
            ' Three UniqueIdentifier calls: a(1238) goes to both a(1156) and a(1851), and a(1851)
            ' also gets a(1846). Unlike Migration128To129, this step makes no log.d calls for
            ' them.
            .al(StringTable.a(1156), StringTable.a(1238), VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, False)
            .al(StringTable.a(1851), StringTable.a(1238), VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, False)
            .al(StringTable.a(1851), StringTable.a(1846), VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, False)
        End With
    End Sub

End Class

<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration126To127
    Inherits CatalogSchemaUpgradeStep

    Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
        Get
            Return New SchemaVersion(126)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo() As SchemaVersion
        Get
            Return New SchemaVersion(127)
        End Get
    End Property

    Protected Overrides Sub Apply(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
        ' The only al call in this file that passes Nothing as fifth argument where the others
        ' pass a StringTable entry, and the only one with the Image type; log.d then gets the same
        ' pair.
        editor.al(StringTable.a(583), StringTable.a(2391), VistaDBType.Image, True, Nothing, False, False)
        log.d(StringTable.a(583), StringTable.a(2391))
    End Sub

End Class

<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration127To128
    Inherits CatalogSchemaUpgradeStep

    Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
        Get
            Return New SchemaVersion(127)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo() As SchemaVersion
        Get
            Return New SchemaVersion(128)
        End Get
    End Property

    Protected Overrides Sub Apply(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
        ' SyncRecordIds runs before the an call, so it sees the editor as the steps through 127
        ' left it. an is called only here and takes Nothing as its last argument, where al calls
        ' take a Boolean.
        DataMigrator.SyncRecordIds(editor)
        editor.an(StringTable.a(632), StringTable.a(1759), VistaDBType.Bit, False, StringTable.a(16990), False, Nothing)
    End Sub

End Class

<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration128To129
    Inherits CatalogSchemaUpgradeStep

    Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
        Get
            Return New SchemaVersion(128)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo() As SchemaVersion
        Get
            Return New SchemaVersion(129)
        End Get
    End Property

    Protected Overrides Sub Apply(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
        With editor
            ' Nine UniqueIdentifier calls share second argument a(1406) across eight first
            ' arguments, with a(1342) also getting a(1427). The NVarChar call on a(1484) at the
            ' end has no log.d counterpart below.
            .al(StringTable.a(583), StringTable.a(1406), VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, False)
            .al(StringTable.a(632), StringTable.a(1406), VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, False)
            .al(StringTable.a(1624), StringTable.a(1406), VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, False)

            .al(StringTable.a(1495), StringTable.a(1406), VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, False)
            .al(StringTable.a(1588), StringTable.a(1406), VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, False)
            .al(StringTable.a(1571), StringTable.a(1406), VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, False)

            .al(StringTable.a(1713), StringTable.a(1406), VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, False)

            .al(StringTable.a(1342), StringTable.a(1406), VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, False)
            .al(StringTable.a(1342), StringTable.a(1427), VistaDBType.UniqueIdentifier, True, StringTable.a(5278), False, False)

            .al(StringTable.a(1484), StringTable.a(1506), VistaDBType.NVarChar, True, StringTable.a(5278), False, False)
        End With
        With log
            ' Repeats the nine UniqueIdentifier pairs in the same order as the calls above.
            .d(StringTable.a(583), StringTable.a(1406))
            .d(StringTable.a(632), StringTable.a(1406))
            .d(StringTable.a(1624), StringTable.a(1406))
            .d(StringTable.a(1495), StringTable.a(1406))
            .d(StringTable.a(1588), StringTable.a(1406))
            .d(StringTable.a(1571), StringTable.a(1406))
            .d(StringTable.a(1713), StringTable.a(1406))
            .d(StringTable.a(1342), StringTable.a(1406))
            .d(StringTable.a(1342), StringTable.a(1427))
            ' log.e takes a(1345) for each of the eight first arguments used above, plus a(1388)
            ' for a(1342), so it covers nine pairs, as log.d does.
            .e(StringTable.a(583), StringTable.a(1345))
            .e(StringTable.a(632), StringTable.a(1345))
            .e(StringTable.a(1624), StringTable.a(1345))
            .e(StringTable.a(1495), StringTable.a(1345))
            .e(StringTable.a(1588), StringTable.a(1345))
            .e(StringTable.a(1571), StringTable.a(1345))
            .e(StringTable.a(1713), StringTable.a(1345))
            .e(StringTable.a(1342), StringTable.a(1345))
            .e(StringTable.a(1342), StringTable.a(1388))
        End With
    End Sub

End Class

<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration129To130
    Inherits CatalogSchemaUpgradeStep

    Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
        Get
            Return New SchemaVersion(129)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo() As SchemaVersion
        Get
            Return New SchemaVersion(130)
        End Get
    End Property

    Protected Overrides Sub Apply(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
        With editor
            ' Eleven calls, all on a(632). Bit types take a(16984) or a(16990) as fifth argument,
            ' and Int types take a(5205), except a(2716), which takes a(6803). Only this first
            ' call passes True as sixth argument; all eleven pass True as seventh.
            .al(StringTable.a(632), StringTable.a(2998), VistaDBType.Bit, False, StringTable.a(16984), True, True)
            .al(StringTable.a(632), StringTable.a(2981), VistaDBType.Int, False, StringTable.a(5205), False, True)
            .al(StringTable.a(632), StringTable.a(3023), VistaDBType.Int, False, StringTable.a(5205), False, True)
            .al(StringTable.a(632), StringTable.a(3057), VistaDBType.Int, False, StringTable.a(5205), False, True)
            .al(StringTable.a(632), StringTable.a(2578), VistaDBType.Int, False, StringTable.a(5205), False, True)
            .al(StringTable.a(632), StringTable.a(2623), VistaDBType.Int, False, StringTable.a(5205), False, True)
            .al(StringTable.a(632), StringTable.a(2593), VistaDBType.Int, False, StringTable.a(5205), False, True)
            .al(StringTable.a(632), StringTable.a(2632), VistaDBType.Bit, False, StringTable.a(16984), False, True)
            .al(StringTable.a(632), StringTable.a(2673), VistaDBType.Bit, False, StringTable.a(16990), False, True)
            .al(StringTable.a(632), StringTable.a(2716), VistaDBType.Int, False, StringTable.a(6803), False, True)
            .al(StringTable.a(632), StringTable.a(2692), VistaDBType.Int, False, StringTable.a(5205), False, True)
        End With
        With log
            ' One log.d per call above, in the same order and with the same first two arguments,
            ' so the two lists match entry for entry.
            .d(StringTable.a(632), StringTable.a(2998))
            .d(StringTable.a(632), StringTable.a(2981))
            .d(StringTable.a(632), StringTable.a(3023))
            .d(StringTable.a(632), StringTable.a(3057))
            .d(StringTable.a(632), StringTable.a(2578))
            .d(StringTable.a(632), StringTable.a(2623))
            .d(StringTable.a(632), StringTable.a(2593))
            .d(StringTable.a(632), StringTable.a(2632))
            .d(StringTable.a(632), StringTable.a(2673))
            .d(StringTable.a(632), StringTable.a(2716))
            .d(StringTable.a(632), StringTable.a(2692))
        End With
    End Sub

End Class

<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration130To131
    Inherits CatalogSchemaUpgradeStep

    Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
        Get
            Return New SchemaVersion(130)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo() As SchemaVersion
        Get
            Return New SchemaVersion(131)
        End Get
    End Property

    ''' <summary>
    ''' Apply has an empty body, so this step makes no editor, log or DataMigrator call between
    ''' versions 130 and 131.
    ''' </summary>
    Protected Overrides Sub Apply(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)

    End Sub

End Class

<EditorBrowsable(EditorBrowsableState.Never)> _
Friend Class Migration131To132
    Inherits CatalogSchemaUpgradeStep

    Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
        Get
            Return New SchemaVersion(131)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo() As SchemaVersion
        Get
            Return New SchemaVersion(132)
        End Get
    End Property

    Protected Overrides Sub Apply(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
        ' ao followed by log.f with the same three arguments, as in Migration121To122 and
        ' Migration123To124; a(6739) and a(1703) appear nowhere else in this file.
        editor.ao(StringTable.a(583), StringTable.a(6739), StringTable.a(1703))
        log.f(StringTable.a(583), StringTable.a(6739), StringTable.a(1703))
    End Sub

End Class
