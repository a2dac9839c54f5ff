Imports VistaDB.Provider

''' <summary>
''' The view of a database file that SchemaUpgrade74To75 and the Guid conversion it runs
''' (DataMigrator.ForwardRecord) are given: a DatabaseSchema, and the base of TableBuilder and
''' SchemaEditor, so the conversion can cast it on to those.
''' </summary>
Friend Class DatabaseSchemaContext
	Inherits DatabaseSchema

	Public Sub New(ByVal connection As VistaDBConnection)
		MyBase.New(connection)
	End Sub

End Class
