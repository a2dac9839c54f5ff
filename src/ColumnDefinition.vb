Imports VistaDB

''' <summary>
''' One column of a TableDefinition2: its name and type, then a(default expression), b(takes
''' NULL), c(is the primary key) and d(gets an index). A column is NOT NULL unless b(True) says so.
''' </summary>
Friend NotInheritable Class ColumnDefinition

	Private ReadOnly _name As String
	Private ReadOnly _type As VistaDBType

	Public Sub New(ByVal name As String, ByVal type As VistaDBType)
		ArgumentGuard.a(name, "name")
		Me._name = name
		Me._type = type
	End Sub

	Public ReadOnly Property Name As String
		Get
			Return Me._name
		End Get
	End Property

	Public ReadOnly Property Type As VistaDBType
		Get
			Return Me._type
		End Get
	End Property

	Public Property DefaultValue As String
	Public Property AllowNull As Boolean
	Public Property PrimaryKey As Boolean
	Public Property Indexed As Boolean

	''' <summary>Sets the default expression.</summary>
	Public Sub a(ByVal defaultValue As String)
		Me.DefaultValue = defaultValue
	End Sub

	''' <summary>Sets whether the column takes NULL.</summary>
	Public Sub b(ByVal allowNull As Boolean)
		Me.AllowNull = allowNull
	End Sub

	''' <summary>Sets whether the column is the table's primary key.</summary>
	Public Sub c(ByVal primaryKey As Boolean)
		Me.PrimaryKey = primaryKey
	End Sub

	''' <summary>Sets whether the column gets an index.</summary>
	Public Sub d(ByVal indexed As Boolean)
		Me.Indexed = indexed
	End Sub

End Class
