''' <summary>
''' What an export writes: its groups in order (a), and the outline of a group's tasks (b).
''' </summary>
Friend NotInheritable Class ExportData

	Private ReadOnly _groups As New List(Of ExportGroup)()
	Private ReadOnly _outline As New TaskOutline()

	Public Sub New()
	End Sub

	''' <summary>The groups, in the order they are written.</summary>
	Public ReadOnly Property a As List(Of ExportGroup)
		Get
			Return Me._groups
		End Get
	End Property

	''' <summary>Puts a group's tasks in outline order.</summary>
	Public ReadOnly Property b As TaskOutline
		Get
			Return Me._outline
		End Get
	End Property

	''' <summary>Orders tasks as an outline: each task followed by its subtasks.</summary>
	Friend NotInheritable Class TaskOutline

		''' <summary>
		''' The tasks, each once, in outline order: a task whose parent is not among them is a top
		''' task; top tasks and the subtasks of one parent keep the order they have in the list.
		''' </summary>
		Public Function g(ByVal tasks As IList(Of TaskItem2)) As IEnumerable(Of az)
			Dim result As New List(Of az)()
			If tasks Is Nothing Then Return result
			Dim keys As New HashSet(Of Guid)(tasks.Select(Function(task) task.Guid))
			Dim children As ILookup(Of Guid, TaskItem2) = tasks.Where(Function(task) task.ParentGuid.HasValue AndAlso keys.Contains(task.ParentGuid.Value)).ToLookup(Function(task) task.ParentGuid.Value)
			Dim written As New HashSet(Of Guid)()
			Dim tops As List(Of TaskItem2) = tasks.Where(Function(task) Not task.ParentGuid.HasValue OrElse Not keys.Contains(task.ParentGuid.Value)).ToList()
			For index As Integer = 0 To tops.Count - 1
				Add(tops(index), New List(Of Integer) From {index}, children, written, result)
			Next
			Return result
		End Function

		Private Shared Sub Add(ByVal task As TaskItem2, ByVal places As List(Of Integer), ByVal children As ILookup(Of Guid, TaskItem2), ByVal written As HashSet(Of Guid), ByVal result As List(Of az))
			If Not written.Add(task.Guid) Then Return
			result.Add(New az(task, places.Count - 1, New az.OutlineNumber(places)))
			Dim index As Integer = 0
			For Each child As TaskItem2 In children(task.Guid)
				Add(child, New List(Of Integer)(places) From {index}, children, written, result)
				index += 1
			Next
		End Sub

	End Class

End Class
