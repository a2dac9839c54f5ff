''' <summary>
''' Answers questions about the .NET types columns and keys carry.
''' </summary>
Friend NotInheritable Class ColumnTypeChecker

	Private Sub New()
	End Sub

	''' <summary>
	''' True when a value of the type may be Nothing: a reference type or a nullable value type.
	''' Such keys are boxed before they go into a dictionary, and such columns may be empty.
	''' </summary>
	Public Shared Function a(ByVal type As Type) As Boolean
		ArgumentGuard.c(type, StringTable.a(325373))
		Return Not type.IsValueType OrElse Nullable.GetUnderlyingType(type) IsNot Nothing
	End Function

End Class
