Imports ComponentOwl.BetterListView

''' <summary>
''' Orders the items of a task list view by the text of the column given by its number (the first
''' column for anything else), ignoring case; a SortSpec orders by the column whose header stands
''' for that task list column, and in its direction.
''' </summary>
Friend NotInheritable Class TaskItemComparer
	Implements IComparer(Of BetterListViewItem)

	Private ReadOnly _order As Object

	Public Sub New(ByVal order As Object)
		Me._order = order
	End Sub

	Public Function Compare(ByVal x As BetterListViewItem, ByVal y As BetterListViewItem) As Integer Implements IComparer(Of BetterListViewItem).Compare
		Dim column As Integer = 0
		Dim descending As Boolean = False
		If TypeOf Me._order Is Integer Then
			column = CInt(Me._order)
		ElseIf TypeOf Me._order Is SortSpec AndAlso x IsNot Nothing AndAlso x.ListView IsNot Nothing Then
			Dim spec As SortSpec = DirectCast(Me._order, SortSpec)
			descending = spec.Descending
			Dim wanted As TaskColumns = DataModels.ModelColumns.e().FirstOrDefault(Function(info As TaskColumns) info.Guid = spec.ColumnGuid)
			If wanted IsNot Nothing Then
				For index As Integer = 0 To x.ListView.Columns.Count - 1
					If Object.Equals(x.ListView.Columns(index).Tag, wanted.Type) Then column = index
				Next
			End If
		End If
		Dim result As Integer = String.Compare(TextOf(x, column), TextOf(y, column), StringComparison.CurrentCultureIgnoreCase)
		Return If(descending, -result, result)
	End Function

	Private Shared Function TextOf(ByVal item As BetterListViewItem, ByVal column As Integer) As String
		If item Is Nothing Then Return String.Empty
		If column < item.SubItems.Count Then Return item.SubItems(column).Text
		Return item.Text
	End Function

End Class
