' A stand-in for the VistaDB engine: the declared definition of one table column, as kept in the
' file's side table of column types.
Namespace VistaDB

	''' <summary>
	''' A column of a VistaDB table: its name, VistaDB type, whether it takes NULL, its default
	''' expression, whether it is the primary key or an identity (a primary key numbered by the
	''' engine as rows are added), and VistaDB's packed flag and maximum length.
	''' SQLite neither packs values nor limits their length, so those two are only kept.
	''' </summary>
	Public NotInheritable Class VistaDBColumn

		Public Sub New(ByVal name As String, ByVal type As VistaDBType)
			If String.IsNullOrEmpty(name) Then Throw New ArgumentNullException("name")
			Me.Name = name
			Me.Type = type
			Me.AllowNull = True
		End Sub

		Public Property Name As String
		Public Property Type As VistaDBType
		Public Property AllowNull As Boolean
		''' <summary>The default expression text, or Nothing for none.</summary>
		Public Property DefaultValue As String
		Public Property PrimaryKey As Boolean
		''' <summary>An Int primary key the engine numbers 1, 2, 3... as rows are added.</summary>
		Public Property Identity As Boolean
		Public Property Packed As Boolean
		Public Property MaxLength As Integer

		''' <summary>A copy with another name.</summary>
		Public Function Rename(ByVal newName As String) As VistaDBColumn
			Dim copy As VistaDBColumn = DirectCast(Me.MemberwiseClone(), VistaDBColumn)
			copy.Name = newName
			Return copy
		End Function

		Public Overrides Function ToString() As String
			Return Me.Name & " " & VistaDBConvert.TypeName(Me.Type)
		End Function

	End Class

End Namespace
