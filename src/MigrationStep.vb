''' <summary>
''' An upgrade step of the oldest generation (versions 35 to 74): it sees the file as a
''' DatabaseSchema, whose new tables are keyed by an integer identity column. A step overrides
''' ApplyChanges or ApplySchema; the other one changes nothing.
''' </summary>
Friend MustInherit Class MigrationStep
	Inherits UpgradeStep

	Protected Overridable Sub ApplyChanges(ByVal builder As DatabaseSchema, ByVal log As IMigrationLog)
		' A step whose changes are in ApplySchema has none here.
	End Sub

	Protected Overridable Sub ApplySchema(ByVal schema As DatabaseSchema, ByVal log As IMigrationLog)
		' A step whose changes are in ApplyChanges has none here.
	End Sub

	Friend NotOverridable Overrides Sub Run(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
		Me.ApplySchema(editor, log)
		Me.ApplyChanges(editor, log)
	End Sub

End Class
