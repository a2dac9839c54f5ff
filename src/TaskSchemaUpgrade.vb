Imports VistaDB

''' <summary>
''' This class handles building and upgrading the tasklist data database 
''' </summary>
Friend Class TaskSchemaUpgrade
    Inherits CatalogSchemaUpgradeStep

    ''' <summary>
    ''' This step always reports version 0 as its start and the version given to the constructor as
    ''' its end. The end version is stored once and never changes afterwards.
    ''' </summary>
    Private ReadOnly _version As SchemaVersion
    ''' <summary>
    ''' VersionFrom is fixed at 0 whatever version the constructor receives, so two instances built
    ''' with different versions differ only in what VersionTo reports. The range this step describes
    ''' therefore always starts at 0 and ends at the value stored in the constructor.
    ''' </summary>
    Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
        Get
            ' A new SchemaVersion(0) is built on every read, so callers never share one instance.
            Return New SchemaVersion(0)
        End Get
    End Property
    Public Overrides ReadOnly Property VersionTo() As SchemaVersion
        Get
            Return Me._version
        End Get
    End Property
    ''' <summary>
    ''' The constructor is the only place the end version is supplied, and it takes exactly one
    ''' argument. Each instance therefore covers one fixed range, and a step aimed at another target
    ''' version needs a separate instance.
    ''' </summary>
    Public Sub New(ByVal ver As SchemaVersion)
        ' ArgumentGuard.c receives the argument together with the value of StringTable.a(49170).
        ' If that call throws, the constructor ends before the field assignment, so no instance
        ' with an unset end version is produced.
        ArgumentGuard.c(ver, StringTable.a(49170))
        ' VersionTo hands back exactly this value. The ArgumentGuard call runs before the field is
        ' set.
        Me._version = ver
    End Sub

#Region " Create New Database "

    ''' <summary>
    ''' Tables must be built before rows are seeded. Every row added in CreateDBInfoData names its
    ''' table and columns through the same StringTable lookups used in CreateTTables, so the seeding
    ''' depends on those tables already existing.
    ''' </summary>
    Protected Overrides Sub TaskColumns(ByVal conn As SchemaEditor, ByVal progress As IMigrationLog)
        ' CreateTTables passes all 28 tables to conn.be before any row is written. If any conn.be
        ' call throws, the exception leaves this method before CreateDBInfoData runs. Tables
        ' already handed to conn.be are not undone here.
        Me.CreateTTables(conn)
        ' CreateDBInfoData writes 51 rows into 9 of the 28 tables: 583, 1624, 1495, 1588, 1571,
        ' 3400, 1342, 1484 and 4192. The other 19 tables are left without rows by this step, so
        ' code that reads them straight after creation gets no rows.
        Me.CreateDBInfoData(conn)
    End Sub

    ''' <summary>
    ''' This function builds all tables for the specified class
    ''' </summary>
    Private Sub CreateTTables(ByVal conn As SchemaEditor)
        ' Each table is built the same way: a TableDefinition2 gets its ColumnDefinitions in order
        ' through table.b, then goes to conn.be. Every table's first column is StringTable.a(995),
        ' a UniqueIdentifier with c(True) and d(True). Most tables end with StringTable.a(591), a
        ' Bit with a(StringTable.a(16984)) and d(True). Tables 3400, 1484, 1150, 1509, 1156, 1851
        ' and 4192 have no 591 column. Tables share a column name by using the same StringTable
        ' index; 730 (NVarChar), for example, appears in ten tables.
        Dim table As TableDefinition2 = Nothing

        ' One variable is reused for every column. A fresh ColumnDefinition is created each time,
        ' and the variable is reset to Nothing once that definition has been given to table.b.
        Dim newCol As ColumnDefinition = Nothing

        ' Table 583 has 21 columns. Its single seed row fills six of them: 995, 696, 730, 1703,
        ' 673 and 1345.
        table = New TableDefinition2(StringTable.a(583))
        ' The key column 995 is declared identically in all 28 tables: UniqueIdentifier with
        ' c(True) and then d(True). No other column in this method calls c(True), and every seed
        ' row fills 995 from q.a with the name of its own table.
        newCol = New ColumnDefinition(StringTable.a(995), VistaDBType.UniqueIdentifier)
        newCol.c(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        ' Here 696 takes b(True) and d(True), and the one seed row for 583 supplies Nothing for
        ' it. Table 19300 declares the same name with d(True) but without b(True), and that table
        ' gets no rows.
        newCol = New ColumnDefinition(StringTable.a(696), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        ' 730 takes no calls in this table. Of the ten tables that hold it, eight declare it
        ' plain: 583, 632, 1624, 1495, 1588, 1571, 1713 and 1342. Table 19300 gives it b(True)
        ' with a(StringTable.a(5278)), and 1461 gives it d(True).
        newCol = New ColumnDefinition(StringTable.a(730), VistaDBType.NVarChar)
        table.b(newCol)
        newCol = Nothing
        ' 1703 occurs only in this table. Both 1703 and the following 673 are Int with
        ' a(StringTable.a(16984)), and the seed row sets each to the Integer 0. Of the five tables
        ' holding 673 (583, 2741, 19300, 4396 and 1342), this is the only one where 673 gets an
        ' a(...) call.
        newCol = New ColumnDefinition(StringTable.a(1703), VistaDBType.Int)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(673), VistaDBType.Int)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        ' The Bit columns of 583 take one of two a(...) arguments. 1759, 1728, 1773 and 2338 take
        ' StringTable.a(16990). 1313, 1748, 1776 and the closing 591 take StringTable.a(16984).
        ' Only 591 adds d(True), and the seed row sets none of these Bit columns.
        newCol = New ColumnDefinition(StringTable.a(1759), VistaDBType.Bit)
        newCol.a(StringTable.a(16990))
        table.b(newCol)
        newCol = Nothing
        ' 1313 reappears in 1342, again as Bit with a(StringTable.a(16984)). 1759 and 1748
        ' reappear in 632 with the same a(...) arguments they get here. Changing the argument for
        ' one of these names in one table leaves the other declarations as they are.
        newCol = New ColumnDefinition(StringTable.a(1313), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1748), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1728), VistaDBType.Bit)
        newCol.a(StringTable.a(16990))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1776), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1773), VistaDBType.Bit)
        newCol.a(StringTable.a(16990))
        table.b(newCol)
        newCol = Nothing
        ' The next columns form two groups of the same shape. Image 2335 and NVarChar 2325 are
        ' followed by Ints 2307 and 2356 and Bit 2338. Image 2391 and NVarChar 2372 then close the
        ' run before 1345. In both pairs the Image takes b(True) alone, and the NVarChar takes
        ' b(True) with a(StringTable.a(5278)).
        newCol = New ColumnDefinition(StringTable.a(2335), VistaDBType.Image)
        newCol.b(True)
        table.b(newCol)
        newCol = Nothing
        ' Wherever a(StringTable.a(5278)) appears in this method, the same column also takes
        ' b(True). b(True) can appear without it, as on the Image columns and on several Int and
        ' NVarChar columns.
        newCol = New ColumnDefinition(StringTable.a(2325), VistaDBType.NVarChar)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2307), VistaDBType.Int)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2356), VistaDBType.Int)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2338), VistaDBType.Bit)
        newCol.a(StringTable.a(16990))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2391), VistaDBType.Image)
        newCol.b(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2372), VistaDBType.NVarChar)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        ' The 1345 Int / 1406 UniqueIdentifier pair also appears in 632, 1624, 1495, 1588, 1571,
        ' 1713 and 1342. Where those tables are seeded, 1345 is numbered from 1 upward within each
        ' table.
        newCol = New ColumnDefinition(StringTable.a(1345), VistaDBType.Int)
        ' 1345 never takes b(True) or an a(...) argument; it only ever gets d(True). Every seed
        ' row written to a table that holds 1345 supplies it explicitly: 583 with 1, 1624, 1495
        ' and 1571 with 1 to 6, 1588 with 1 to 5, and 1342 with 1 to 24.
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        ' 1406 is declared the same way in all eight tables that hold it (583, 632, 1624, 1495,
        ' 1588, 1571, 1713 and 1342). It is UniqueIdentifier with b(True) and
        ' a(StringTable.a(5278)) and never has d(True). No seed row adds a key for 1406.
        newCol = New ColumnDefinition(StringTable.a(1406), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(591), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        ' Each of the 28 tables reaches conn.be exactly once, right after its last table.b call,
        ' in the order they appear here. Because the variable is set to Nothing straight after, a
        ' table.b call placed between this line and the next New would throw
        ' NullReferenceException rather than add a column.
        conn.be(table)
        ' The table variable is reset after each conn.be call and then given a new
        ' TableDefinition2, so no definition carries over into the next table.
        table = Nothing

        ' Table 632 is the widest here, with 52 columns, and it gets no seed row.
        table = New TableDefinition2(StringTable.a(632))
        ' 632 opens with three UniqueIdentifier columns, all with d(True). They are the key, then
        ' 2421 with b(True), then 2403 with b(True) and a(StringTable.a(5278)). 632 gets no seed
        ' row, so none of its 52 columns receives a value from this step.
        newCol = New ColumnDefinition(StringTable.a(995), VistaDBType.UniqueIdentifier)
        newCol.c(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2421), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2403), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1759), VistaDBType.Bit)
        newCol.a(StringTable.a(16990))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1748), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(730), VistaDBType.NVarChar)
        table.b(newCol)
        newCol = Nothing
        ' 2448 is one of only two Bit columns besides 591 that call d(True). The other is 2998,
        ' later in this table, which has no a(...) call at all, while 2448 takes
        ' a(StringTable.a(16984)).
        newCol = New ColumnDefinition(StringTable.a(2448), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        ' 2453 and 2433 take d(True) but neither b(True) nor an a(...) argument. The next two
        ' UniqueIdentifier columns, 2483 and 2473, take all three calls.
        newCol = New ColumnDefinition(StringTable.a(2453), VistaDBType.UniqueIdentifier)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2433), VistaDBType.UniqueIdentifier)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2483), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2473), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        ' Five DateTime columns follow, all with b(True) and a(StringTable.a(5278)). Only the
        ' first and last of them, 2522 and 2548, add d(True). 2515 recurs in 4448 with the same
        ' b(True) and a(...) pair and no d(True).
        newCol = New ColumnDefinition(StringTable.a(2522), VistaDBType.DateTime)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2515), VistaDBType.DateTime)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2510), VistaDBType.DateTime)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2500), VistaDBType.DateTime)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2548), VistaDBType.DateTime)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        ' 2532 and 2070 are two of the eleven BigInt columns in this method that take
        ' a(StringTable.a(16984)). The only other BigInt names are 534, which takes b(True) with
        ' a(StringTable.a(5278)), and 1223, which takes no calls.
        newCol = New ColumnDefinition(StringTable.a(2532), VistaDBType.BigInt)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2070), VistaDBType.BigInt)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2061), VistaDBType.Int)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2110), VistaDBType.Bit)
        newCol.a(StringTable.a(16990))
        table.b(newCol)
        newCol = Nothing
        ' 2089 and 2084 repeat the Image-then-NVarChar shape seen twice in 583, with the same
        ' calls on each column. As in 583, an Int with a(StringTable.a(16984)) and a Bit with
        ' a(StringTable.a(16990)) precede the pair.
        newCol = New ColumnDefinition(StringTable.a(2089), VistaDBType.Image)
        newCol.b(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2084), VistaDBType.NVarChar)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2131), VistaDBType.Int)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2117), VistaDBType.Int)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        ' 1292 is a DateTime with no calls in each of the four tables that declare it: 632, 19300,
        ' 4396 and 4448. None of those tables is seeded, so no row written here sets 1292.
        newCol = New ColumnDefinition(StringTable.a(1292), VistaDBType.DateTime)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2160), VistaDBType.DateTime)
        table.b(newCol)
        newCol = Nothing
        ' a(StringTable.a(5976)) appears only on NVarChar columns that lack b(True). These are
        ' 2156 here, 19288 in 1461, 3987 in 3400 and 4533 in 4448.
        newCol = New ColumnDefinition(StringTable.a(2156), VistaDBType.NVarChar)
        newCol.a(StringTable.a(5976))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2195), VistaDBType.DateTime)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2189), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2224), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        ' As in 583, 1345 and 1406 come directly before 591 here. The difference is that 632
        ' continues with nineteen more columns after 591.
        newCol = New ColumnDefinition(StringTable.a(1345), VistaDBType.Int)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1406), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        ' Here 591 sits in the middle rather than at the end; nineteen columns follow it.
        newCol = New ColumnDefinition(StringTable.a(591), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2270), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2298), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2834), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2822), VistaDBType.DateTime)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2861), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2903), VistaDBType.DateTime)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2937), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2917), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        ' Bit columns with no a(...) call occur only four times in this method: 2998, 2632 and
        ' 2673 in this table, and 557 in 1011. 2998 is the only one of the four that takes
        ' d(True).
        newCol = New ColumnDefinition(StringTable.a(2998), VistaDBType.Bit)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        ' Four Int columns with b(True) and no a(...) argument follow: 2981, 3023, 3057 and 2578.
        ' Elsewhere that combination on an Int appears only on 1725 in 1904.
        newCol = New ColumnDefinition(StringTable.a(2981), VistaDBType.Int)
        newCol.b(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(3023), VistaDBType.Int)
        newCol.b(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(3057), VistaDBType.Int)
        newCol.b(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2578), VistaDBType.Int)
        newCol.b(True)
        table.b(newCol)
        newCol = Nothing
        ' The table closes with six columns that take no calls at all: Ints 2623, 2593, 2716 and
        ' 2692, and Bits 2632 and 2673. Since 632 has no seed row, nothing in this step supplies
        ' values for them.
        newCol = New ColumnDefinition(StringTable.a(2623), VistaDBType.Int)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2593), VistaDBType.Int)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2632), VistaDBType.Bit)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2673), VistaDBType.Bit)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2716), VistaDBType.Int)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2692), VistaDBType.Int)
        table.b(newCol)
        newCol = Nothing
        ' conn.be receives 632 with 52 columns and 591 in 33rd place, the only table here where
        ' 591 is neither last nor absent.
        conn.be(table)
        table = Nothing

        ' 2741 has 11 columns and gets no seed rows. 1206 and 1197 are plain NVarChar here, while
        ' 1156 declares both with d(True). 673 is a plain Int, as in 19300, 4396 and 1342.
        table = New TableDefinition2(StringTable.a(2741))
        newCol = New ColumnDefinition(StringTable.a(995), VistaDBType.UniqueIdentifier)
        newCol.c(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2768), VistaDBType.UniqueIdentifier)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1206), VistaDBType.NVarChar)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1197), VistaDBType.NVarChar)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(673), VistaDBType.Int)
        table.b(newCol)
        newCol = Nothing
        ' 2766 is the one column 2741 shares with 3339, where it is also a plain NVarChar. 2755, a
        ' BigInt with a(StringTable.a(16984)), occurs only in this table.
        newCol = New ColumnDefinition(StringTable.a(2766), VistaDBType.NVarChar)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2755), VistaDBType.BigInt)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2801), VistaDBType.NVarChar)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2796), VistaDBType.Int)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2789), VistaDBType.DateTime)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(591), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        conn.be(table)
        table = Nothing

        ' 3339 is the smallest table in this method, with three columns: the key, 2766 and 591.
        table = New TableDefinition2(StringTable.a(3339))
        newCol = New ColumnDefinition(StringTable.a(995), VistaDBType.UniqueIdentifier)
        newCol.c(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2766), VistaDBType.NVarChar)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(591), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        conn.be(table)
        table = Nothing

        ' 1011 has 9 columns and gets no seed rows. 996 and 561 (Int) and 557 (Bit) take no calls.
        ' 534 and 514 take b(True) with a(StringTable.a(5278)). 572 (Image) and 607 (NVarChar)
        ' take b(True) alone.
        table = New TableDefinition2(StringTable.a(1011))
        newCol = New ColumnDefinition(StringTable.a(995), VistaDBType.UniqueIdentifier)
        newCol.c(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(996), VistaDBType.Int)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(534), VistaDBType.BigInt)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(514), VistaDBType.NVarChar)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(572), VistaDBType.Image)
        newCol.b(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(561), VistaDBType.Int)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(557), VistaDBType.Bit)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(607), VistaDBType.NVarChar)
        newCol.b(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(591), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        conn.be(table)
        table = Nothing

        ' 19300 has 14 columns. 696 and 692 take d(True) without b(True). From 730 on, the
        ' NVarChar columns 730, 19282, 19288, 735, 725 and 1305 take b(True) with
        ' a(StringTable.a(5278)). The UniqueIdentifier columns 705 and 756 add d(True) to that
        ' pair.
        table = New TableDefinition2(StringTable.a(19300))
        newCol = New ColumnDefinition(StringTable.a(995), VistaDBType.UniqueIdentifier)
        newCol.c(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(696), VistaDBType.UniqueIdentifier)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(692), VistaDBType.NVarChar)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(673), VistaDBType.Int)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(730), VistaDBType.NVarChar)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        ' 19282 occurs only here. 19288 also appears in 1461, where it takes
        ' a(StringTable.a(5976)) and no b(True), so the same name is declared two different ways.
        newCol = New ColumnDefinition(StringTable.a(19282), VistaDBType.NVarChar)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(19288), VistaDBType.NVarChar)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(735), VistaDBType.NVarChar)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(725), VistaDBType.NVarChar)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(705), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(756), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1305), VistaDBType.NVarChar)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1292), VistaDBType.DateTime)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(591), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        conn.be(table)
        table = Nothing

        ' Tables 1624, 1495, 1588 and 1571 share one shape: key, 730 NVarChar, 1501 Int with
        ' a(StringTable.a(5205)), 1345, 1406 and 591. CreateDBInfoData fills 995, 730, 1501 and
        ' 1345 in each and leaves 1406 and 591 out. Changing the shape of one of these tables
        ' means checking its seed block too.
        table = New TableDefinition2(StringTable.a(1624))
        newCol = New ColumnDefinition(StringTable.a(995), VistaDBType.UniqueIdentifier)
        newCol.c(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(730), VistaDBType.NVarChar)
        table.b(newCol)
        newCol = Nothing
        ' a(StringTable.a(5205)) is used on 1501 alone, in each of the five tables that hold it:
        ' 1624, 1495, 1461, 1588 and 1571. Seed rows supply 1501 explicitly for all of them except
        ' 1461, which gets no rows.
        newCol = New ColumnDefinition(StringTable.a(1501), VistaDBType.Int)
        newCol.a(StringTable.a(5205))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1345), VistaDBType.Int)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1406), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(591), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        conn.be(table)
        table = Nothing

        ' 1495 repeats 1624 column for column, including every call and a(...) argument. Only the
        ' seed rows differ, and even there one 1501 value, -3276926, is shared between the two
        ' tables.
        table = New TableDefinition2(StringTable.a(1495))
        newCol = New ColumnDefinition(StringTable.a(995), VistaDBType.UniqueIdentifier)
        newCol.c(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(730), VistaDBType.NVarChar)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1501), VistaDBType.Int)
        newCol.a(StringTable.a(5205))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1345), VistaDBType.Int)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1406), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(591), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        conn.be(table)
        table = Nothing

        ' Table 1461 also has 1501 with a(StringTable.a(5205)). Unlike the four tables above, it
        ' calls d(True) on 730, adds 19288, 1442 and 1496, has no 1345, and gets no seed rows.
        table = New TableDefinition2(StringTable.a(1461))
        newCol = New ColumnDefinition(StringTable.a(995), VistaDBType.UniqueIdentifier)
        newCol.c(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(730), VistaDBType.NVarChar)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(19288), VistaDBType.NVarChar)
        newCol.a(StringTable.a(5976))
        table.b(newCol)
        newCol = Nothing
        ' 1442 and 1496 are NVarChar with b(True) and a(StringTable.a(5278)), and neither name
        ' appears in any other table. 1461 places 1501 after them, near the end, whereas the four
        ' seeded tables of this family put it third.
        newCol = New ColumnDefinition(StringTable.a(1442), VistaDBType.NVarChar)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1496), VistaDBType.NVarChar)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1501), VistaDBType.Int)
        newCol.a(StringTable.a(5205))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(591), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        conn.be(table)
        table = Nothing

        ' Besides the key, table 3382 holds two UniqueIdentifier columns with d(True). One of
        ' them, 3361, also appears in 4448.
        table = New TableDefinition2(StringTable.a(3382))
        newCol = New ColumnDefinition(StringTable.a(995), VistaDBType.UniqueIdentifier)
        newCol.c(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(3361), VistaDBType.UniqueIdentifier)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        ' 3423 appears only in 3382. Together with the key and 3361, it gives 3382 three
        ' UniqueIdentifier columns with d(True) and nothing else apart from 591.
        newCol = New ColumnDefinition(StringTable.a(3423), VistaDBType.UniqueIdentifier)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(591), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        conn.be(table)
        table = Nothing

        ' 1588 has the same six columns as 1624. Its seed rows differ in two ways: there are five
        ' rows instead of six, and their 1501 values come from ColorPalette through ToArgb rather
        ' than from literals.
        table = New TableDefinition2(StringTable.a(1588))
        newCol = New ColumnDefinition(StringTable.a(995), VistaDBType.UniqueIdentifier)
        newCol.c(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(730), VistaDBType.NVarChar)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1501), VistaDBType.Int)
        newCol.a(StringTable.a(5205))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1345), VistaDBType.Int)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1406), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(591), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        conn.be(table)
        table = Nothing

        ' 1571 is the fourth table of this shape and the last one seeded with colour rows. Its
        ' rows numbered 1, 2 and 6 through 1345 are the ones the 3400 seed row later passes to
        ' q.b.
        table = New TableDefinition2(StringTable.a(1571))
        newCol = New ColumnDefinition(StringTable.a(995), VistaDBType.UniqueIdentifier)
        newCol.c(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(730), VistaDBType.NVarChar)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1501), VistaDBType.Int)
        newCol.a(StringTable.a(5205))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1345), VistaDBType.Int)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1406), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(591), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        conn.be(table)
        table = Nothing

        ' Column 1861 is shared with 1904, 2028, 1613, 1884 and 1976. Only in 1904 does it also
        ' get b(True).
        table = New TableDefinition2(StringTable.a(1713))
        newCol = New ColumnDefinition(StringTable.a(995), VistaDBType.UniqueIdentifier)
        newCol.c(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(730), VistaDBType.NVarChar)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1861), VistaDBType.UniqueIdentifier)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        ' 1705, an Int with b(True) and a(StringTable.a(5278)), occurs only in 1713. 1713 holds
        ' 1345 and 1406 like the seeded tables above, but CreateDBInfoData writes no row to it.
        newCol = New ColumnDefinition(StringTable.a(1705), VistaDBType.Int)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1345), VistaDBType.Int)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1406), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(591), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        conn.be(table)
        table = Nothing

        ' 1904 has 7 columns. Here 1206 takes b(True) with a(StringTable.a(5278)), unlike the
        ' plain 1206 in 2741 and the d(True) form in 1156 and 1851. 1684 takes
        ' a(StringTable.a(16984)), 1666 takes nothing, and 1725 takes b(True) only.
        table = New TableDefinition2(StringTable.a(1904))
        newCol = New ColumnDefinition(StringTable.a(995), VistaDBType.UniqueIdentifier)
        newCol.c(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1861), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1206), VistaDBType.NVarChar)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1684), VistaDBType.Int)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1666), VistaDBType.Int)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1725), VistaDBType.Int)
        newCol.b(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(591), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        conn.be(table)
        table = Nothing

        ' 2028 has 9 columns and shares several names with its neighbours. 1901 is shared with
        ' 1613 and 1884, 1959 with 1976, 19392 with 1884, and 1556 and 1618 with 1613. In both
        ' tables that declare 1556, it takes b(True) with d(True).
        table = New TableDefinition2(StringTable.a(2028))
        newCol = New ColumnDefinition(StringTable.a(995), VistaDBType.UniqueIdentifier)
        newCol.c(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1861), VistaDBType.UniqueIdentifier)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1901), VistaDBType.Int)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1959), VistaDBType.NVarChar)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1556), VistaDBType.NVarChar)
        newCol.b(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        ' 1595 occurs only here and is declared like 1556 with b(True) and d(True), but as
        ' UniqueIdentifier. 19392 takes b(True) with no a(...) here and again in 1884.
        newCol = New ColumnDefinition(StringTable.a(1595), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(19392), VistaDBType.NVarChar)
        newCol.b(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1618), VistaDBType.NVarChar)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(591), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        conn.be(table)
        table = Nothing

        ' 1613 has 9 columns. Here 1947 takes b(True) and a(StringTable.a(5278)), while 1884
        ' declares the same name as a plain NVarChar. 1652 (b(True) only) and 1638 (plain Int)
        ' appear in no other table.
        table = New TableDefinition2(StringTable.a(1613))
        newCol = New ColumnDefinition(StringTable.a(995), VistaDBType.UniqueIdentifier)
        newCol.c(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1861), VistaDBType.UniqueIdentifier)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1901), VistaDBType.Int)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1556), VistaDBType.NVarChar)
        newCol.b(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1618), VistaDBType.NVarChar)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1947), VistaDBType.NVarChar)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1652), VistaDBType.NVarChar)
        newCol.b(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1638), VistaDBType.Int)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(591), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        conn.be(table)
        table = Nothing

        ' 1884 has 8 columns. 1939, an Int with a(StringTable.a(16984)), and 1920, an NVarChar
        ' with b(True) and a(StringTable.a(5278)), are found only here.
        table = New TableDefinition2(StringTable.a(1884))
        newCol = New ColumnDefinition(StringTable.a(995), VistaDBType.UniqueIdentifier)
        newCol.c(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1861), VistaDBType.UniqueIdentifier)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1901), VistaDBType.Int)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1947), VistaDBType.NVarChar)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1939), VistaDBType.Int)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1920), VistaDBType.NVarChar)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(19392), VistaDBType.NVarChar)
        newCol.b(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(591), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        conn.be(table)
        table = Nothing

        ' 1976 has 8 columns: 1959 as a plain NVarChar (as in 2028), 2014 as a DateTime with
        ' b(True) and a(...), 2005 as a plain Int, and two Bits, 1987 and 2044, with
        ' a(StringTable.a(16984)). None of the six tables holding 1861 receives a seed row.
        table = New TableDefinition2(StringTable.a(1976))
        newCol = New ColumnDefinition(StringTable.a(995), VistaDBType.UniqueIdentifier)
        newCol.c(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1861), VistaDBType.UniqueIdentifier)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1959), VistaDBType.NVarChar)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2014), VistaDBType.DateTime)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2005), VistaDBType.Int)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1987), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2044), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(591), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        conn.be(table)
        table = Nothing

        ' Table 3400 has 41 columns and no 591. Its single seed row fills nine of them: the key,
        ' 3393, 3445, 3484, and the five UniqueIdentifier columns 3471, 3547, 3535, 3571 and 3557.
        table = New TableDefinition2(StringTable.a(3400))
        newCol = New ColumnDefinition(StringTable.a(995), VistaDBType.UniqueIdentifier)
        newCol.c(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(3393), VistaDBType.NVarChar)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(3445), VistaDBType.NVarChar)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(3484), VistaDBType.NVarChar)
        table.b(newCol)
        newCol = Nothing
        ' 3471 and 3547 take d(True) but not b(True), and are the only two of the five seeded
        ' UniqueIdentifier columns declared that way. The seed row gives each a q.b result: 3471
        ' from 1588 and 3547 from 1571.
        newCol = New ColumnDefinition(StringTable.a(3471), VistaDBType.UniqueIdentifier)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        ' 3505, a BigInt with a(StringTable.a(16984)), sits among the seeded UniqueIdentifier
        ' columns, but the seed row does not set it.
        newCol = New ColumnDefinition(StringTable.a(3505), VistaDBType.BigInt)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(3547), VistaDBType.UniqueIdentifier)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(3535), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(3571), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(3557), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(3086), VistaDBType.Int)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        ' From here, 3400 holds eleven UniqueIdentifier columns with b(True),
        ' a(StringTable.a(5278)) and d(True): 3126, 3166, 3289, 3310, 3865, 3854, 3900, 3920,
        ' 3909, 4007 and 4047. The seed row sets none of them. Counting the key and the five
        ' seeded ones, the table has 17 UniqueIdentifier columns.
        newCol = New ColumnDefinition(StringTable.a(3126), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(3166), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        ' All eleven Bit columns of 3400 take an a(...) argument, and none takes b(True) or
        ' d(True). Nine of them use StringTable.a(16990). Only 3977 and 3763 use
        ' StringTable.a(16984).
        newCol = New ColumnDefinition(StringTable.a(3139), VistaDBType.Bit)
        newCol.a(StringTable.a(16990))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(3208), VistaDBType.Int)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(3289), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(3310), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(3865), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(3854), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(3900), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(3887), VistaDBType.Bit)
        newCol.a(StringTable.a(16990))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(3920), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(3909), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(3947), VistaDBType.Bit)
        newCol.a(StringTable.a(16990))
        table.b(newCol)
        newCol = Nothing
        ' 3987 is the only NVarChar in 3400 beyond the three seeded ones. It takes
        ' a(StringTable.a(5976)) and no b(True), like 2156 in 632.
        newCol = New ColumnDefinition(StringTable.a(3987), VistaDBType.NVarChar)
        newCol.a(StringTable.a(5976))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(3977), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4024), VistaDBType.DateTime)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4007), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4047), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4086), VistaDBType.Bit)
        newCol.a(StringTable.a(16990))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(3612), VistaDBType.Int)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(3641), VistaDBType.Bit)
        newCol.a(StringTable.a(16990))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(3678), VistaDBType.Bit)
        newCol.a(StringTable.a(16990))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(3704), VistaDBType.Bit)
        newCol.a(StringTable.a(16990))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(3684), VistaDBType.Bit)
        newCol.a(StringTable.a(16990))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(3763), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(3796), VistaDBType.Bit)
        newCol.a(StringTable.a(16990))
        table.b(newCol)
        newCol = Nothing
        ' 3827, 3813 and 4361 join 3505 as this table's four BigInt columns, each with
        ' a(StringTable.a(16984)) and nothing else.
        newCol = New ColumnDefinition(StringTable.a(3827), VistaDBType.BigInt)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(3813), VistaDBType.BigInt)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4361), VistaDBType.BigInt)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        ' 4406, an Int with b(True) and a(StringTable.a(5278)), is the last of 41 columns. With no
        ' 591, the table ends here, and its single seed row leaves 32 of the 41 columns without a
        ' key.
        newCol = New ColumnDefinition(StringTable.a(4406), VistaDBType.Int)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        conn.be(table)
        table = Nothing

        ' 4396 has 8 columns and gets no seed rows. 4442 is a UniqueIdentifier with d(True) only.
        ' 4433, 4431 and 4475 take the DateTime b(True)/a(StringTable.a(5278)), Int
        ' a(StringTable.a(16984)) and Bit a(StringTable.a(16984)) forms used elsewhere.
        table = New TableDefinition2(StringTable.a(4396))
        newCol = New ColumnDefinition(StringTable.a(995), VistaDBType.UniqueIdentifier)
        newCol.c(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4442), VistaDBType.UniqueIdentifier)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(673), VistaDBType.Int)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4433), VistaDBType.DateTime)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4431), VistaDBType.Int)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4475), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1292), VistaDBType.DateTime)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(591), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        conn.be(table)
        table = Nothing

        ' 4448 has 22 columns and gets no seed rows. 3361 ties it to 3382, the only other table
        ' with that name, and both declare it as a UniqueIdentifier with d(True) alone.
        table = New TableDefinition2(StringTable.a(4448))
        newCol = New ColumnDefinition(StringTable.a(995), VistaDBType.UniqueIdentifier)
        newCol.c(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4508), VistaDBType.Int)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        ' 4490 and 4515 are the only Int columns in this method that take a(StringTable.a(16990)).
        ' Every other use of that argument is on a Bit column.
        newCol = New ColumnDefinition(StringTable.a(4490), VistaDBType.Int)
        newCol.a(StringTable.a(16990))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4483), VistaDBType.Int)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4484), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4533), VistaDBType.NVarChar)
        newCol.a(StringTable.a(5976))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4515), VistaDBType.Int)
        newCol.a(StringTable.a(16990))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4569), VistaDBType.Int)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4561), VistaDBType.Int)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1292), VistaDBType.DateTime)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4555), VistaDBType.BigInt)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        ' Six DateTime columns follow in a row: 4551, 2515, 4587, 4576, 4117 and 4155. All take
        ' b(True) with a(StringTable.a(5278)), and none takes d(True).
        newCol = New ColumnDefinition(StringTable.a(4551), VistaDBType.DateTime)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(2515), VistaDBType.DateTime)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4587), VistaDBType.DateTime)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4576), VistaDBType.DateTime)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4117), VistaDBType.DateTime)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4155), VistaDBType.DateTime)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(3361), VistaDBType.UniqueIdentifier)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4187), VistaDBType.Int)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        ' 4178 and 4161 are Bits with a(StringTable.a(16984)), matching 4484 earlier in the table.
        ' 591 then closes 4448 in the usual way.
        newCol = New ColumnDefinition(StringTable.a(4178), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4161), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(591), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        conn.be(table)
        table = Nothing

        ' Table 1342 has 12 columns. Each of its 24 seed rows fills six of them: 995, 673, 730,
        ' 1359, 1345 and 1388.
        table = New TableDefinition2(StringTable.a(1342))
        newCol = New ColumnDefinition(StringTable.a(995), VistaDBType.UniqueIdentifier)
        newCol.c(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(730), VistaDBType.NVarChar)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(673), VistaDBType.Int)
        table.b(newCol)
        newCol = Nothing
        ' 1334, 1313 and 1367 are Bits with a(StringTable.a(16984)). The 24 seed rows for 1342 set
        ' none of them, nor 1406 or 1427.
        newCol = New ColumnDefinition(StringTable.a(1334), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1313), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1367), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        ' 1359 is the only column in this method that takes a(StringTable.a(49160)). Every seed
        ' row for 1342 still supplies it explicitly, with values from 40 to 300.
        newCol = New ColumnDefinition(StringTable.a(1359), VistaDBType.Int)
        newCol.a(StringTable.a(49160))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1345), VistaDBType.Int)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1406), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        ' 1388 combines a(StringTable.a(16984)) with d(True); no other Int column here takes that
        ' pair. Its seeded values run from 0 to 23 and match neither 1345 nor any other column
        ' exactly.
        newCol = New ColumnDefinition(StringTable.a(1388), VistaDBType.Int)
        newCol.a(StringTable.a(16984))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1427), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(591), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        conn.be(table)
        table = Nothing

        ' Table 1484 has four columns. Its seed row sets 995, 1522 and 1514 and leaves 1506 out.
        table = New TableDefinition2(StringTable.a(1484))
        newCol = New ColumnDefinition(StringTable.a(995), VistaDBType.UniqueIdentifier)
        newCol.c(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        ' 1522 and 1514 take no calls. The seed row sets them to -1 and a freshly made Guid, and
        ' omits 1506, the only column of 1484 with b(True).
        newCol = New ColumnDefinition(StringTable.a(1522), VistaDBType.Int)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1514), VistaDBType.UniqueIdentifier)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1506), VistaDBType.NVarChar)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        conn.be(table)
        table = Nothing

        ' Tables 1150 and 1509 share 1035, 1080, 1068 and 1089. Neither has 591, and neither gets
        ' a seed row.
        table = New TableDefinition2(StringTable.a(1150))
        newCol = New ColumnDefinition(StringTable.a(995), VistaDBType.UniqueIdentifier)
        newCol.c(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        ' 1035, 1080 and 1068 are plain NVarChar in both 1150 and 1509, and 1089 is a plain
        ' DateTime in both. 1127, 1180 and 1161 are found only in 1150, just as 1104 is found only
        ' in 1509.
        newCol = New ColumnDefinition(StringTable.a(1035), VistaDBType.NVarChar)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1080), VistaDBType.NVarChar)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1068), VistaDBType.NVarChar)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1127), VistaDBType.NVarChar)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1089), VistaDBType.DateTime)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1180), VistaDBType.Int)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1161), VistaDBType.Int)
        table.b(newCol)
        newCol = Nothing
        conn.be(table)
        table = Nothing

        ' 1509 has six columns, the last being 1089. As in 1150, no column other than the key
        ' takes any call.
        table = New TableDefinition2(StringTable.a(1509))
        newCol = New ColumnDefinition(StringTable.a(995), VistaDBType.UniqueIdentifier)
        newCol.c(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1035), VistaDBType.NVarChar)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1080), VistaDBType.NVarChar)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1068), VistaDBType.NVarChar)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1104), VistaDBType.Int)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1089), VistaDBType.DateTime)
        table.b(newCol)
        newCol = Nothing
        conn.be(table)
        table = Nothing

        ' Tables 1156 and 1851 share 1206, 1241, 1238, 1089 and 1223. In both, 1089 has b(True)
        ' and no a(...) call.
        table = New TableDefinition2(StringTable.a(1156))
        ' 1156 has 7 columns. 1206, 1197 and 1241 all take d(True), 1238 takes b(True) with
        ' a(StringTable.a(5278)), and 1223 is a plain BigInt.
        newCol = New ColumnDefinition(StringTable.a(995), VistaDBType.UniqueIdentifier)
        newCol.c(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1206), VistaDBType.NVarChar)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1197), VistaDBType.NVarChar)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1241), VistaDBType.UniqueIdentifier)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1238), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1089), VistaDBType.DateTime)
        newCol.b(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1223), VistaDBType.BigInt)
        table.b(newCol)
        newCol = Nothing
        conn.be(table)
        table = Nothing

        ' 1851 keeps 1206, 1241, 1238, 1089 and 1223 from 1156 with the same calls. It drops 1197
        ' and adds 1846 (UniqueIdentifier with b(True) and a(StringTable.a(5278))) and 1824 (plain
        ' Int), for 8 columns in all.
        table = New TableDefinition2(StringTable.a(1851))
        newCol = New ColumnDefinition(StringTable.a(995), VistaDBType.UniqueIdentifier)
        newCol.c(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1206), VistaDBType.NVarChar)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1241), VistaDBType.UniqueIdentifier)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1238), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1846), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1089), VistaDBType.DateTime)
        newCol.b(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1223), VistaDBType.BigInt)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(1824), VistaDBType.Int)
        table.b(newCol)
        newCol = Nothing
        conn.be(table)
        table = Nothing

        ' Table 4192 has no 591. Its seed row sets only the key and 4242.
        table = New TableDefinition2(StringTable.a(4192))
        ' 4192 has 14 columns. 4242 takes b(True) and nothing else. Beyond the key and 4242, the
        ' seed row leaves the other 12 columns without a key.
        newCol = New ColumnDefinition(StringTable.a(995), VistaDBType.UniqueIdentifier)
        newCol.c(True)
        newCol.d(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4242), VistaDBType.UniqueIdentifier)
        newCol.b(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4239), VistaDBType.Bit)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        ' Of the DateTime columns here, 4284, 4257, 4919 and 4942 take b(True) with
        ' a(StringTable.a(5278)). 4339 takes b(True) alone, as 1089 does in 1156 and 1851.
        newCol = New ColumnDefinition(StringTable.a(4284), VistaDBType.DateTime)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4257), VistaDBType.DateTime)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4308), VistaDBType.Int)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        ' 4289, 4327 and 4884 are BigInts with a(StringTable.a(16984)). 4868 and 4957 are NVarChar
        ' with b(True) and a(StringTable.a(5278)), and 4308 is the one Int, with the same pair.
        newCol = New ColumnDefinition(StringTable.a(4289), VistaDBType.BigInt)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4339), VistaDBType.DateTime)
        newCol.b(True)
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4327), VistaDBType.BigInt)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4884), VistaDBType.BigInt)
        newCol.a(StringTable.a(16984))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4868), VistaDBType.NVarChar)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4919), VistaDBType.DateTime)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4957), VistaDBType.NVarChar)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        newCol = New ColumnDefinition(StringTable.a(4942), VistaDBType.DateTime)
        newCol.b(True)
        newCol.a(StringTable.a(5278))
        table.b(newCol)
        newCol = Nothing
        ' This is the 28th and last conn.be call. CreateDBInfoData is reached only after it
        ' returns without throwing.
        conn.be(table)
        table = Nothing
    End Sub

    ''' <summary>
    ''' This function creates the db info data - "v4"
    ''' </summary>
    Private Sub CreateDBInfoData(ByVal conn As SchemaEditor)
        ' This fills tables built by CreateTTables. Each row is a new Dictionary keyed by the same
        ' StringTable lookups used in the column definitions, so an index that differs from the
        ' one there names a column the table does not have. Dictionary.Add throws
        ' ArgumentException when a key repeats, so a duplicated key fails before conn.av is
        ' reached for that row.
        Dim now As DateTime = DateTime.UtcNow

        ' One ValueLookup serves every row. q.a is always given the name of the table the row goes
        ' into. q.b takes a table name and a number.
        Dim q As ValueLookup = New ValueLookup()
        ' fields is declared once and given a new Dictionary before each row, so no row carries
        ' over keys from the one before and no Clear or Remove call is needed. Integer literals
        ' added as Object are boxed as Integer.
        Dim fields As Dictionary(Of String, Object) = Nothing

        fields = New Dictionary(Of String, Object)
        ' q.a receives StringTable.a(583), the same table name passed to conn.av below. Every seed
        ' row fills 995 this way, and in each row the name given to q.a matches the name in that
        ' row's conn.av call.
        fields.Add(StringTable.a(995), q.a(StringTable.a(583)))
        ' Nothing is added on purpose, so the key is present in the dictionary with no value
        ' rather than being absent.
        fields.Add(StringTable.a(696), Nothing)
        ' 730 takes the value of StringTable.a(49164), and 1703 and 673 both take the Integer 0.
        ' Apart from 1345 below, no other column of 583 gets a key.
        fields.Add(StringTable.a(730), StringTable.a(49164))
        fields.Add(StringTable.a(1703), 0)
        fields.Add(StringTable.a(673), 0)
        fields.Add(StringTable.a(1345), 1)
        ' 583 receives exactly this one row, with six keys: 995, 696, 730, 1703, 673 and 1345.
        conn.av(StringTable.a(583), fields)

        ' Six rows go into 1624, with 1345 numbered 1 to 6 in the order they are added. The 1501
        ' values are signed 32-bit integers in the ARGB form that Color.ToArgb returns, as used
        ' for 1588 below. A top byte of 0xFF gives values from 0xFF000000 = -16777216 up to
        ' 0xFFFFFFFF = -1, and every literal here falls in that range. A value outside that range
        ' has a different top byte.
        fields = New Dictionary(Of String, Object)
        ' q.a is called again for every row rather than once per table. Each 995 value is whatever
        ' that call returns for the row's table.
        fields.Add(StringTable.a(995), q.a(StringTable.a(1624)))
        fields.Add(StringTable.a(730), StringTable.a(49214))
        ' Worked example: -8204926 + 2^32 = 4286762370 = 0xFF82CD82, so the bytes are A = 255, R =
        ' 130, G = 205, B = 130. Each other literal can be checked the same way.
        fields.Add(StringTable.a(1501), -8204926)
        fields.Add(StringTable.a(1345), 1)
        conn.av(StringTable.a(1624), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1624)))
        fields.Add(StringTable.a(730), StringTable.a(49205))
        fields.Add(StringTable.a(1501), -3276926)
        fields.Add(StringTable.a(1345), 2)
        conn.av(StringTable.a(1624), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1624)))
        fields.Add(StringTable.a(730), StringTable.a(49184))
        ' -1 is 0xFFFFFFFF, the top of the range, with all four bytes at 255. The first 1571 row
        ' uses the same value.
        fields.Add(StringTable.a(1501), -1)
        fields.Add(StringTable.a(1345), 3)
        conn.av(StringTable.a(1624), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1624)))
        fields.Add(StringTable.a(730), StringTable.a(49247))
        fields.Add(StringTable.a(1501), -6401)
        fields.Add(StringTable.a(1345), 4)
        conn.av(StringTable.a(1624), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1624)))
        fields.Add(StringTable.a(730), StringTable.a(49226))
        ' -101 is 0xFFFFFF9B, which differs from -1 only in the lowest byte (B = 155).
        fields.Add(StringTable.a(1501), -101)
        fields.Add(StringTable.a(1345), 5)
        conn.av(StringTable.a(1624), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1624)))
        fields.Add(StringTable.a(730), StringTable.a(49231))
        fields.Add(StringTable.a(1501), -3296126)
        fields.Add(StringTable.a(1345), 6)
        conn.av(StringTable.a(1624), fields)

        ' Six rows go into 1495, numbered 1 to 6, with colours in the same integer form and range
        ' as 1624.
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1495)))
        fields.Add(StringTable.a(730), StringTable.a(49220))
        fields.Add(StringTable.a(1501), -4921626)
        fields.Add(StringTable.a(1345), 1)
        conn.av(StringTable.a(1495), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1495)))
        fields.Add(StringTable.a(730), StringTable.a(49279))
        ' -6526 reappears in the second 1571 row, so both tables have a row with this 1501 value
        ' at position 2.
        fields.Add(StringTable.a(1501), -6526)
        fields.Add(StringTable.a(1345), 2)
        conn.av(StringTable.a(1495), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1495)))
        fields.Add(StringTable.a(730), StringTable.a(49264))
        ' -3276926 also appears in the second 1624 row, so 1624 and 1495 share this value under
        ' different 730 entries.
        fields.Add(StringTable.a(1501), -3276926)
        fields.Add(StringTable.a(1345), 3)
        conn.av(StringTable.a(1495), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1495)))
        fields.Add(StringTable.a(730), StringTable.a(49257))
        fields.Add(StringTable.a(1501), -3308926)
        fields.Add(StringTable.a(1345), 4)
        conn.av(StringTable.a(1495), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1495)))
        fields.Add(StringTable.a(730), StringTable.a(49249))
        fields.Add(StringTable.a(1501), -126)
        fields.Add(StringTable.a(1345), 5)
        conn.av(StringTable.a(1495), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1495)))
        fields.Add(StringTable.a(730), StringTable.a(49310))
        ' -1381654 is 0xFFEAEAEA, with R, G and B all equal to 234.
        fields.Add(StringTable.a(1501), -1381654)
        fields.Add(StringTable.a(1345), 6)
        conn.av(StringTable.a(1495), fields)

        ' Five rows go into 1588, numbered 1 to 5. Their 1501 values come from ColorPalette.e to
        ' ColorPalette.i through ToArgb rather than from literals, so they follow whatever
        ' ColorPalette returns.
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1588)))
        fields.Add(StringTable.a(730), StringTable.a(11036))
        fields.Add(StringTable.a(1501), ColorPalette.e.ToArgb())
        fields.Add(StringTable.a(1345), 1)
        conn.av(StringTable.a(1588), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1588)))
        fields.Add(StringTable.a(730), StringTable.a(11028))
        fields.Add(StringTable.a(1501), ColorPalette.f.ToArgb())
        fields.Add(StringTable.a(1345), 2)
        conn.av(StringTable.a(1588), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1588)))
        fields.Add(StringTable.a(730), StringTable.a(5048))
        fields.Add(StringTable.a(1501), ColorPalette.g.ToArgb())
        ' This third row, with 1345 set to 3, takes its 1501 value from ColorPalette.g.ToArgb().
        ' It is the 1588 row whose number the 3400 seed row passes to q.b for 3471.
        fields.Add(StringTable.a(1345), 3)
        conn.av(StringTable.a(1588), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1588)))
        fields.Add(StringTable.a(730), StringTable.a(11017))
        fields.Add(StringTable.a(1501), ColorPalette.h.ToArgb())
        fields.Add(StringTable.a(1345), 4)
        conn.av(StringTable.a(1588), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1588)))
        fields.Add(StringTable.a(730), StringTable.a(11021))
        fields.Add(StringTable.a(1501), ColorPalette.i.ToArgb())
        fields.Add(StringTable.a(1345), 5)
        conn.av(StringTable.a(1588), fields)

        ' Six rows go into 1571, numbered 1 to 6. The third row uses the same StringTable entry
        ' for 730 as the sixth 1495 row, and the first row's 1501 value matches the third 1624
        ' row.
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1571)))
        fields.Add(StringTable.a(730), StringTable.a(5043))
        ' This row is numbered 1 and is the one named by q.b(StringTable.a(1571), 1), whose result
        ' fills 3547 in the 3400 row.
        fields.Add(StringTable.a(1501), -1)
        fields.Add(StringTable.a(1345), 1)
        conn.av(StringTable.a(1571), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1571)))
        fields.Add(StringTable.a(730), StringTable.a(49302))
        ' Numbered 2, this row is the one named by q.b(StringTable.a(1571), 2), whose result fills
        ' 3571 in the 3400 row.
        fields.Add(StringTable.a(1501), -6526)
        fields.Add(StringTable.a(1345), 2)
        conn.av(StringTable.a(1571), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1571)))
        fields.Add(StringTable.a(730), StringTable.a(49310))
        fields.Add(StringTable.a(1501), -6566426)
        fields.Add(StringTable.a(1345), 3)
        conn.av(StringTable.a(1571), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1571)))
        fields.Add(StringTable.a(730), StringTable.a(49282))
        fields.Add(StringTable.a(1501), -1657626)
        fields.Add(StringTable.a(1345), 4)
        conn.av(StringTable.a(1571), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1571)))
        fields.Add(StringTable.a(730), StringTable.a(49338))
        fields.Add(StringTable.a(1501), -25726)
        fields.Add(StringTable.a(1345), 5)
        conn.av(StringTable.a(1571), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1571)))
        fields.Add(StringTable.a(730), StringTable.a(11091))
        ' Numbered 6, this row is the one named by q.b(StringTable.a(1571), 6), whose result fills
        ' 3535. -2368549 is 0xFFDBDBDB, with R, G and B all equal to 219.
        fields.Add(StringTable.a(1501), -2368549)
        fields.Add(StringTable.a(1345), 6)
        conn.av(StringTable.a(1571), fields)

        ' This row is added after the 1588 and 1571 rows, and the numbers it passes to q.b match
        ' 1345 values seeded there: 3 for 1588, and 1, 6 and 2 for 1571. Renumbering those rows,
        ' or moving this block above them, changes what these lookups are asked for.
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(3400)))
        ' Which number goes with which column is fixed by these four Add calls, not by the order
        ' in which 1571's rows were added. The column-to-number pairs are 3471 with 1588 row 3,
        ' 3547 with 1571 row 1, 3535 with 1571 row 6, and 3571 with 1571 row 2.
        fields.Add(StringTable.a(3471), q.b(StringTable.a(1588), 3))
        fields.Add(StringTable.a(3547), q.b(StringTable.a(1571), 1))
        fields.Add(StringTable.a(3535), q.b(StringTable.a(1571), 6))
        fields.Add(StringTable.a(3571), q.b(StringTable.a(1571), 2))
        ' Of the five UniqueIdentifier values, only 3557 gets Nothing. Its column is declared with
        ' b(True), as are 3535 and 3571.
        fields.Add(StringTable.a(3557), Nothing)
        ' 3393 and 3445 take StringTable entries 49328 and 50002, and 3484 takes a literal empty
        ' String. All three NVarChar keys therefore hold a String object rather than Nothing.
        fields.Add(StringTable.a(3393), StringTable.a(49328))
        fields.Add(StringTable.a(3445), StringTable.a(50002))
        fields.Add(StringTable.a(3484), "")
        ' The 3400 row has nine keys: the key column, four q.b results, one Nothing and three
        ' strings. It is the only row added to 3400.
        conn.av(StringTable.a(3400), fields)

        ' COLUMNS --------------------------------------------------------
        fields = New Dictionary(Of String, Object)
        ' Twenty-four rows go into 1342, one for each eColumns member listed. 1345 runs from 1 to
        ' 24 in the order added. 1388 runs from 1 to 8 for Name through HideUntil and is 0 for
        ' Flags. From Status on it runs from 9 to 23, one less than 1345 in each row. The 1359
        ' values add up to 2508, ranging from 300 for Name down to 40 for ID.
        fields.Add(StringTable.a(995), q.a(StringTable.a(1342)))
        ' Inside this class the bare name TaskColumns resolves to the overriding method, so
        ' Global. is needed to reach the top-level TaskColumns that holds eColumns. Column 673 is
        ' declared Int in 1342, so these rows carry the enum's underlying numbers, and changing
        ' those numbers changes which entry a stored row refers to.
        fields.Add(StringTable.a(673), Global.TaskColumns.eColumns.Name)
        fields.Add(StringTable.a(730), StringTable.a(32019))
        fields.Add(StringTable.a(1359), 300)
        fields.Add(StringTable.a(1345), 1)
        fields.Add(StringTable.a(1388), 1)
        conn.av(StringTable.a(1342), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1342)))
        fields.Add(StringTable.a(673), Global.TaskColumns.eColumns.Priority)
        fields.Add(StringTable.a(730), StringTable.a(32090))
        ' Each 1342 row adds its keys in the order 995, 673, 730, 1359, 1345, 1388, except the
        ' Flags row, which adds 1388 before 1345. Dictionary lookups by key do not depend on the
        ' order of Add calls.
        fields.Add(StringTable.a(1359), 66)
        fields.Add(StringTable.a(1345), 2)
        fields.Add(StringTable.a(1388), 2)
        conn.av(StringTable.a(1342), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1342)))
        fields.Add(StringTable.a(673), Global.TaskColumns.eColumns.Type)
        fields.Add(StringTable.a(730), StringTable.a(32124))
        fields.Add(StringTable.a(1359), 80)
        fields.Add(StringTable.a(1345), 3)
        fields.Add(StringTable.a(1388), 3)
        conn.av(StringTable.a(1342), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1342)))
        fields.Add(StringTable.a(673), Global.TaskColumns.eColumns.DueDate)
        fields.Add(StringTable.a(730), StringTable.a(32199))
        ' DueDate, StartDate and HideUntil all take 86 for 1359, so that value occurs three times
        ' among the 24 rows.
        fields.Add(StringTable.a(1359), 86)
        fields.Add(StringTable.a(1345), 4)
        fields.Add(StringTable.a(1388), 4)
        conn.av(StringTable.a(1342), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1342)))
        fields.Add(StringTable.a(673), Global.TaskColumns.eColumns.DaysLeft)
        fields.Add(StringTable.a(730), StringTable.a(31745))
        ' DaysLeft takes 58, just below Flags at 59. Only ID (40) and PercentDone (53) are lower.
        fields.Add(StringTable.a(1359), 58)
        fields.Add(StringTable.a(1345), 5)
        fields.Add(StringTable.a(1388), 5)
        conn.av(StringTable.a(1342), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1342)))
        fields.Add(StringTable.a(673), Global.TaskColumns.eColumns.StartDate)
        fields.Add(StringTable.a(730), StringTable.a(32186))
        fields.Add(StringTable.a(1359), 86)
        fields.Add(StringTable.a(1345), 6)
        fields.Add(StringTable.a(1388), 6)
        conn.av(StringTable.a(1342), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1342)))
        fields.Add(StringTable.a(673), Global.TaskColumns.eColumns.CompletionDate)
        fields.Add(StringTable.a(730), StringTable.a(31837))
        fields.Add(StringTable.a(1359), 100)
        fields.Add(StringTable.a(1345), 7)
        fields.Add(StringTable.a(1388), 7)
        conn.av(StringTable.a(1342), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1342)))
        fields.Add(StringTable.a(673), Global.TaskColumns.eColumns.HideUntil)
        fields.Add(StringTable.a(730), StringTable.a(31891))
        fields.Add(StringTable.a(1359), 86)
        fields.Add(StringTable.a(1345), 8)
        fields.Add(StringTable.a(1388), 8)
        conn.av(StringTable.a(1342), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1342)))
        fields.Add(StringTable.a(673), Global.TaskColumns.eColumns.Flags)
        fields.Add(StringTable.a(730), StringTable.a(31965))
        ' Flags keeps a 1359 value like every other row. It differs only in its 1388 value, which
        ' is 0.
        fields.Add(StringTable.a(1359), 59)
        ' Flags is the only row with 0 for 1388. Because of this, 1388 stays one behind 1345 in
        ' every row after it.
        fields.Add(StringTable.a(1388), 0)
        ' 1345 continues unbroken at 9 here, so 1345 alone counts every row from 1 to 24, while
        ' 1388 skips this row.
        fields.Add(StringTable.a(1345), 9)
        conn.av(StringTable.a(1342), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1342)))
        fields.Add(StringTable.a(673), Global.TaskColumns.eColumns.Status)
        fields.Add(StringTable.a(730), StringTable.a(32530))
        fields.Add(StringTable.a(1359), 83)
        fields.Add(StringTable.a(1345), 10)
        ' Status is the first row where 1388 lags 1345, with 9 against 10. The gap of one holds
        ' through the last row.
        fields.Add(StringTable.a(1388), 9)
        conn.av(StringTable.a(1342), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1342)))
        fields.Add(StringTable.a(673), Global.TaskColumns.eColumns.PercentDone)
        fields.Add(StringTable.a(730), StringTable.a(32593))
        fields.Add(StringTable.a(1359), 53)
        fields.Add(StringTable.a(1345), 11)
        fields.Add(StringTable.a(1388), 10)
        conn.av(StringTable.a(1342), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1342)))
        fields.Add(StringTable.a(673), Global.TaskColumns.eColumns.AssignedTo)
        fields.Add(StringTable.a(730), StringTable.a(32661))
        fields.Add(StringTable.a(1359), 116)
        fields.Add(StringTable.a(1345), 12)
        fields.Add(StringTable.a(1388), 11)
        conn.av(StringTable.a(1342), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1342)))
        fields.Add(StringTable.a(673), Global.TaskColumns.eColumns.Context)
        fields.Add(StringTable.a(730), StringTable.a(32711))
        fields.Add(StringTable.a(1359), 95)
        fields.Add(StringTable.a(1345), 13)
        fields.Add(StringTable.a(1388), 12)
        conn.av(StringTable.a(1342), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1342)))
        fields.Add(StringTable.a(673), Global.TaskColumns.eColumns.TimeEstimate)
        fields.Add(StringTable.a(730), StringTable.a(32319))
        fields.Add(StringTable.a(1359), 88)
        fields.Add(StringTable.a(1345), 14)
        fields.Add(StringTable.a(1388), 13)
        conn.av(StringTable.a(1342), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1342)))
        fields.Add(StringTable.a(673), Global.TaskColumns.eColumns.TimeSpent)
        fields.Add(StringTable.a(730), StringTable.a(32375))
        ' TimeSpent and TimeLeft both take 92. TimeEstimate, just before them, takes 88.
        fields.Add(StringTable.a(1359), 92)
        fields.Add(StringTable.a(1345), 15)
        fields.Add(StringTable.a(1388), 14)
        conn.av(StringTable.a(1342), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1342)))
        fields.Add(StringTable.a(673), Global.TaskColumns.eColumns.TimeLeft)
        fields.Add(StringTable.a(730), StringTable.a(32438))
        fields.Add(StringTable.a(1359), 92)
        fields.Add(StringTable.a(1345), 16)
        fields.Add(StringTable.a(1388), 15)
        conn.av(StringTable.a(1342), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1342)))
        fields.Add(StringTable.a(673), Global.TaskColumns.eColumns.CreationDate)
        fields.Add(StringTable.a(730), StringTable.a(32506))
        fields.Add(StringTable.a(1359), 85)
        fields.Add(StringTable.a(1345), 17)
        fields.Add(StringTable.a(1388), 16)
        conn.av(StringTable.a(1342), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1342)))
        fields.Add(StringTable.a(673), Global.TaskColumns.eColumns.ChangeDate)
        fields.Add(StringTable.a(730), StringTable.a(257))
        fields.Add(StringTable.a(1359), 119)
        fields.Add(StringTable.a(1345), 18)
        fields.Add(StringTable.a(1388), 17)
        conn.av(StringTable.a(1342), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1342)))
        fields.Add(StringTable.a(673), Global.TaskColumns.eColumns.Reminder)
        fields.Add(StringTable.a(730), StringTable.a(323))
        fields.Add(StringTable.a(1359), 130)
        fields.Add(StringTable.a(1345), 19)
        fields.Add(StringTable.a(1388), 18)
        conn.av(StringTable.a(1342), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1342)))
        fields.Add(StringTable.a(673), Global.TaskColumns.eColumns.Recurrence)
        fields.Add(StringTable.a(730), StringTable.a(385))
        fields.Add(StringTable.a(1359), 175)
        fields.Add(StringTable.a(1345), 20)
        fields.Add(StringTable.a(1388), 19)
        conn.av(StringTable.a(1342), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1342)))
        fields.Add(StringTable.a(673), Global.TaskColumns.eColumns.NotesPreview)
        fields.Add(StringTable.a(730), StringTable.a(507))
        fields.Add(StringTable.a(1359), 101)
        fields.Add(StringTable.a(1345), 21)
        fields.Add(StringTable.a(1388), 20)
        conn.av(StringTable.a(1342), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1342)))
        fields.Add(StringTable.a(673), Global.TaskColumns.eColumns.ID)
        fields.Add(StringTable.a(730), StringTable.a(6))
        ' ID takes 40, the smallest 1359 value among the 24 rows.
        fields.Add(StringTable.a(1359), 40)
        fields.Add(StringTable.a(1345), 22)
        fields.Add(StringTable.a(1388), 21)
        conn.av(StringTable.a(1342), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1342)))
        fields.Add(StringTable.a(673), Global.TaskColumns.eColumns.ToDoList)
        fields.Add(StringTable.a(730), StringTable.a(34))
        fields.Add(StringTable.a(1359), 130)
        fields.Add(StringTable.a(1345), 23)
        fields.Add(StringTable.a(1388), 22)
        conn.av(StringTable.a(1342), fields)
        fields = New Dictionary(Of String, Object)
        fields.Add(StringTable.a(995), q.a(StringTable.a(1342)))
        fields.Add(StringTable.a(673), Global.TaskColumns.eColumns.ToDoListFullPath)
        fields.Add(StringTable.a(730), StringTable.a(111))
        fields.Add(StringTable.a(1359), 188)
        fields.Add(StringTable.a(1345), 24)
        fields.Add(StringTable.a(1388), 23)
        conn.av(StringTable.a(1342), fields)

        ' CUSTOM MENUS -----------------------------------------------------------
        fields = New Dictionary(Of String, Object)
        ' This is the only row added to 1484.
        fields.Add(StringTable.a(995), q.a(StringTable.a(1484)))
        ' 1522 is a plain Int and takes the Integer -1 here. With 1514 and the key, this row has
        ' three keys, and 1506 has none.
        fields.Add(StringTable.a(1522), -1)
        ' Guid.NewGuid gives a different value on each run, so two databases built by this step do
        ' not share their 1514 value.
        fields.Add(StringTable.a(1514), Guid.NewGuid())
        ' 1484 receives only this one row, so its single 1514 value is the Guid generated just
        ' above.
        conn.av(StringTable.a(1484), fields)

        fields = New Dictionary(Of String, Object)
        ' The row for 4192 has two keys: the key column from q.a and 4242.
        fields.Add(StringTable.a(995), q.a(StringTable.a(4192)))
        ' Like 3557 above, 4242 is added as Nothing, and its column is declared with b(True) and
        ' no a(...) call.
        fields.Add(StringTable.a(4242), Nothing)
        ' This is the final write. If an earlier Add or conn.av call throws, the rows after it,
        ' including this one, are never written, and this method does not undo rows already passed
        ' to conn.av.
        conn.av(StringTable.a(4192), fields)

    End Sub

#End Region

End Class
