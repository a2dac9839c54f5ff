''' <summary>
''' One link of the chain of schema upgrades: it takes a database file from VersionFrom to
''' VersionTo. MigrationStep, DocumentSchemaUpgradeStep and CatalogSchemaUpgradeStep are its three
''' generations; SchemaUpgradeRunner runs each in a transaction of its own.
''' </summary>
Friend MustInherit Class UpgradeStep

	Public MustOverride ReadOnly Property VersionFrom() As SchemaVersion

	Public MustOverride ReadOnly Property VersionTo() As SchemaVersion

	''' <summary>Makes the step's changes through the editor and notes them in the log.</summary>
	Friend MustOverride Sub Run(ByVal editor As SchemaEditor, ByVal log As IMigrationLog)

End Class
