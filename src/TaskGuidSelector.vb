''' <summary>The ids of tasks (of any objects that have a Guid).</summary>
Friend NotInheritable Class TaskGuidSelector

	Private Sub New()
	End Sub

	''' <summary>The id of each of the items, in their order.</summary>
	Public Shared Iterator Function GuidsOf(ByVal items As IEnumerable) As IEnumerable(Of Guid)
		If items Is Nothing Then Return
		For Each item As Object In items
			Dim record As FilterRecord = TryCast(item, FilterRecord)
			If record IsNot Nothing Then
				Yield record.Guid
			Else
				Yield CType(item.Guid, Guid)
			End If
		Next
	End Function

End Class
