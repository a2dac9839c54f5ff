' Defines a three-key comparison for the form's list entries: by Order, then by Name, then by
' Identifier, with entries that have no Identifier placed before those that have one.
Partial Friend Class TaskFilterForm
    Inherits DesignerFormBase

#Region "Windows Code"
		Private Shared Function CompareEntries(ByVal valueA As ListEntry, ByVal valueB As ListEntry) As Integer
			' Order decides first, so an entry with Order 1 sorts before one with Order 2,
			' whatever their names.
			Dim almostEquals As Integer = valueA.Order.CompareTo(valueB.Order)
			If almostEquals <> 0 Then
				Return almostEquals
			Else

				Dim almostEqualsStart As Integer
				' valueA.Name must not be Nothing, because CompareTo is called on it.
				Dim almostEqualsName As Integer = valueA.Name.CompareTo(valueB.Name)
				If almostEqualsName <> 0 Then
					Return almostEqualsName
				Else
					almostEqualsStart = 0

					If (valueA.Identifier.HasValue AndAlso valueB.Identifier.HasValue) Then
						almostEqualsStart = valueA.Identifier.Value.CompareTo(valueB.Identifier.Value)

					ElseIf (valueA.Identifier.HasValue AndAlso Not valueB.Identifier.HasValue) Then
						almostEqualsStart = 1

					ElseIf (Not valueA.Identifier.HasValue) Then
						If (valueB.Identifier.HasValue) Then
							almostEqualsStart = -1
						End If

					End If

					If (almostEqualsStart = 0) Then
						Return 0
					Else
						Return almostEqualsStart
					End If
				End If
			End If
		End Function

#End Region

	Private Class ListEntry
		Public Identifier As Nullable(Of Guid)
		Public Order As Integer
		Public Name As String
	End Class

	Public Enum eListType As Integer
		ModelTypes = 0
		ModelContacts = 1
		ModelContexts = 2
		ModelStatuses = 3
	End Enum

End Class
