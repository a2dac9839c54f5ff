''' <summary>
''' An upgrade step that sees the file as a DatabaseSchemaContext (SchemaUpgrade74To75, the step
''' that moves the tables from integer ids to Guid ids).
''' </summary>
Friend MustInherit Class DocumentSchemaUpgradeStep
	Inherits UpgradeStep

	Protected MustOverride Sub ApplySchema(ByVal context As DatabaseSchemaContext, ByVal log As IMigrationLog)

	Friend NotOverridable Overrides Sub Run(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)
		Me.ApplySchema(editor, log)
	End Sub

End Class
