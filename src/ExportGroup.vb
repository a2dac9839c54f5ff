''' <summary>
''' One group of an export: what it holds (a), its heading as HTML (b) and as text (c), its tasks
''' (d, for a task group), the tree item it stands for (e: the memo's, spreadsheet's or list's
''' key) and whether its tasks are numbered (f).
''' </summary>
Friend NotInheritable Class ExportGroup

	Public Sub New()
	End Sub

	Public Property a As eGroupType

	Public Property b As String

	Public Property c As String

	Public Property d As List(Of TaskItem2) = New List(Of TaskItem2)()

	Public Property e As Guid?

	Public Property f As Boolean

End Class
