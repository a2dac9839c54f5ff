Imports VistaDB
Imports VistaDB.Provider

''' <summary>
''' The view of a database file with which steps add and change columns (the steps cast the
''' DatabaseSchema they are given to it). Its arguments are those of DatabaseSchema.al.
''' </summary>
Friend Class TableBuilder
	Inherits DatabaseSchemaContext

	Public Sub New(ByVal connection As VistaDBConnection)
		MyBase.New(connection)
	End Sub

	''' <summary>Adds a column; see DatabaseSchema.al.</summary>
	Public Sub AddColumn(ByVal tableName As String, ByVal columnName As String, ByVal type As VistaDBType, ByVal allowNull As Boolean, ByVal defaultValue As String, ByVal indexed As Boolean, ByVal packed As Boolean)
		Me.al(tableName, columnName, type, allowNull, defaultValue, indexed, packed)
	End Sub

	''' <summary>
	''' Gives an existing column a new type, nullability, default and index, and VistaDB's maximum
	''' length (Nothing or 0 for the type's own); its values are kept.
	''' </summary>
	Public Sub AlterColumnType(ByVal tableName As String, ByVal columnName As String, ByVal type As VistaDBType, ByVal allowNull As Boolean, ByVal defaultValue As String, ByVal indexed As Boolean, ByVal maxLength As Integer)
		Me.AlterColumnCore(tableName, columnName, type, allowNull, defaultValue, indexed, maxLength)
	End Sub

	''' <summary>Changes a column; see AlterColumnType.</summary>
	Public Sub an(ByVal tableName As String, ByVal columnName As String, ByVal type As VistaDBType, ByVal allowNull As Boolean, ByVal defaultValue As String, ByVal indexed As Boolean, ByVal maxLength As Integer)
		Me.AlterColumnType(tableName, columnName, type, allowNull, defaultValue, indexed, maxLength)
	End Sub

End Class
