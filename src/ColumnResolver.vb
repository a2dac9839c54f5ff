''' <summary>
''' Gives the records written to an export file short ids: c numbers the keys of each table from
''' 1 in the order it first meets them, so a record is named by the same number wherever it is
''' referred to in the file.
''' </summary>
Friend NotInheritable Class ColumnResolver

	Private ReadOnly _ids As New Dictionary(Of String, Dictionary(Of Guid, Integer))(StringComparer.Ordinal)

	Public Sub New()
	End Sub

	''' <summary>The number of the record with the key in the table; empty for no key.</summary>
	Public Function c(ByVal key As Guid?, ByVal tableName As String) As String
		If Not key.HasValue Then Return String.Empty
		Dim table As Dictionary(Of Guid, Integer) = Nothing
		If Not Me._ids.TryGetValue(If(tableName, String.Empty), table) Then
			table = New Dictionary(Of Guid, Integer)()
			Me._ids.Add(If(tableName, String.Empty), table)
		End If
		Dim id As Integer
		If Not table.TryGetValue(key.Value, id) Then
			id = table.Count + 1
			table.Add(key.Value, id)
		End If
		Return id.ToString(Globalization.CultureInfo.InvariantCulture)
	End Function

End Class
