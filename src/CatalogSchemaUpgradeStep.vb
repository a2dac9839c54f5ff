''' <summary>
''' An upgrade step of the newer generations (from version 75 on, and TaskSchemaUpgrade, which
''' builds a new file): it sees the file as a SchemaEditor, whose new tables are keyed by a Guid
''' column. Each step overrides one of the apply methods below, named after its generation; the
''' others change nothing.
''' </summary>
Friend MustInherit Class CatalogSchemaUpgradeStep
	Inherits UpgradeStep

	Protected Overridable Sub Upgrade(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		' A step whose changes are in another apply method has none here.
	End Sub

	Protected Overridable Sub Apply(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
		' A step whose changes are in another apply method has none here.
	End Sub

	Protected Overridable Sub ApplyChanges(ByVal schema As SchemaEditor, ByVal log As IMigrationLog)
		' A step whose changes are in another apply method has none here.
	End Sub

	Protected Overridable Sub ApplySchema(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
		' A step whose changes are in another apply method has none here.
	End Sub

	Protected Overridable Sub ApplySchemaChanges(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
		' A step whose changes are in another apply method has none here.
	End Sub

	''' <summary>The apply method of TaskSchemaUpgrade: builds the tables of a new file and seeds them.</summary>
	Protected Overridable Sub TaskColumns(ByVal conn As SchemaEditor, ByVal progress As IMigrationLog)
		' A step whose changes are in another apply method has none here.
	End Sub

	Friend NotOverridable Overrides Sub Run(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
		Me.Upgrade(editor, log)
		Me.Apply(editor, log)
		Me.ApplyChanges(editor, log)
		Me.ApplySchema(editor, log)
		Me.ApplySchemaChanges(editor, log)
		Me.TaskColumns(editor, log)
	End Sub

End Class
