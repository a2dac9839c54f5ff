''' <summary>
''' Gives list views the program's look.
''' </summary>
Friend Module ListViewStyler

	''' <summary>Selects whole rows, keeps the selection shown without focus and hides the grid.</summary>
	Public Sub ApplyStyle(ByVal listView As AttachmentListView)
		If listView Is Nothing Then Return
		listView.FullRowSelect = True
		listView.HideSelection = False
		listView.GridLines = ComponentOwl.BetterListView.BetterListViewGridLines.None
	End Sub

End Module
