''' <summary>
''' The options a table keeps in a column's Tag: how the column's value is reached.
''' </summary>
Friend Class ColumnOptions

	Private ReadOnly _accessor As AccessorType

	Public Sub New(ByVal accessor As AccessorType)
		Me._accessor = accessor
	End Sub

	''' <summary>How the column's value is reached.</summary>
	Public ReadOnly Property Accessor As AccessorType
		Get
			Return Me._accessor
		End Get
	End Property

End Class
