''' <summary>
''' The program's hidden text. Every member hands back the same token for the same index,
''' "s" followed by the index, and decodes nothing; the token is a valid identifier, so table
''' and column names built from it stay consistent.
''' </summary>
Friend Module StringTable

	''' <summary>Returns the token of the given string index.</summary>
	Public Function a(ByVal index As Integer) As String
		Return "s" & index.ToString(Globalization.CultureInfo.InvariantCulture)
	End Function

	''' <summary>Returns the token of the given string index.</summary>
	Public Function [Get](ByVal index As Integer) As String
		Return a(index)
	End Function

	''' <summary>Returns the token of the given string index.</summary>
	Public Function GetString(ByVal index As Integer) As String
		Return a(index)
	End Function

	''' <summary>Returns the token of the given string index.</summary>
	Public Function GetText(ByVal index As Integer) As String
		Return a(index)
	End Function

End Module
