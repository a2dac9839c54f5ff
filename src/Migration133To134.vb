' Advances the schema from 133 to 134 by adding VarChar and Float columns to six tables; no log
' note is made and no data pass runs. Table 3400 receives sixteen of the columns and table 632
' six.
Imports VistaDB

<System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
Class Migration133To134
	Inherits CatalogSchemaUpgradeStep
	''' <summary>
	''' The version this update applies to.
	''' </summary>
	Public Overrides ReadOnly Property VersionFrom() As SchemaVersion
		Get
			Return New SchemaVersion(133)
		End Get
	End Property

	''' <summary>
	''' The version this update updates the database to.
	''' </summary>
	Public Overrides ReadOnly Property VersionTo() As SchemaVersion
		Get
			Return New SchemaVersion(134)
		End Get
	End Property

	Protected Overrides Sub ApplySchemaChanges(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
		' The fourth argument is True here. It is False only for the first two columns on table
		' 632 and the first two on table 3400.
		editor.AddColumn(StringTable.Get(583), StringTable.Get(696), VistaDBType.VarChar, True, Nothing, True, Nothing)
		editor.AddColumn(StringTable.Get(632), StringTable.Get(2453), VistaDBType.VarChar, False, Nothing, True, Nothing)
		editor.AddColumn(StringTable.Get(632), StringTable.Get(2433), VistaDBType.VarChar, False, Nothing, True, Nothing)
		' Columns 2483, 6150, 2473 and 6199 share type VarChar, fourth argument True and default
		' 5278. In every step shown, default 5278 appears only together with a True fourth
		' argument.
		editor.AddColumn(StringTable.Get(632), StringTable.Get(2483), VistaDBType.VarChar, True, StringTable.Get(5278), True, Nothing)
		editor.AddColumn(StringTable.Get(632), StringTable.Get(6150), VistaDBType.VarChar, True, StringTable.Get(5278), True, Nothing)
		editor.AddColumn(StringTable.Get(632), StringTable.Get(2473), VistaDBType.VarChar, True, StringTable.Get(5278), True, Nothing)
		' Column 6199, added here to table 632, is dropped again by the step from 142 to 143.
		editor.AddColumn(StringTable.Get(632), StringTable.Get(6199), VistaDBType.VarChar, True, StringTable.Get(5278), True, Nothing)
		editor.AddColumn(StringTable.Get(5782), StringTable.Get(705), VistaDBType.VarChar, True, StringTable.Get(5278), True, Nothing)
		' The step from 145 to 146 calls AddColumn for this same table and column again, that time
		' with the fourth argument False.
		editor.AddColumn(StringTable.Get(1713), StringTable.Get(1861), VistaDBType.VarChar, True, Nothing, True, Nothing)
		' This is the only Float column in this step. Both columns on table 2028 have no default.
		editor.AddColumn(StringTable.Get(2028), StringTable.Get(1556), VistaDBType.Float, True, Nothing, True, Nothing)
		editor.AddColumn(StringTable.Get(2028), StringTable.Get(1595), VistaDBType.VarChar, True, Nothing, True, Nothing)

		' Table 3400's columns come in two runs. The first five have no default: the first two
		' take fourth argument False and the next three take True. The remaining eleven take
		' default 5278 and fourth argument True.
		editor.AddColumn(StringTable.Get(3400), StringTable.Get(3471), VistaDBType.VarChar, False, Nothing, True, Nothing)
		editor.AddColumn(StringTable.Get(3400), StringTable.Get(3547), VistaDBType.VarChar, False, Nothing, True, Nothing)
		editor.AddColumn(StringTable.Get(3400), StringTable.Get(3535), VistaDBType.VarChar, True, Nothing, True, Nothing)
		editor.AddColumn(StringTable.Get(3400), StringTable.Get(3571), VistaDBType.VarChar, True, Nothing, True, Nothing)
		editor.AddColumn(StringTable.Get(3400), StringTable.Get(3557), VistaDBType.VarChar, True, Nothing, True, Nothing)
		editor.AddColumn(StringTable.Get(3400), StringTable.Get(3126), VistaDBType.VarChar, True, StringTable.Get(5278), True, Nothing)
		editor.AddColumn(StringTable.Get(3400), StringTable.Get(3166), VistaDBType.VarChar, True, StringTable.Get(5278), True, Nothing)
		editor.AddColumn(StringTable.Get(3400), StringTable.Get(3289), VistaDBType.VarChar, True, StringTable.Get(5278), True, Nothing)
		editor.AddColumn(StringTable.Get(3400), StringTable.Get(3310), VistaDBType.VarChar, True, StringTable.Get(5278), True, Nothing)
		editor.AddColumn(StringTable.Get(3400), StringTable.Get(3865), VistaDBType.VarChar, True, StringTable.Get(5278), True, Nothing)
		editor.AddColumn(StringTable.Get(3400), StringTable.Get(3854), VistaDBType.VarChar, True, StringTable.Get(5278), True, Nothing)
		editor.AddColumn(StringTable.Get(3400), StringTable.Get(3900), VistaDBType.VarChar, True, StringTable.Get(5278), True, Nothing)
		editor.AddColumn(StringTable.Get(3400), StringTable.Get(3920), VistaDBType.VarChar, True, StringTable.Get(5278), True, Nothing)
		editor.AddColumn(StringTable.Get(3400), StringTable.Get(3909), VistaDBType.VarChar, True, StringTable.Get(5278), True, Nothing)
		editor.AddColumn(StringTable.Get(3400), StringTable.Get(4007), VistaDBType.VarChar, True, StringTable.Get(5278), True, Nothing)
		editor.AddColumn(StringTable.Get(3400), StringTable.Get(4047), VistaDBType.VarChar, True, StringTable.Get(5278), True, Nothing)
	End Sub
End Class
