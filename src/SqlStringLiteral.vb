''' <summary>
''' Writes text as an SQL string literal.
''' </summary>
Friend Module SqlStringLiteral

	''' <summary>Returns the text between apostrophes, with each apostrophe inside doubled.</summary>
	Public Function Quote(ByVal text As String) As String
		Return "'" & If(text, "").Replace("'", "''") & "'"
	End Function

End Module
