''' <summary>
''' Hands out the Guid keys of the seed rows of a new database. a(table) makes the key of the next
''' row of that table; b(table, n) gives back the key made for its n-th row (counting from 1, the
''' order the rows were added), so a seed row can refer to a row of another table.
''' </summary>
Friend NotInheritable Class ValueLookup

	Private ReadOnly _keys As New Dictionary(Of String, List(Of Guid))(StringComparer.OrdinalIgnoreCase)

	''' <summary>A new key for the next row of the table.</summary>
	Public Function a(ByVal tableName As String) As Guid
		Dim keys As List(Of Guid) = Nothing
		If Not Me._keys.TryGetValue(tableName, keys) Then
			keys = New List(Of Guid)
			Me._keys.Add(tableName, keys)
		End If
		Dim key As Guid = GuidFactory.NewGuid()
		keys.Add(key)
		Return key
	End Function

	''' <summary>The key of the table's n-th row (from 1); throws if no such row was made.</summary>
	Public Function b(ByVal tableName As String, ByVal number As Integer) As Guid
		Dim keys As List(Of Guid) = Nothing
		If Not Me._keys.TryGetValue(tableName, keys) OrElse number < 1 OrElse number > keys.Count Then
			Throw New ArgumentOutOfRangeException("number", number, "No seed row " & number & " in " & tableName)
		End If
		Return keys(number - 1)
	End Function

End Class
