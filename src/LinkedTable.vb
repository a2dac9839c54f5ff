''' <summary>
''' The filter logic table the stored filter conditions belong to, as their LogicGuid columns refer
''' to it.
''' </summary>
Friend NotInheritable Class LinkedTable

	Private Sub New()
	End Sub

	''' <summary>
	''' The columns of the filter logic table the conditions refer to.
	''' </summary>
	Public NotInheritable Class LinkedColumns

		Private Shared _guid As TableColumn

		Private Sub New()
		End Sub

		''' <summary>The key column of the filter logic table.</summary>
		Public Shared ReadOnly Property Guid As TableColumn
			Get
				If _guid Is Nothing Then _guid = New TableColumn(StringTable.GetString(1904), GetType(System.Guid), 0, StringTable.GetString(995), True, Nothing, True, False, New ColumnOptions(AccessorType.Managed))
				Return _guid
			End Get
		End Property

	End Class

End Class
