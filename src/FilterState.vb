''' <summary>
''' A filter as the filter dialog edits it before it is stored: so far its name.
''' </summary>
Friend Class FilterState

	''' <summary>The name the filter is shown and stored under.</summary>
	Public Property Name As String

End Class
