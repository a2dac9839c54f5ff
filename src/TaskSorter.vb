''' <summary>Orders tasks as the task list shows them: by to-do list, then by place among their siblings.</summary>
Friend NotInheritable Class TaskSorter
	Inherits Comparer(Of TaskItem2)

	Public Overrides Function Compare(ByVal x As TaskItem2, ByVal y As TaskItem2) As Integer
		If x Is Nothing OrElse y Is Nothing Then Return If(x Is Nothing, 0, 1) - If(y Is Nothing, 0, 1)
		Dim byList As Integer = Nullable.Compare(x.TreeGuid, y.TreeGuid)
		If byList <> 0 Then Return byList
		Return x.Position.CompareTo(y.Position)
	End Function

End Class
