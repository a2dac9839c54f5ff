''' <summary>
''' What a column refers to: nothing, a column of another table (a standard foreign key), or a row
''' of one of several tables named per row in a second column (a polymorphic foreign key).
''' </summary>
Friend Class ColumnFormat

	Private ReadOnly _foreignTableName As String
	Private ReadOnly _foreignColumn As IColumn
	Private ReadOnly _columnWithTableName As IColumn
	Private ReadOnly _polymorphicForeignTableNames As IList(Of String)
	Private ReadOnly _onDelete As ReferentialAction
	Private ReadOnly _order As Integer
	Private ReadOnly _indexKind As IndexKind

	''' <summary>A column that refers to nothing.</summary>
	Public Sub New()
	End Sub

	''' <summary>
	''' A foreign key to foreignColumn of foreignTableName; with columnWithTableName, a polymorphic
	''' key whose table is named per row in that column (one of polymorphicForeignTableNames when
	''' given). onDelete says what deleting the referred row does, indexKind how the key is indexed.
	''' </summary>
	Public Sub New(ByVal foreignTableName As String, ByVal foreignColumn As IColumn, ByVal columnWithTableName As IColumn, ByVal polymorphicForeignTableNames As IList(Of String), ByVal onDelete As ReferentialAction, ByVal order As Integer, ByVal indexKind As IndexKind)
		Me._foreignTableName = foreignTableName
		Me._foreignColumn = foreignColumn
		Me._columnWithTableName = columnWithTableName
		Me._polymorphicForeignTableNames = polymorphicForeignTableNames
		Me._onDelete = onDelete
		Me._order = order
		Me._indexKind = indexKind
	End Sub

	''' <summary>True when the column refers to rows of another table.</summary>
	Public ReadOnly Property IsForeignKey As Boolean
		Get
			Return Me._foreignColumn IsNot Nothing OrElse Me._columnWithTableName IsNot Nothing OrElse Me._foreignTableName IsNot Nothing
		End Get
	End Property

	''' <summary>
	''' Standard when one table is referred to, polymorphic when each row names its table, a self
	''' reference when the key refers to a parent row of the column's own table (marked by clearing
	''' the reference when the parent goes, ReferentialAction.b).
	''' </summary>
	Public ReadOnly Property ForeignKeyType As ForeignKeyType
		Get
			If Me._columnWithTableName IsNot Nothing Then Return ForeignKeyType.PolymorphicForeignKey
			If Me._onDelete = ReferentialAction.b Then Return ForeignKeyType.SelfReference
			Return ForeignKeyType.StandardForeignKey
		End Get
	End Property

	''' <summary>The table a standard foreign key refers to.</summary>
	Public ReadOnly Property ForeignTableName As String
		Get
			Return Me._foreignTableName
		End Get
	End Property

	''' <summary>The column that names, per row, the table a polymorphic key refers to.</summary>
	Public ReadOnly Property ColumnWithTableName As IColumn
		Get
			Return Me._columnWithTableName
		End Get
	End Property

	''' <summary>The tables a polymorphic key may refer to; Nothing allows any.</summary>
	Public ReadOnly Property PolymorphicForeignTableNames As IList(Of String)
		Get
			Return Me._polymorphicForeignTableNames
		End Get
	End Property

End Class

''' <summary>
''' The kinds of foreign key a column can hold.
''' </summary>
Friend Enum ForeignKeyType
	None = 0
	StandardForeignKey = 1
	SelfReference = 2
	PolymorphicForeignKey = 3
End Enum

''' <summary>
''' What deleting a referred row does to the rows that refer to it. b clears their reference: a
''' parent reference within one table does so, and ColumnFormat takes it as the self-reference mark.
''' </summary>
Friend Enum ReferentialAction
	None = 0
	NoAction = 1
	Cascade = 2
	b = 3
End Enum

''' <summary>
''' How a foreign key column is indexed. Standard and Normal are the same plain index; c is a
''' unique one.
''' </summary>
Friend Enum IndexKind
	NonUnique = 0
	Standard = 1
	Normal = Standard
	c = 2
End Enum
