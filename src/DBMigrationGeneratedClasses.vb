' Defines a chain of schema migration steps, each a MigrationStep that moves the schema up one
' version. Each class's VersionFrom and VersionTo return new SchemaVersion objects one number
' apart, and together the classes run without a gap from 35 to 67. Each ApplyChanges override
' changes the DatabaseSchema it receives. It either creates or alters tables, columns and indexes
' through StringTable.GetString name lookups, or hands the same builder to a shared DataMigrator
' routine, or both. No step keeps any state; the builder passed in is the only thing they share.
' Within a step the calls run top to bottom, so a DataMigrator call placed between column
' additions and drops sees the added columns and still sees the columns about to be dropped.
#Region "Generated classes"
''' <summary>
''' EditorBrowsable(Never) only hides the class from IntelliSense listings and has no effect at run
''' time, and Friend keeps it inside the assembly. This step changes the type of column 5561 of
''' table 632 to Bit.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
Friend Class Upgrade35To36

	Inherits MigrationStep
	''' <summary>
	''' Each class's VersionFrom equals the VersionTo of the class before it, and that keeps the
	''' chain unbroken from 35 to 67. Each Get builds a new SchemaVersion on every call instead of
	''' returning a stored one.
	''' </summary>
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(35)
		End Get
	End Property
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(36)
		End Get
	End Property
	Protected Overrides Sub ApplyChanges(ByVal builder As DatabaseSchema, ByVal Helper As IMigrationLog)
        ' DirectCast raises InvalidCastException when the runtime object is not a TableBuilder, so
        ' every step that casts needs the schema it is given to be one. Arguments here are Bit,
        ' False, entry 16984, True and Nothing, in that order.
        Call DirectCast(builder, TableBuilder).AlterColumnType(StringTable.GetString(632), StringTable.GetString(5561), VistaDB.VistaDBType.Bit, False, StringTable.GetString(16984), True, Nothing)
	End Sub

End Class

''' <summary>
''' Second of two back-to-back AlterColumnType steps on table 632, one version apart.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class Upgrade36To37

	Inherits MigrationStep
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(36)
		End Get
	End Property
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(37)
		End Get
	End Property
	Protected Overrides Sub ApplyChanges(ByVal builder As DatabaseSchema, ByVal Helper As IMigrationLog)
        ' The argument shape matches the 35-to-36 step exactly, and only the column entry differs
        ' (2448 here against 5561 there). Both columns end up as Bit with the same default entry.
        Call DirectCast(builder, TableBuilder).AlterColumnType(StringTable.GetString(632), StringTable.GetString(2448), VistaDB.VistaDBType.Bit, False, StringTable.GetString(16984), True, Nothing)
	End Sub

End Class

''' <summary>
''' Adds one Bit column, 5548, to table 1713.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class Upgrade37To38

	Inherits MigrationStep
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(37)
		End Get
	End Property
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(38)
		End Get
	End Property
	Protected Overrides Sub ApplyChanges(ByVal builder As DatabaseSchema, ByVal Helper As IMigrationLog)
        ' The last argument is True, as in the 39-to-40 step and the first call of the 56-to-57
        ' step. Every other AddColumn call in the chain passes False in that position.
        Call DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(1713), StringTable.GetString(5548), VistaDB.VistaDBType.Bit, False, StringTable.GetString(16984), False, True)
	End Sub

End Class

''' <summary>
''' Removes one column from each of tables 583 and 632.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class Upgrade38To39
    Inherits MigrationStep
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(38)
		End Get
	End Property
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(39)
		End Get
	End Property
	Protected Overrides Sub ApplyChanges(ByVal builder As DatabaseSchema, ByVal Helper As IMigrationLog)
        ' DropColumn, like CreateTable and CreateIndex, is called on the DatabaseSchema reference
        ' directly. Only AddColumn and AlterColumnType go through the TableBuilder cast. The two
        ' drops are on different tables and do not depend on each other.
        builder.DropColumn(StringTable.GetString(583), StringTable.GetString(5590))
        builder.DropColumn(StringTable.GetString(632), StringTable.GetString(5624))
	End Sub

End Class

''' <summary>
''' Adds the Int column 5603 to table 3400. Later steps (55 to 56 and 60 to 61) add more columns to
''' that same table.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class Upgrade39To40
    Inherits MigrationStep
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(39)
		End Get
	End Property
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(40)
		End Get
	End Property
	Protected Overrides Sub ApplyChanges(ByVal builder As DatabaseSchema, ByVal Helper As IMigrationLog)
        ' Uses the same trailing False, entry 16984, False, True arguments as the Bit column added
        ' in the 37-to-38 step, here with type Int.
        Call DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(3400), StringTable.GetString(5603), VistaDB.VistaDBType.Int, False, StringTable.GetString(16984), False, True)
	End Sub

End Class

''' <summary>
''' Creates table 5142 and gives it its six initial columns.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class Upgrade40To41
    Inherits MigrationStep
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(40)
		End Get
	End Property
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(41)
		End Get
    End Property
    Protected Overrides Sub ApplyChanges(ByVal builder As DatabaseSchema, ByVal Helper As IMigrationLog)
        ' Runs first, so that the six AddColumn calls below, all aimed at table 5142, target a
        ' table this step has just created.
        builder.CreateTable(StringTable.GetString(5142))
        ' The first five columns pass Nothing as the default argument and False in the flag
        ' positions, and differ only in name and type (NVarChar, Int, Image, Int, Int).
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(5142), StringTable.GetString(730), VistaDB.VistaDBType.NVarChar, False, Nothing, False, False)
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(5142), StringTable.GetString(5127), VistaDB.VistaDBType.Int, False, Nothing, False, False)
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(5142), StringTable.GetString(572), VistaDB.VistaDBType.Image, False, Nothing, False, False)
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(5142), StringTable.GetString(561), VistaDB.VistaDBType.Int, False, Nothing, False, False)
        ' Column 2766 is added here as Int. The very next step, 41 to 42, changes it to NVarChar.
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(5142), StringTable.GetString(2766), VistaDB.VistaDBType.Int, False, Nothing, False, False)
        ' This is the only column of the new table given default entry 16984, and True in the
        ' sixth position.
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(5142), StringTable.GetString(591), VistaDB.VistaDBType.Bit, False, StringTable.GetString(16984), True, False)
    End Sub

End Class

''' <summary>
''' A one-line type change on the table created in the previous step.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class Upgrade41To42
    Inherits MigrationStep
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(41)
		End Get
	End Property
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(42)
		End Get
	End Property
	Protected Overrides Sub ApplyChanges(ByVal builder As DatabaseSchema, ByVal Helper As IMigrationLog)
        ' Changes column 2766 of table 5142 from the Int it was given in the 40-to-41 step to
        ' NVarChar. It passes Nothing for the default and the last argument, unlike the Bit
        ' changes in the 35-to-37 steps.
        DirectCast(builder, TableBuilder).AlterColumnType(StringTable.GetString(5142), StringTable.GetString(2766), VistaDB.VistaDBType.NVarChar, False, Nothing, False, Nothing)
	End Sub

End Class

''' <summary>
''' Adds two Int columns and then runs a DataMigrator routine over the result.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class Upgrade42To43
    Inherits MigrationStep
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(42)
		End Get
	End Property
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(43)
		End Get
	End Property
    ''' <summary>
    ''' The log parameter is named DBHelper from here on and Helper before; only the name differs,
    ''' the type is the same IMigrationLog.
    ''' </summary>
    Protected Overrides Sub ApplyChanges(ByVal builder As DatabaseSchema, ByVal DBHelper As IMigrationLog)
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(583), StringTable.GetString(5176), VistaDB.VistaDBType.Int, False, StringTable.GetString(16984), False, False)
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(632), StringTable.GetString(5153), VistaDB.VistaDBType.Int, False, StringTable.GetString(16984), False, False)

        ' Runs after both AddColumn calls, so columns 5176 on table 583 and 5153 on table 632
        ' already exist when ApplyPrimary receives the builder.
        DataMigrator.ApplyPrimary(builder)
    End Sub

End Class

''' <summary>
''' Adds column 1501 to table 1624. The next step repeats it on three more tables.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class Upgrade43To44
    Inherits MigrationStep
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(43)
		End Get
	End Property
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(44)
		End Get
	End Property
    Protected Overrides Sub ApplyChanges(ByVal builder As DatabaseSchema, ByVal DBHelper As IMigrationLog)
        ' The default argument here is entry 5205 rather than the 16984 used by most Int and Bit
        ' columns in this chain.
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(1624), StringTable.GetString(1501), VistaDB.VistaDBType.Int, False, StringTable.GetString(5205), False, False)
    End Sub

End Class

''' <summary>
''' Extends the 43-to-44 change to tables 1495, 1461 and 1571, with identical arguments.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class Upgrade44To45
    Inherits MigrationStep
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(44)
		End Get
	End Property
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(45)
		End Get
	End Property
    Protected Overrides Sub ApplyChanges(ByVal builder As DatabaseSchema, ByVal DBHelper As IMigrationLog)
        ' The three calls differ only in the table entry. After this step column 1501 exists on
        ' four tables, each with default entry 5205.
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(1495), StringTable.GetString(1501), VistaDB.VistaDBType.Int, False, StringTable.GetString(5205), False, False)
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(1461), StringTable.GetString(1501), VistaDB.VistaDBType.Int, False, StringTable.GetString(5205), False, False)
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(1571), StringTable.GetString(1501), VistaDB.VistaDBType.Int, False, StringTable.GetString(5205), False, False)
    End Sub
End Class

''' <summary>
''' Makes no schema change of its own; all its work happens inside DataMigrator.ApplySecondary.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class Upgrade45To46
    Inherits MigrationStep

    ''' <summary>
    ''' From this class on, ApplyChanges is declared before the two version properties. Member order
    ''' in a VB class has no effect on behavior.
    ''' </summary>
    Protected Overrides Sub ApplyChanges(ByVal builder As DatabaseSchema, ByVal DBHelper As IMigrationLog)
        DataMigrator.ApplySecondary(builder)
    End Sub

    Public Overrides ReadOnly Property VersionFrom As SchemaVersion
        Get
            Return New SchemaVersion(45)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo As SchemaVersion
        Get
            Return New SchemaVersion(46)
        End Get
    End Property
End Class

''' <summary>
''' Another step with no direct schema calls, only a DataMigrator routine on the builder.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class Upgrade46To47
    Inherits MigrationStep

    Protected Overrides Sub ApplyChanges(ByVal builder As DatabaseSchema, ByVal DBHelper As IMigrationLog)
        ' Receives the builder as it stands at version 46, after the 45-to-46 step's
        ' ApplySecondary call.
        DataMigrator.SaveNextVersion(builder)
    End Sub

    Public Overrides ReadOnly Property VersionFrom As SchemaVersion
        Get
            Return New SchemaVersion(46)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo As SchemaVersion
        Get
            Return New SchemaVersion(47)
        End Get
    End Property
End Class

''' <summary>
''' Adds the Int column 5192 to table 632.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class Upgrade47To48
    Inherits MigrationStep

    Protected Overrides Sub ApplyChanges(ByVal builder As DatabaseSchema, ByVal DBHelper As IMigrationLog)
        ' Same argument shape as the Int columns added in the 42-to-43 step: not flagged in the
        ' fourth position, with default entry 16984.
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(632), StringTable.GetString(5192), VistaDB.VistaDBType.Int, False, StringTable.GetString(16984), False, False)
    End Sub

    Public Overrides ReadOnly Property VersionFrom As SchemaVersion
        Get
            Return New SchemaVersion(47)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo As SchemaVersion
        Get
            Return New SchemaVersion(48)
        End Get
    End Property
End Class

''' <summary>
''' Adds a DateTime column, 5240, to table 632.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class Upgrade48To49
    Inherits MigrationStep

    Protected Overrides Sub ApplyChanges(ByVal builder As DatabaseSchema, ByVal DBHelper As IMigrationLog)
        ' The first call in the chain to pass True in the fourth position with default entry 5278.
        ' Later DateTime columns in the 55-to-56, 59-to-60 and 60-to-61 steps repeat that
        ' combination.
        Call DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(632), StringTable.GetString(5240), VistaDB.VistaDBType.DateTime, True, StringTable.GetString(5278), False, False)
    End Sub

    Public Overrides ReadOnly Property VersionFrom As SchemaVersion
        Get
            Return New SchemaVersion(48)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo As SchemaVersion
        Get
            Return New SchemaVersion(49)
        End Get
    End Property
End Class

''' <summary>
''' Adds one column to table 4396, runs a DataMigrator routine, then drops four other columns from
''' the same table.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class Upgrade49To50
    Inherits MigrationStep

    Protected Overrides Sub ApplyChanges(ByVal builder As DatabaseSchema, ByVal DBHelper As IMigrationLog)
        ' Bit column 5267 is added before ApplyRecordSet runs, so the routine sees it in the
        ' builder.
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(4396), StringTable.GetString(5267), VistaDB.VistaDBType.Bit, False, StringTable.GetString(16984), False, False)
        ' Sits before the four drops, so columns 5259, 5255, 5305 and 5297 are still present while
        ' ApplyRecordSet runs. Moving the drops above this call would remove them first.
        DataMigrator.ApplyRecordSet(builder)
        ' The four drops all target table 4396 and run one after another.
        builder.DropColumn(StringTable.GetString(4396), StringTable.GetString(5259))
        builder.DropColumn(StringTable.GetString(4396), StringTable.GetString(5255))
        builder.DropColumn(StringTable.GetString(4396), StringTable.GetString(5305))
        builder.DropColumn(StringTable.GetString(4396), StringTable.GetString(5297))
    End Sub

    Public Overrides ReadOnly Property VersionFrom As SchemaVersion
        Get
            Return New SchemaVersion(49)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo As SchemaVersion
        Get
            Return New SchemaVersion(50)
        End Get
    End Property
End Class

''' <summary>
''' Adds the Int column 4431 to table 4396, which lost four columns in the previous step.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class Upgrade50To51
    Inherits MigrationStep

    Protected Overrides Sub ApplyChanges(ByVal builder As DatabaseSchema, ByVal DBHelper As IMigrationLog)
        ' Uses the same arguments as most Int additions: False, entry 16984, False, False.
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(4396), StringTable.GetString(4431), VistaDB.VistaDBType.Int, False, StringTable.GetString(16984), False, False)
    End Sub

    Public Overrides ReadOnly Property VersionFrom As SchemaVersion
        Get
            Return New SchemaVersion(50)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo As SchemaVersion
        Get
            Return New SchemaVersion(51)
        End Get
    End Property
End Class

''' <summary>
''' Adds two Bit columns to table 632 with identical settings.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class Upgrade51To52
    Inherits MigrationStep

    Protected Overrides Sub ApplyChanges(ByVal builder As DatabaseSchema, ByVal DBHelper As IMigrationLog)
        ' The two calls differ only in column entry (2270 and 5281).
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(632), StringTable.GetString(2270), VistaDB.VistaDBType.Bit, False, StringTable.GetString(16984), False, False)
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(632), StringTable.GetString(5281), VistaDB.VistaDBType.Bit, False, StringTable.GetString(16984), False, False)
    End Sub

    Public Overrides ReadOnly Property VersionFrom As SchemaVersion
        Get
            Return New SchemaVersion(51)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo As SchemaVersion
        Get
            Return New SchemaVersion(52)
        End Get
    End Property
End Class

''' <summary>
''' Makes no schema change of its own; the step is a call into DataMigrator.ValidateVersion.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class Upgrade52To53
    Inherits MigrationStep

    Protected Overrides Sub ApplyChanges(ByVal builder As DatabaseSchema, ByVal DBHelper As IMigrationLog)
        ' The Call keyword just invokes the routine.
        Call DataMigrator.ValidateVersion(builder)
    End Sub

    Public Overrides ReadOnly Property VersionFrom As SchemaVersion
        Get
            Return New SchemaVersion(52)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo As SchemaVersion
        Get
            Return New SchemaVersion(53)
        End Get
    End Property
End Class

''' <summary>
''' Adds the same Int column, 5315, to eight tables with identical settings.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class Upgrade53To54
    Inherits MigrationStep

    Protected Overrides Sub ApplyChanges(ByVal builder As DatabaseSchema, ByVal DBHelper As IMigrationLog)
        ' Tables 583, 632, 1624, 1495, 1461, 1588, 1571 and 1713 each get column 5315 with default
        ' entry 16984. The 61-to-62 step later adds it to table 4396 too.
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(583), StringTable.GetString(5315), VistaDB.VistaDBType.Int, False, StringTable.GetString(16984), False, False)
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(632), StringTable.GetString(5315), VistaDB.VistaDBType.Int, False, StringTable.GetString(16984), False, False)
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(1624), StringTable.GetString(5315), VistaDB.VistaDBType.Int, False, StringTable.GetString(16984), False, False)
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(1495), StringTable.GetString(5315), VistaDB.VistaDBType.Int, False, StringTable.GetString(16984), False, False)
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(1461), StringTable.GetString(5315), VistaDB.VistaDBType.Int, False, StringTable.GetString(16984), False, False)
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(1588), StringTable.GetString(5315), VistaDB.VistaDBType.Int, False, StringTable.GetString(16984), False, False)
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(1571), StringTable.GetString(5315), VistaDB.VistaDBType.Int, False, StringTable.GetString(16984), False, False)
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(1713), StringTable.GetString(5315), VistaDB.VistaDBType.Int, False, StringTable.GetString(16984), False, False)
    End Sub

    Public Overrides ReadOnly Property VersionFrom As SchemaVersion
        Get
            Return New SchemaVersion(53)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo As SchemaVersion
        Get
            Return New SchemaVersion(54)
        End Get
    End Property
End Class

''' <summary>
''' Creates table 5369 with four columns.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class Upgrade54To55
    Inherits MigrationStep

    Protected Overrides Sub ApplyChanges(ByVal builder As DatabaseSchema, ByVal DBHelper As IMigrationLog)
        ' Created before its columns are added. The 56-to-57 step later adds column 5967 to this
        ' table.
        builder.CreateTable(StringTable.GetString(5369))
        ' None of the four columns passes a default; each uses Nothing in that position.
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(5369), StringTable.GetString(1206), VistaDB.VistaDBType.NVarChar, False, Nothing, False, False)
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(5369), StringTable.GetString(1197), VistaDB.VistaDBType.NVarChar, False, Nothing, False, False)
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(5369), StringTable.GetString(5355), VistaDB.VistaDBType.Int, False, Nothing, False, False)
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(5369), StringTable.GetString(5346), VistaDB.VistaDBType.DateTime, False, Nothing, False, False)
    End Sub

    Public Overrides ReadOnly Property VersionFrom As SchemaVersion
        Get
            Return New SchemaVersion(54)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo As SchemaVersion
        Get
            Return New SchemaVersion(55)
        End Get
    End Property
End Class

''' <summary>
''' Adds four columns to table 3400, then runs a DataMigrator routine that sees them.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class Upgrade55To56
    Inherits MigrationStep

    Protected Overrides Sub ApplyChanges(ByVal builder As DatabaseSchema, ByVal DBHelper As IMigrationLog)
        ' The four new columns are Bit, Int, DateTime and NVarChar. The 60-to-61 step adds a set
        ' of the same four types, plus one more NVarChar, to this same table.
        Call DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(3400), StringTable.GetString(5906), VistaDB.VistaDBType.Bit, False, StringTable.GetString(16984), False, False)
        Call DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(3400), StringTable.GetString(5896), VistaDB.VistaDBType.Int, False, StringTable.GetString(16984), False, False)
        ' DateTime column with True in the fourth position and default entry 5278, the same
        ' pairing first used in the 48-to-49 step.
        Call DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(3400), StringTable.GetString(5951), VistaDB.VistaDBType.DateTime, True, StringTable.GetString(5278), False, False)
        ' NVarChar column with default entry 5976. The 60-to-61 step uses the same entry for its
        ' NVarChar columns.
        Call DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(3400), StringTable.GetString(5928), VistaDB.VistaDBType.NVarChar, False, StringTable.GetString(5976), False, False)
        ' Runs only after all four AddColumn calls, so ApplyTagUpdate receives a builder that
        ' already has the new columns on table 3400.
        Call DataMigrator.ApplyTagUpdate(builder)
    End Sub

    Public Overrides ReadOnly Property VersionFrom As SchemaVersion
        Get
            Return New SchemaVersion(55)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo As SchemaVersion
        Get
            Return New SchemaVersion(56)
        End Get
    End Property
End Class

''' <summary>
''' Creates table 5983 and also extends table 5369, which was created in the 54-to-55 step.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class Upgrade56To57
    Inherits MigrationStep

    Protected Overrides Sub ApplyChanges(ByVal builder As DatabaseSchema, ByVal DBHelper As IMigrationLog)
        ' Table 5983 is created first, but the first AddColumn call below targets table 5369, not
        ' the new table.
        builder.CreateTable(StringTable.GetString(5983))

        ' Adds Int column 5967 to table 5369 with True in the last position; the rest of this step
        ' passes False there.
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(5369), StringTable.GetString(5967), VistaDB.VistaDBType.Int, False, StringTable.GetString(16984), False, True)
        ' Table 5983 gets columns 1206 and 5355, which table 5369 also has, plus 5967, matching
        ' the column just added to 5369.
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(5983), StringTable.GetString(1206), VistaDB.VistaDBType.NVarChar, False, Nothing, False, False)
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(5983), StringTable.GetString(5355), VistaDB.VistaDBType.Int, False, Nothing, False, False)
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(5983), StringTable.GetString(5967), VistaDB.VistaDBType.Int, False, Nothing, False, False)
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(5983), StringTable.GetString(6009), VistaDB.VistaDBType.DateTime, False, Nothing, False, False)
        ' The Bit column 5999 is the only column of table 5983 given default entry 16984.
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(5983), StringTable.GetString(5999), VistaDB.VistaDBType.Bit, False, StringTable.GetString(16984), False, False)
    End Sub

    Public Overrides ReadOnly Property VersionFrom As SchemaVersion
        Get
            Return New SchemaVersion(56)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo As SchemaVersion
        Get
            Return New SchemaVersion(57)
        End Get
    End Property
End Class

''' <summary>
''' Adds two indexes to table 632.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class Upgrade57To58
    Inherits MigrationStep

    Protected Overrides Sub ApplyChanges(ByVal builder As DatabaseSchema, ByVal DBHelper As IMigrationLog)
        ' Both CreateIndex calls pass entry 1292 as their second argument and differ in the first
        ' (no wait) in the third argument (6044 and 6019). The arguments go to
        ' DatabaseSchema.CreateIndex exactly as looked up.
        builder.CreateIndex(StringTable.GetString(632), StringTable.GetString(1292), StringTable.GetString(6044))
        builder.CreateIndex(StringTable.GetString(632), StringTable.GetString(2160), StringTable.GetString(6019))
    End Sub

    Public Overrides ReadOnly Property VersionFrom As SchemaVersion
        Get
            Return New SchemaVersion(57)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo As SchemaVersion
        Get
            Return New SchemaVersion(58)
        End Get
    End Property
End Class

''' <summary>
''' Adds one index to table 4396.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class Upgrade58To59
    Inherits MigrationStep

    Protected Overrides Sub ApplyChanges(ByVal builder As DatabaseSchema, ByVal DBHelper As IMigrationLog)
        ' Uses the same second argument, 1292, as the two indexes on table 632 in the previous
        ' step, with its own third argument, 6064.
        builder.CreateIndex(StringTable.GetString(4396), StringTable.GetString(1292), StringTable.GetString(6064))
    End Sub

    Public Overrides ReadOnly Property VersionFrom As SchemaVersion
        Get
            Return New SchemaVersion(58)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo As SchemaVersion
        Get
            Return New SchemaVersion(59)
        End Get
    End Property
End Class

''' <summary>
''' Adds the DateTime column 1292 to seven tables with identical settings.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class Upgrade59To60
    Inherits MigrationStep

    Protected Overrides Sub ApplyChanges(ByVal builder As DatabaseSchema, ByVal DBHelper As IMigrationLog)
        ' Each call uses True in the fourth position and default entry 5278. The seven tables are
        ' the same as those in the 53-to-54 step, minus table 1713.
        Call DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(583), StringTable.GetString(1292), VistaDB.VistaDBType.DateTime, True, StringTable.GetString(5278), False, False)
        Call DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(632), StringTable.GetString(1292), VistaDB.VistaDBType.DateTime, True, StringTable.GetString(5278), False, False)
        Call DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(1624), StringTable.GetString(1292), VistaDB.VistaDBType.DateTime, True, StringTable.GetString(5278), False, False)
        Call DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(1495), StringTable.GetString(1292), VistaDB.VistaDBType.DateTime, True, StringTable.GetString(5278), False, False)
        Call DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(1461), StringTable.GetString(1292), VistaDB.VistaDBType.DateTime, True, StringTable.GetString(5278), False, False)
        Call DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(1588), StringTable.GetString(1292), VistaDB.VistaDBType.DateTime, True, StringTable.GetString(5278), False, False)
        Call DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(1571), StringTable.GetString(1292), VistaDB.VistaDBType.DateTime, True, StringTable.GetString(5278), False, False)
    End Sub

    Public Overrides ReadOnly Property VersionFrom As SchemaVersion
        Get
            Return New SchemaVersion(59)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo As SchemaVersion
        Get
            Return New SchemaVersion(60)
        End Get
    End Property
End Class

''' <summary>
''' Adds five columns to table 3400, following the pattern of the 55-to-56 step.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class Upgrade60To61
    Inherits MigrationStep

    Protected Overrides Sub ApplyChanges(ByVal builder As DatabaseSchema, ByVal DBHelper As IMigrationLog)
        ' Bit and Int columns with default entry 16984, then a DateTime column with True and entry
        ' 5278.
        Call DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(3400), StringTable.GetString(6107), VistaDB.VistaDBType.Bit, False, StringTable.GetString(16984), False, False)
        Call DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(3400), StringTable.GetString(6100), VistaDB.VistaDBType.Int, False, StringTable.GetString(16984), False, False)
        Call DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(3400), StringTable.GetString(6137), VistaDB.VistaDBType.DateTime, True, StringTable.GetString(5278), False, False)
        ' Both NVarChar columns, 6116 and 5695, use default entry 5976.
        Call DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(3400), StringTable.GetString(6116), VistaDB.VistaDBType.NVarChar, False, StringTable.GetString(5976), False, False)
        Call DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(3400), StringTable.GetString(5695), VistaDB.VistaDBType.NVarChar, False, StringTable.GetString(5976), False, False)
    End Sub

    Public Overrides ReadOnly Property VersionFrom As SchemaVersion
        Get
            Return New SchemaVersion(60)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo As SchemaVersion
        Get
            Return New SchemaVersion(61)
        End Get
    End Property
End Class

''' <summary>
''' Adds column 5315 to table 4396, with the same arguments the 53-to-54 step used for eight other
''' tables.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class Upgrade61To62
    Inherits MigrationStep

    Protected Overrides Sub ApplyChanges(ByVal builder As DatabaseSchema, ByVal DBHelper As IMigrationLog)
        ' After this step column 5315 exists on nine tables in all.
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(4396), StringTable.GetString(5315), VistaDB.VistaDBType.Int, False, StringTable.GetString(16984), False, False)
    End Sub

    Public Overrides ReadOnly Property VersionFrom As SchemaVersion
        Get
            Return New SchemaVersion(61)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo As SchemaVersion
        Get
            Return New SchemaVersion(62)
        End Get
    End Property
End Class

''' <summary>
''' Makes no schema change of its own; the step is a call into DataMigrator.ApplyAudit.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class Upgrade62To63
    Inherits MigrationStep

    Protected Overrides Sub ApplyChanges(ByVal builder As DatabaseSchema, ByVal DBHelper As IMigrationLog)
        Call DataMigrator.ApplyAudit(builder)
    End Sub

    Public Overrides ReadOnly Property VersionFrom As SchemaVersion
        Get
            Return New SchemaVersion(62)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo As SchemaVersion
        Get
            Return New SchemaVersion(63)
        End Get
    End Property
End Class

''' <summary>
''' Adds an Image column to each of tables 583 and 632, runs a DataMigrator routine, then drops one
''' older column from each of the same tables.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class Upgrade63To64
    Inherits MigrationStep

    Protected Overrides Sub ApplyChanges(ByVal builder As DatabaseSchema, ByVal DBHelper As IMigrationLog)
        ' Image columns with True in the fourth position and Nothing as the default, a combination
        ' not used by any other step.
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(583), StringTable.GetString(2335), VistaDB.VistaDBType.Image, True, Nothing, False, False)
        DirectCast(builder, TableBuilder).AddColumn(StringTable.GetString(632), StringTable.GetString(2089), VistaDB.VistaDBType.Image, True, Nothing, False, False)

        ' Placed between the additions and the drops: columns 2335 and 2089 already exist, and
        ' columns 5716 and 5709 are still present, while ApplyRollup runs.
        Call DataMigrator.ApplyRollup(builder)

        ' The drops come last, so nothing after ApplyRollup in this step reads the dropped
        ' columns.
        builder.DropColumn(StringTable.GetString(583), StringTable.GetString(5716))
        builder.DropColumn(StringTable.GetString(632), StringTable.GetString(5709))
    End Sub

    Public Overrides ReadOnly Property VersionFrom As SchemaVersion
        Get
            Return New SchemaVersion(63)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo As SchemaVersion
        Get
            Return New SchemaVersion(64)
        End Get
    End Property
End Class

''' <summary>
''' Makes no schema change of its own; the step is a call into DataMigrator.ApplyExpiry.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class Upgrade64To65
    Inherits MigrationStep

    Protected Overrides Sub ApplyChanges(ByVal builder As DatabaseSchema, ByVal DBHelper As IMigrationLog)
        DataMigrator.ApplyExpiry(builder)
    End Sub

    Public Overrides ReadOnly Property VersionFrom As SchemaVersion
        Get
            Return New SchemaVersion(64)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo As SchemaVersion
        Get
            Return New SchemaVersion(65)
        End Get
    End Property
End Class

''' <summary>
''' Makes no schema change of its own; the step is a call into DataMigrator.NoOpCb, which still
''' advances the version from 65 to 66.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class Upgrade65To66
    Inherits MigrationStep

    Protected Overrides Sub ApplyChanges(ByVal builder As DatabaseSchema, ByVal DBHelper As IMigrationLog)
        DataMigrator.NoOpCb(builder)
    End Sub

    Public Overrides ReadOnly Property VersionFrom As SchemaVersion
        Get
            Return New SchemaVersion(65)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo As SchemaVersion
        Get
            Return New SchemaVersion(66)
        End Get
    End Property
End Class

''' <summary>
''' Runs a DataMigrator routine and then drops one column from table 632.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class Upgrade66To67
    Inherits MigrationStep

    Protected Overrides Sub ApplyChanges(ByVal builder As DatabaseSchema, ByVal DBHelper As IMigrationLog)
        ' ApplyIndexSync runs before the drop, so column 5755 is still on table 632 when the
        ' routine receives the builder.
        DataMigrator.ApplyIndexSync(builder)
        builder.DropColumn(StringTable.GetString(632), StringTable.GetString(5755))
    End Sub

    Public Overrides ReadOnly Property VersionFrom As SchemaVersion
        Get
            Return New SchemaVersion(66)
        End Get
    End Property

    Public Overrides ReadOnly Property VersionTo As SchemaVersion
        Get
            ' 67 is the highest version reached by the classes in this region.
            Return New SchemaVersion(67)
        End Get
    End Property
End Class
#End Region
